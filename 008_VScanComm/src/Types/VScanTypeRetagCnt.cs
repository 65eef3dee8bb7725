/*
 * Column type for a one-byte counter stored as a single byte of record data, with header "Retag
 * cnt" and file code "vsretagcnt".
 */
using System;

namespace VScanComm.Types
{
    public class VScanTypeRetagCnt : DBType
    {
        public VScanTypeRetagCnt()
        {
            m_Content = DBTypeContent.BYTE;
            m_DataLength = 1;
            m_Index = DBTypes.VTYPE_RETAG_CNT;
            m_StdHeader = "Retag cnt";
            m_Type = typeof(Byte);
            m_FileType = "vsretagcnt";
        }

        /// <summary>
        /// Any text Byte.Parse rejects, such as "256" or "", yields 0.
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
            // Only Byte values are formatted; anything else gives "".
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
                return data[0];
            }
            return null;
        }

        public override byte[] ToRecordData(Object val)
        {
            // Writes the byte as the single data byte, or leaves it 0 for values of other types.
            byte[] arr = new byte[m_DataLength];
            if (val.GetType().Equals(m_Type))
            {
                arr[0] = (byte)val;
            }
            return arr;
        }
    }
}
