/*
 * Describes a date column type whose values are VScanDate objects, stored as two bytes of record
 * data and written to files under the code "d". The four overrides convert between text, objects
 * and record bytes.
 */
using System;

namespace VScanComm.Types
{
    public class UserTypeDate : DBType
    {
        public UserTypeDate()
        {
            m_Content = DBTypeContent.DATE;
            m_DataLength = 2;
            m_Index = DBTypes.UTYPE_DATE;
            m_StdHeader = "Date";
            m_Type = typeof(VScanDate);
            m_FileType = "d";
        }

        /// <summary>
        /// Empty text is returned as the empty string. Dashes become slashes before parsing, so
        /// "2004-9-2" is parsed as "2004/9/2". When parsing fails or throws, the slash form of the
        /// text is returned instead of a date.
        /// </summary>
        public override object FromString(string val)
        {
            try
            {
                if (val.Length == 0)
                    return val;
                val = val.Replace("-", "/");
                VScanDate date = new VScanDate();
                if (date.SetFromString(val))
                {
                    return date;
                }
                else
                {
                    return val;
                }
            }
            catch (Exception)
            {
                return val;
            }
        }

        public override string ToString(Object val)
        {
            // Only an exact VScanDate gives text; any other object gives null.
            if (val.GetType().Equals(m_Type))
            {
                VScanDate date = (VScanDate)val;
                return date.ToString();
            }
            return null;
        }

        public override Object FromRecordData(byte[] data)
        {
            // Data of any length other than 2 bytes gives null.
            if (data.Length == m_DataLength)
            {
                VScanDate date = new VScanDate();
                date.SetFromRecordData(data);
                return date;
            }
            return null;
        }

        public override byte[] ToRecordData(Object val)
        {
            // A value that is not a VScanDate gives two zero bytes.
            byte[] arr = new byte[m_DataLength];
            if (val.GetType().Equals(m_Type))
            {
                VScanDate date = (VScanDate)val;
                arr = date.ToRecordData();
            }
            return arr;
        }
    }
}
