/*
 * Column type for a 16-bit signed value in two little-endian bytes of record data, with header
 * "2Hrs ActB" and file code "vsactB".
 */
using System;

namespace VScanComm.Types
{
    public class VScanType2HActivityB : DBType
    {
        public VScanType2HActivityB()
        {
            m_Content = DBTypeContent.SHORT;
            m_DataLength = 2;
            m_Index = DBTypes.VTYPE_2H_ACTB;
            m_StdHeader = "2Hrs ActB";
            m_Type = typeof(Int16);
            m_FileType = "vsactB";
        }

        /// <summary>
        /// Text that does not parse as an Int16, for example "abc" or "70000", comes back as the
        /// original string.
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
                // Byte 0 is the low part: {0x10, 0x00} gives 16, and {0x00, 0x80} gives -32768,
                // because the high byte is shifted and cast to Int16.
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
                // Splits the value into low and high bytes in that order. Values that are not
                // Int16 leave the array as two zeros.
                Int16 shot = (Int16)val;
                arr[0] = (byte)(shot & 0xFF);
                arr[1] = (byte)((shot & 0xFF00) >> 8);
            }
            return arr;
        }
    }
}
