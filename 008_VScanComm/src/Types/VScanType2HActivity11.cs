/*
 * Converts one record field, a signed 16-bit activity count, between its export text, its Int16
 * value, and the two bytes stored in a device record, low byte first. The constructor fills in the
 * base DBType fields that identify the field, and the overrides do the conversions.
 */
using System;

namespace VScanComm.Types
{
    /// <summary>
    /// VScan dog act record
    /// </summary>
    public class VScanType2HActivity11 : DBType
    {
        /// <summary>
        /// Maps the two-byte little-endian activity value (type index 28) of a record,
        /// exported under header "2Hrs Act11".
        /// </summary>
        public VScanType2HActivity11()
            : base()
        {
            m_Content = DBTypeContent.SHORT;
            m_DataLength = 2;
            m_Index = DBTypes.VTYPE_2H_ACT11;
            m_StdHeader = "2Hrs Act11";
            m_Type = typeof(Int16);
            m_FileType = "vsact11";
        }

        /// <summary>
        /// Text that is not a valid Int16, including null or out-of-range input, is returned
        /// unchanged as a string instead of throwing.
        /// </summary>
        public override object FromString(string val)
        {
            Int16 temp;
            try
            {
                temp = Int16.Parse(val);
                return temp;
            }
            catch (Exception)
            {
            }

            return val;
        }

        public override string ToString(object val)
        {
            if (val.GetType().Equals(m_Type))
            {
                return val.ToString();
            }

            return null;
        }

        public override object FromRecordData(byte[] data)
        {
            // Any length other than two gives null. The cast on the high byte wraps, so {0xFE,
            // 0xFF} gives -256 + 254 = -2.
            if (data.Length == m_DataLength)
            {
                Int16 temp = 0;
                temp += data[0];
                temp += (Int16)(data[1] << 8);
                return temp;
            }

            return null;
        }

        public override byte[] ToRecordData(object val)
        {
            // A value that is not an Int16 yields two zero bytes; for -2 the masks give 0xFE and
            // then 0xFF.
            byte[] bytes = new byte[m_DataLength];

            if (val.GetType().Equals(m_Type))
            {
                Int16 temp = (Int16)val;

                bytes[0] = (byte)(temp & 255);
                bytes[1] = (byte)((temp & 65280) >> 8);
            }

            return bytes;
        }
    }
}
