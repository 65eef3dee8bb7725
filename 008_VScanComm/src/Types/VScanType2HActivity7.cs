/*
 * Converts this activity value between text, a boxed short and its two-byte record form.
 */
using System;

namespace VScanComm.Types
{
    /// <summary>
    /// Two-byte little-endian activity count with type index 24; the same layout as Act8.
    /// </summary>
    public class VScanType2HActivity7 : DBType
    {
        public VScanType2HActivity7()
        {
            m_Content = DBTypeContent.SHORT;
            m_DataLength = 2;
            m_Index = DBTypes.VTYPE_2H_ACT7;
            m_StdHeader = "2Hrs Act7";
            m_Type = typeof(short);
            m_FileType = "vsact7";
        }

        /// <summary>
        /// A non-numeric or out-of-range string is returned unchanged instead of as a short, so
        /// callers can get either type back.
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
        /// The low byte comes first, and a shifted high byte wraps into the sign: {0x34, 0x12}
        /// gives 4660 and {0xFF, 0xFF} gives -1. Data of any other length gives null.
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
        /// Any value that is not a short yields two zero bytes; -1 gives {0xFF, 0xFF}.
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
