/*
 * Column type for VScanTime values stored in two bytes of record data, with header "Scan time" and
 * file code "vst". Each conversion delegates to VScanTime.
 */
using System;

namespace VScanComm.Types
{
    public class VScanTypeTime : DBType
    {
        public VScanTypeTime()
        {
            m_Content = DBTypeContent.TIME;
            m_DataLength = 2;
            m_Index = DBTypes.VTYPE_TIME;
            m_StdHeader = "Scan time";
            m_Type = typeof(VScanTime);
            m_FileType = "vst";
        }

        /// <summary>
        /// A VScanTime object is returned whatever SetFromString reports. Only an exception makes
        /// the method return the input text.
        /// </summary>
        public override object FromString(string val)
        {
            try
            {
                VScanTime time = new VScanTime();
                time.SetFromString(val);
                return time;
            }
            catch (Exception)
            {
                return val;
            }
        }

        public override string ToString(Object val)
        {
            // Values of other types give an empty string.
            if (val.GetType().Equals(m_Type))
            {
                VScanTime time = (VScanTime)val;
                return time.ToString();
            }
            return "";
        }

        public override Object FromRecordData(byte[] data)
        {
            // Data that is not exactly 2 bytes gives null.
            if (data.Length == m_DataLength)
            {
                VScanTime time = new VScanTime();
                time.SetFromRecordData(data);
                return time;
            }
            return null;
        }

        public override byte[] ToRecordData(Object val)
        {
            // A value that is not a VScanTime gives two zero bytes.
            byte[] arr = new byte[m_DataLength];
            if (val.GetType().Equals(m_Type))
            {
                VScanTime time = (VScanTime)val;
                arr = time.ToRecordData();
            }
            return arr;
        }
    }
}
