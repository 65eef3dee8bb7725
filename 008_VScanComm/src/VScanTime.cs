using System;

namespace VScanComm
{
    /// <summary>
    /// class representing a time value
    /// </summary>
    public class VScanTime
    {
        private int m_Seconds;
        private int m_Minutes;
        private int m_Hours;

        /// <summary>
        /// default constructor
        /// </summary>
        public VScanTime()
        {
            m_Seconds = 0;
            m_Minutes = 0;
            m_Hours = 0;
        }


        /// <summary>
        /// seconds
        /// </summary>
        public int Seconds
        {
            get
            {
                return m_Seconds;
            }
            set
            {
                // Out-of-range values are silently ignored and the old value stays.
                if (value >= 0 && value <= 59)
                {
                    m_Seconds = value;
                }
            }
        }


        /// <summary>
        /// minutes
        /// </summary>
        public int Minutes
        {
            get
            {
                return m_Minutes;
            }
            set
            {
                if (value >= 0 && value <= 59)
                {
                    m_Minutes = value;
                }
            }
        }


        /// <summary>
        /// hours
        /// </summary>
        public int Hours
        {
            get
            {
                return m_Hours;
            }
            set
            {
                if (value >= 0 && value <= 23)
                {
                    m_Hours = value;
                }
            }
        }

        /// <summary>
        /// converts the time object to bcd values
        /// </summary>
        /// <returns>a byte array containing three bytes: first seconds, then minutes, then hours
        /// all are encoded in bcd, e.g. 01 -> 0x01, 45 -> 0x45</returns>
        public byte[] GetAsBCD()
        {
            byte[] time = new byte[3];

            // Each field is packed as two BCD digits: 45 becomes 0x45.
            time[0] = (byte)((m_Seconds / 10) << 4);
            time[0] |= (byte)((m_Seconds % 10) & 0x0f);

            time[1] = (byte)((m_Minutes / 10) << 4);
            time[1] |= (byte)((m_Minutes % 10) & 0x0f);

            time[2] = (byte)((m_Hours / 10) << 4);
            time[2] |= (byte)((m_Hours % 10) & 0x0f);

            return time;
        }

        /// <summary>
        /// converts bcd values into time values
        /// </summary>
        /// <param name="bcd">byte array in the format: seconds/minutes/hours, all in bcd
        /// e.g. 1 -> 0x01, 45 -> 0x45</param>
        public void SetAsBCD(byte[] bcd)
        {
            // Nibbles are not checked; 0x5A decodes as 60 and bypasses the range checks of the
            // setters.
            m_Seconds = ((bcd[0] & 0xF0) >> 4) * 10;
            m_Seconds += (bcd[0] & 0x0F);

            m_Minutes = ((bcd[1] & 0xF0) >> 4) * 10;
            m_Minutes += (bcd[1] & 0x0F);

            m_Hours = ((bcd[2] & 0xF0) >> 4) * 10;
            m_Hours += (bcd[2] & 0x0F);
        }

        /// <summary>
        /// converts a string of the format \[0]?[hours]:\[0]?[minutes]
        /// </summary>
        /// <param name="s">value as string</param>
        public void SetFromString(String s)
        {
            try
            {
                // "9:05" takes hour 9 and minutes 05; "09:05" uses two digits for each. The
                // separator is never checked, and other lengths leave the time unchanged.
                if (s.Length == 4)
                {
                    m_Hours = Int32.Parse(s.Substring(0, 1));
                    m_Minutes = Int32.Parse(s.Substring(2, 2));
                }
                else if (s.Length == 5)
                {
                    m_Hours = Int32.Parse(s.Substring(0, 2));
                    m_Minutes = Int32.Parse(s.Substring(3, 2));
                }
            }
            catch (Exception)
            {
                // The time is zeroed before the exception, so a bad string does not leave half-set
                // values.
                m_Hours = 0;
                m_Minutes= 0;
                throw new ArgumentException("Invalid input string");
            }
        }

        /// <summary>
        /// converts record data to time value
        /// </summary>
        /// <param name="data">record data as array of bytes</param>
        public void SetFromRecordData(byte[] data)
        {
            // Wrong-length input is ignored without an error.
            if (data.Length != 2) return;

            // Minutes since midnight, low byte first: 0x2A 0x03 is 810, which gives 13:30. Seconds
            // are lost.
            int ret = ((int)data[1] << 8) + (int)data[0];

            m_Hours = ret / 60;
            m_Minutes = ret % 60;
            m_Seconds = 0;
        }

        /// <summary>
        /// converts time data to record data
        /// </summary>
        /// <returns>the array with two bytes holding the minutes since midnight, low byte first</returns>
        public byte[] ToRecordData()
        {
            // Seconds are not stored; 23:59 is 1439, which fits in the two bytes.
            int timenum = 0;
            timenum += m_Minutes;
            timenum += m_Hours * 60;

            byte[] ba = new byte[2];
            ba[1] = (byte)((timenum & 0xff00) >> 8);
            ba[0] = (byte)(timenum & 0x00ff);

            return ba;
        }

        /// <summary>
        /// string representation of this type
        /// </summary>
        /// <returns>string</returns>
        public override String ToString()
        {
            // Hours and minutes are padded to two digits, and seconds are left out.
            String retVal = "";
            if (m_Hours < 10)
            {
                retVal += "0";
            }
            retVal += m_Hours;
            retVal += ":";

            if (m_Minutes < 10)
            {
                retVal += "0";
            }
            retVal += m_Minutes;

            return retVal;
        }

    }
}
