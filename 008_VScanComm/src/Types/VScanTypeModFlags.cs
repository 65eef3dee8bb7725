/*
 * Converts the modification flag byte between text, a boxed byte and its one-byte record form.
 */
using System;

namespace VScanComm.Types
{
    /// <summary>
    /// One-byte modification flags with type index 37.
    /// </summary>
    public class VScanTypeModFlags : DBType
    {
        public VScanTypeModFlags()
        {
            m_Content = DBTypeContent.BYTE;
            m_DataLength = 1;
            m_Index = DBTypes.VTYPE_MODFLAGS;
            m_StdHeader = "ModFlag";
            m_Type = typeof(byte);
            m_FileType = "vsmf";
        }

        /// <summary>
        /// Returns the original string when it is not a whole number from 0 to 255, as with "300".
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
                return val;
            }
        }

        /// <summary>
        /// Anything other than a boxed byte, including a boxed int, gives an empty string.
        /// </summary>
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
        /// Record data must be exactly one byte long; any other length gives null.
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
        /// Input that is not a byte yields a single zero byte.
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
