/*
 * Converts a text column of at most five characters, stored in a 5-byte record field with one byte
 * per character. Leading and trailing NUL and double-quote characters are removed on read. Longer
 * input is cut to five characters.
 */
using System;

using VScanComm.Database;

namespace VScanComm.Types
{
    public class UserTypeString5 : DBType
    {
        public UserTypeString5()
            : base()
        {
            m_Content = DBTypeContent.STRING;
            m_DataLength = 5;
            m_Index = DBTypes.UTYPE_STRING5;
            m_StdHeader = "Text5";
            m_Type = typeof(string);
            m_FileType = "s5";
        }
        public override object FromString(string val)
        {
            // For example, "\"abcdefg\"" loses its quotes and becomes "abcdefg", which is then cut
            // to "abcde".
            val = val.Trim('\0', '"');
            if (val.Length > 5)
            {
                val = val.Substring(0, 5);
            }

            return val;
        }

        public override string ToString(object val)
        {
            if (val.GetType().Equals(m_Type))
            {
                string result = val.ToString();
                if (result.Length > 5)
                {
                    result = result.Substring(0, 5);
                }
                return result;
            }
            // A value that is not a string gives "", not null.
            return "";
        }

        public override object FromRecordData(byte[] data)
        {
            if (data.Length != m_DataLength)	// 5
            {
                return null;
            }

            string res = "";
             
            for (int i = 0; i < data.Length; i++)	// 5
            {
                // All 5 bytes are read, even after a zero byte. The trim removes only NULs at the
                // ends, so a NUL in the middle stays in the result.
                res += (char)data[i];
            }
            return res.Trim('\0', '"');
        }


        public override byte[] ToRecordData(object val)
        {	
            // Shorter strings leave the remaining bytes zero. Each character is cast to a byte,
            // keeping only its low 8 bits.
            byte[] result = new byte[m_DataLength];
            if (val.GetType().Equals(m_Type))
            {
                string strVal = val.ToString();
                
                for (int i = 0; i < m_DataLength && i < strVal.Length; i++)
                {
                    result[i] = (byte)strVal[i];
                }
            }
            return result;
        }

    }
}
