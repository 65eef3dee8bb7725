/*
 * Converts a batch number between text, a short value and a 2-byte record field with the low byte
 * first. Text that cannot be parsed is returned unchanged. A value that is not a short is written
 * as two zero bytes.
 */
using System;

using VScanComm.Database;

namespace VScanComm.Types
{
    public class VScanTypeBatchNr : DBType
    {
        public VScanTypeBatchNr()
            : base()
        {
            m_Content = DBTypeContent.SHORT;
            m_DataLength = 2;
            m_Index = DBTypes.VTYPE_BATCH_NR;
            m_StdHeader = "Batch Nr";
            m_Type = typeof(short);
            m_FileType = "vsb";

        }
        public override object FromString(string val)
        {
            try
            {
                // Failures, including null, are caught, and the input is returned as given.
                return short.Parse(val);
            }
            catch (Exception)
            {
                return val;
            }

        }

        public override string ToString(object val)
        {
            if (val.GetType().Equals(m_Type))
            {
                return val.ToString();
            }
            
            return null;
        }

        public override object FromRecordData(byte[] data)
        {
            if (data.Length != m_DataLength)
            {
                return null;
            }
               
            short temp = 0;
            // The low byte comes first, so {0x34,0x12} gives 0x1234 = 4660. A high byte of 0x80 or
            // more makes the value negative, so {0xFF,0xFF} gives 255 + (-256) = -1.
            temp += (short)data[0];
            temp += (short)(data[1] << 8);

            return temp;
           
        }

        public override byte[] ToRecordData(object val)
        {
            byte[] result = new byte[m_DataLength];

            if (val.GetType().Equals(m_Type))
            {
                short temp = (short)val;
                // For example, 4660 is written as {0x34,0x12}, and -1 is written as {0xFF,0xFF}.
                result[0] = (byte)(temp & 0x00FF);
                result[1] = (byte)((temp & 0xFF00) >> 8);
            }

            return result;
        }
    }
}
