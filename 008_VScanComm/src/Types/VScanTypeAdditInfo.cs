/*
 * Converts this column type's single-byte value between text, a Byte and one byte of record data.
 */
using System;
namespace VScanComm.Types
{
    public class VScanTypeAdditInfo : DBType
    {
        public VScanTypeAdditInfo()
        {
            m_Content = DBTypeContent.BYTE;
            m_DataLength = 1;

            m_Index = DBTypes.VTYPE_ADDIT_INFO;
            m_StdHeader = "Addit info";
            m_Type = typeof(Byte);
            m_FileType = "vsadditinfo";
        }

        #region Methods
        public override Object FromString(string val)
        {
            try
            {
                return Byte.Parse(val);
            }
            catch (Exception)
            {
                // Unparsable or out-of-range text such as "300" returns a boxed int 0, not a Byte,
                // so ToString below returns "" for it.
                return 0;
            }
        }

        public override string ToString(Object val)
        {
            if (val.GetType().Equals(m_Type))
            {
                return val.ToString();
            }
            return "";
        }

        public override Object FromRecordData(byte[] data)
        {
            if (data.Length == m_DataLength)
            {
                // Data of any length other than one byte yields null.
                return data[0];
            }
            return null;
        }

        public override byte[] ToRecordData(object val)
        {
            byte[] b = new byte[m_DataLength];
            if (val.GetType().Equals(m_Type))
            {
                // A value of any other type, such as an int, leaves the byte at 0.
                b[0] = (byte)val;
            }
            return b;
        }
        #endregion
    }
}
