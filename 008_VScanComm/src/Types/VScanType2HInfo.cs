/*
 * Column type for a single unsigned byte stored as one byte of record data, with header "2Hrs
 * Info" and file code "vsactinfo".
 */
using System;

namespace VScanComm.Types
{
    public class VScanType2HInfo : DBType
    {
        public VScanType2HInfo()
        {
            m_Content = DBTypeContent.BYTE;
            m_DataLength = 1;
            m_Index = DBTypes.VTYPE_2H_INFO;
            m_StdHeader = "2Hrs Info";
            m_Type = typeof(Byte);
            m_FileType = "vsactinfo";
        }

        /// <summary>
        /// Text outside 0-255 or not a number, such as "300" or "x", gives 0 instead of the input.
        /// </summary>
        public override object FromString(string val)
        {
            try
            {
                return Byte.Parse(val);
            }
            catch (Exception)
            {
                return 0;
            }
        }

        public override string ToString(Object val)
        {
            // Values that are not Byte give an empty string.
            if (val.GetType().Equals(m_Type))
            {
                return val.ToString();
            }
            return "";
        }

        public override Object FromRecordData(byte[] data)
        {
            // Only one-byte data is accepted; any other length gives null.
            if (data.Length == m_DataLength)
            {
                return data[0];
            }
            return null;
        }

        public override byte[] ToRecordData(Object val)
        {
            byte[] arr = new byte[m_DataLength];
            if (val.GetType().Equals(m_Type))
            {
                arr[0] = (byte)val;
            }
            return arr;
        }
    }
}
