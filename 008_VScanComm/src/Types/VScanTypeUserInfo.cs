/*
 * Converts the user info byte between text, a boxed byte and a one-byte record.
 */
using System;

namespace VScanComm.Types
{
    /// <summary>
    /// One-byte user info field with type index 34.
    /// </summary>
    public class VScanTypeUserInfo : DBType
    {
        public VScanTypeUserInfo()
        {
            m_Content = DBTypeContent.BYTE;
            m_DataLength = 1;
            m_Index = DBTypes.VTYPE_USER_INFO;
            m_StdHeader = "User info";
            m_Type = typeof(byte);
            m_FileType = "vsuserinfo";
        }

        /// <summary>
        /// On failure this returns a boxed int 0, not a byte, so ToString gives an empty string and
        /// ToRecordData a zero byte for it.
        /// </summary>
        public override object FromString(string val)
        {
            try
            {
                byte ret = byte.Parse(val);
                return ret;
            }
            catch (Exception)
            {
                return 0;
            }
        }

        public override string ToString(Object val)
        {
            if (val.GetType().Equals(m_Type))
            {
                return val.ToString();
            }
            else
                return "";
        }

        /// <summary>
        /// Only one-byte data converts; any other length gives null.
        /// </summary>
        public override object FromRecordData(byte[] data)
        {
            if (data.Length == m_DataLength)
            {
                return data[0];
            }
            else
                return null;
        }

        /// <summary>
        /// Input that is not a byte leaves the single byte at zero.
        /// </summary>
        public override byte[] ToRecordData(object val)
        {
            byte[] ret = new byte[m_DataLength];
            if (val.GetType().Equals(m_Type))
            {
                ret[0] = (byte)val;
            }
            return ret;
        }
    }
}
