/*
 * Maps this activity value between text, a boxed short and two record bytes. It differs from Act7
 * only in index, header and file type.
 */
using System;

namespace VScanComm.Types
{
    /// <summary>
    /// Two-byte little-endian activity count with type index 25.
    /// </summary>
    public class VScanType2HActivity8 : DBType
    {
        public VScanType2HActivity8()
        {
            m_Content = DBTypeContent.SHORT;
            m_DataLength = 2;
            m_Index = DBTypes.VTYPE_2H_ACT8;
            m_StdHeader = "2Hrs Act8";
            m_Type = typeof(short);
            m_FileType = "vsact8";
        }

        /// <summary>
        /// Returns the input string itself when short.Parse fails; for example, "40000" exceeds the
        /// range of short and comes back as text.
        /// </summary>
        public override object FromString(string val)
        {
            try
            {
                short ret = short.Parse(val);
                return ret;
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
            else
                return null;
        }

        /// <summary>
        /// Builds the short from the low byte plus the high byte shifted left by 8, so {0x10, 0x27}
        /// gives 10000, and high bytes of 0x80 and above give negative values. Data that is not
        /// exactly 2 bytes long yields null.
        /// </summary>
        public override object FromRecordData(byte[] data)
        {
            if (data.Length == m_DataLength)
            {
                short ret = 0;
                ret += (short)data[0];
                ret += (short)(data[1] << 8);
                return ret;
            }
            else
                return null;
        }

        /// <summary>
        /// Masks out the low and high byte of the short; input that is not a short leaves both
        /// bytes zero.
        /// </summary>
        public override byte[] ToRecordData(object val)
        {
            byte[] ret = new byte[m_DataLength];
            if (val.GetType().Equals(m_Type))
            {
                short value = (short)val;
                ret[0] = (byte)(value & 0x00FF);
                ret[1] = (byte)((value & 0xFF00) >> 8);
            }
            return ret;
        }
    }
}
