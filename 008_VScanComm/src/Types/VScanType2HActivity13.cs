/*
 * Column type for a 16-bit signed value held in two little-endian bytes of record data, with
 * header text "2Hrs Act13" and file code "vsact13".
 */
using System;

namespace VScanComm.Types
{
    public class VScanType2HActivity13 : DBType
    {
        public VScanType2HActivity13()
        {
            m_Content = DBTypeContent.SHORT;
            m_DataLength = 2;
            m_Index = DBTypes.VTYPE_2H_ACT13;
            m_StdHeader = "2Hrs Act13";
            m_Type = typeof(Int16);
            m_FileType = "vsact13";
        }

        /// <summary>
        /// Text that is not a valid Int16, such as "40000" or "", is returned unchanged as a
        /// string, not as a number.
        /// </summary>
        public override object FromString(string val)
        {
            try
            {
                return Int16.Parse(val);
            }
            catch (Exception)
            {
                return val;
            }
        }

        public override string ToString(Object val)
        {
            if (val.GetType().Equals(m_Type))
            {
                return val.ToString();
            }
            return null;
        }

        public override Object FromRecordData(byte[] data)
        {
            if (data.Length == m_DataLength)
            {
                // Low byte first: {0x34, 0x12} gives 0x1234 = 4660. {0xFF, 0xFF} gives -256 + 255
                // = -1, because the shifted high byte is cast to Int16.
                Int16 rawread = 0;
                rawread += data[0];
                rawread += (Int16)(data[1] << 8);
                return rawread;
            }
            return null;
        }

        public override byte[] ToRecordData(Object val)
        {
            byte[] arr = new byte[m_DataLength];
            if (val.GetType().Equals(m_Type))
            {
                // Reverses FromRecordData: -1 is written as {0xFF, 0xFF}. A value of another type
                // gives two zero bytes.
                Int16 shot = (Int16)val;
                arr[0] = (byte)(shot & 0xFF);
                arr[1] = (byte)((shot & 0xFF00) >> 8);
            }
            return arr;
        }
    }
}
