using System;

namespace VScanComm.Types
{
    /// <summary>
    /// DataType class for 2Hrs Act10
    /// </summary>
    public class VScanType2HActivity10:DBType
    {
        /// <summary>
        /// constructor of 2Hrs Act10 data type
        /// </summary>
        public VScanType2HActivity10()
            : base()
        {
            // A signed 16-bit value stored in two bytes, low byte first.
            m_Content = DBTypeContent.SHORT;
            m_DataLength = 2;
            m_Index = DBTypes.VTYPE_2H_ACT10;
            m_StdHeader = "2Hrs Act10";
            m_Type = typeof(Int16);
            m_FileType = "vsact10";
        }


        /// <summary>
        /// converts a string to the 2Hrs Act10 object
        /// </summary>
        /// <param name="val">value as string</param>
        /// <returns>value as 2Hrs Act10 type</returns>
        public override object FromString(String val)
        {
            try
            {
                return Int16.Parse(val);
            }
            catch (Exception)
            {
                // On a parse failure the original string is returned instead of an Int16, so
                // callers must check the result type.
                return val;
            }
        }

        /// <summary>
        /// converts a 2Hrs Act10 object to a String
        /// </summary>
        /// <param name="val">value as 2Hrs Act10 type</param>
        /// <returns>value as string</returns>
        public override String ToString(object val)
        {
            // Only a boxed Int16 matches; other numeric types give null.
            if (val.GetType().Equals(m_Type))
            {
                return val.ToString();
            }

            return null;
        }

        /// <summary>
        /// converts record data to 2Hrs Act10 type
        /// </summary>
        /// <param name="data">record data as array of bytes</param>
        /// <returns>data in 2Hrs Act10 type</returns>
        public override object FromRecordData(byte[] data)
        {
            // Any length other than 2 gives null.
            if (data.Length == m_DataLength)
            {
                Int16 res = 0;
                // Low byte first: bytes 0x2C 0x01 give 300. Bit 15 in byte 1 makes the value
                // negative after the short cast.
                res += data[0];
                res += (short)(data[1] << 8);

                return res;
            }

            return null;
        }

        /// <summary>
        /// convert a 2Hrs Act10 object to record data format
        /// </summary>
        /// <param name="val">object of 2Hrs Act10 type</param>
        /// <returns>an array of bytes</returns>
        public override byte[] ToRecordData(object val)
        {
            // An argument of the wrong type still returns two zero bytes, so it cannot be told
            // from a value of 0.
            byte[] ba = new byte[m_DataLength];

            if (val.GetType().Equals(m_Type))
            {
                Int16 tmp = (Int16)val;
                // Inverse of FromRecordData: 300 becomes 0x2C 0x01.
                ba[0] = (byte)(tmp & 0x00ff);
                ba[1] = (byte)((tmp & 0xff00) >> 8);
            }

            return ba;
        }
    }
}
