/*
 * Converts a float column between text, objects and a 10-byte record field holding the number as
 * ASCII text. Text input may use a comma or a dot as the decimal separator and is parsed with
 * en-US rules. Input that is empty or cannot be parsed is returned as the original string. When
 * writing, the value is formatted and commas become dots, and unused bytes stay zero.
 */
using System;
using System.Globalization;

using VScanComm.Database;

namespace VScanComm.Types
{
    public class UserTypeFloat : DBType
    {
        public UserTypeFloat()
            : base()
        {
            m_Content = DBTypeContent.FLOAT;
            m_DataLength = 10;
            m_Index = DBTypes.UTYPE_FLOAT;
            m_StdHeader = "Float";
            m_Type = typeof(float);
            m_FileType = "f";
            m_DisplayLength = 10;
        }
        public override object FromString(string val)
        {
            try
            {
                // Empty text is returned as the empty string, not as a number.
                if (val.Length == 0)
                    return val;

                // For example, "3,5" becomes "3.5" and parses to 3.5f. Input such as "abc" fails
                // and comes back as "abc".
                string val2 = val.Replace(',', '.');
                float f = float.Parse(val2,CultureInfo.CreateSpecificCulture("en-US"));
                return f;
            }
            catch (Exception)
            {
                return val;
            }
        }

        public override string ToString(object val)
        {
            if (val.GetType().Equals(m_Type))
                return val.ToString();
            
            // else: error, returning null
            return null;
        }

        public override object FromRecordData(byte[] data)
        {
            if (data.Length != m_DataLength)
            {
                return null;
            }
            
            string res = "";
            for (int i = 0; i < data.Length; i++)
            {
                if (data[i] == 0)
                {
                    // Reading stops at the first zero byte, so anything stored after it is
                    // ignored.
                    break; // If byte = '\0'
                }
                res += (char)data[i];

            }
            res = res.Trim('\0');
            // A field of only zero bytes gives the boxed int 0, not a float.
            if (res.Length == 0)
                return 0;

            return FromString(res);
        }

        public override byte[] ToRecordData(object val)
        {
            byte[] result = new byte[m_DataLength];

            if (val.GetType().Equals(m_Type))
            {
                float f = (float)val;
                // f.ToString() follows the current culture, and the comma is then replaced. For
                // example, zero becomes "0,00" and then "0.00". Text longer than 10 characters is
                // cut, and an argument that is not a float leaves all bytes zero.
                string s = f.ToString();

                if (s.Equals("0"))
                    s = "0,00";

                s = s.Replace(',', '.');

                for (int i = 0; i < m_DataLength && i < s.Length; i++)
                    result[i] = (byte)s[i];

            }

            return result;
        }
    }
}
