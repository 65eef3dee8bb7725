/*
 * Converts a two-byte signed value between text, a boxed Int16 and the little-endian byte pair
 * used in record data. The constructor sets the type and data length that the overrides check
 * against.
 */
using System;
using VScanComm;

namespace VScanComm.Types
{
    public class VScanType2HActivity9 : DBType
    {
        public VScanType2HActivity9()
        {
            m_Content = DBType.DBTypeContent.SHORT;
            m_DataLength = 2;
            m_Index = DBTypes.VTYPE_2H_ACT9;
            m_StdHeader = "2Hrs Act9";
            m_Type = typeof(Int16);
            m_FileType = "vsact9";
        }

        public override object FromString(string val)
        {
            // If parsing fails, the original string is returned instead of throwing, so callers
            // get either an Int16 or the unchanged text.
            try
            {
                return Int16.Parse(val);
            }
            catch (System.Exception)
            {
                return val;
            }
        }

        public override string ToString(object val)
        {
            // Only a boxed Int16 is formatted; any other type yields null.
            if (val.GetType().Equals(m_Type))
            {
                return val.ToString();
            }
            else
            {
                return null;
            }
        }

        public override object FromRecordData(byte[] data)
        {
            if (data.Length == m_DataLength)
            {
                // Byte 0 is the low byte and byte 1 the high byte, so {0x34, 0x12} gives 0x1234 =
                // 4660.
                Int16 result = 0;
                result += (Int16)data[0];
                result += (Int16)(data[1] << 8);
                return result;
            }
            else
            {
                return null;
            }
        }

        public override byte[] ToRecordData(object val)
        {
            // A value that is not an Int16 returns both bytes as zero.
            byte[] data = new byte[m_DataLength];
            if (val.GetType().Equals(m_Type))
            {
                Int16 myVal = (Int16)val;
                data[0] = (byte)(myVal & 0xFF);
                data[1] = (byte)((myVal & 0xFF00) >> 8);
            }
            return data;
        }
    }
}
