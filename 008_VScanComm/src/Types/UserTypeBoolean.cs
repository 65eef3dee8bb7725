/*
 * Converts a boolean column value between text, a short holding 0 or 1, and one byte of record
 * data.
 */
using System;
namespace VScanComm.Types
{
    public class UserTypeBoolean : DBType
    {
        public UserTypeBoolean()
        {
            m_Content = DBTypeContent.BOOLEAN;
            m_DataLength = 1;

            m_Index = DBTypes.UTYPE_BOOLEAN;
            m_StdHeader = "Boolean";
            m_Type = typeof(short);
            m_FileType = "b";
        }

        #region Methods
        public override object FromString(string val)
        {
            // "true" and "false" match in any case, while "1" and "0" must match exactly. Any
            // other text, such as "yes", is returned unchanged as a string, not a short.
            if (val.ToLower().Equals("true") || val.Equals("1"))
            {
                return (short)1;
            }
            if (val.ToLower().Equals("false") || val.Equals("0"))
            {
                return (short)0;
            }
            return val;
        }

        public override string ToString(object val)
        {
            if (val.GetType().Equals(m_Type))
            {
                // Any positive short gives "1", and zero or a negative value such as -3 gives "0".
                int i = (short)val;
                if (i > 0)
                {
                    return "1";
                }
                return "0";
            }
            return null;
        }

        public override object FromRecordData(byte[] data)
        {
            if (data.Length == m_DataLength)
            {
                // Any nonzero byte reads as 1, so 0x05 decodes to 1.
                if (data[0] == 0)
                {
                    return short.Parse("0");
                }
                else
                    return short.Parse("1");
            }
            return null;
        }

        public override byte[] ToRecordData(object val)
        {
            // A value that is not a short leaves the array zero-filled and so encodes false.
            byte[] b = new byte[m_DataLength];
            if (val.GetType().Equals(m_Type))
            {
                int s = (short)val;
                if (s > 0)
                    b[0] = 1;
                else
                    b[0] = 0;
            }
            return b;
        }
        #endregion
    }
}
