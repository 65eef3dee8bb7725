using System;

namespace VScanComm
{
    /// <summary>
    /// Class to store date.
    /// </summary>
    public class VScanDate
    {
        /// Number of days up to the VScan start date in 1960
        private const long START_DATE_1960 = 715890;
        private const long DAYS_IN_YEAR = 365;
        private const long DAYS_IN_LEAP_YEAR = 366;
        private const long DAYS_IN_FOUR_YEAR = 1461;

        /// Table to translate the start date of each month to number of days.
        private int[] Months2DaysTable = { 0, 31, 59, 90, 120, 151, 181, 212, 243, 273, 304, 334 };
        private int m_Day;
        private int m_Month;
        private int m_Year;

        /// <summary>
        /// Constructor: Initializes m_Day=0, m_Month=0, m_Year=1900
        /// </summary>
        public VScanDate()
        {
            m_Day = 0;
            m_Month = 0;
            m_Year = 1900;
        }

        /// <summary>
        /// Property for the day.
        /// </summary>
        /// <value>Day from 0-30.</value>
        public int Day
        {
            get { return m_Day; }
            set { if ((value <= 30) && (value >= 0))
                    m_Day = value; }
        }

        /// <summary>
        /// Property for the month.
        /// </summary>
        /// <value>Month from 0-11</value>
        public int Month
        {
            get { return m_Month; }
            set
            {
                if ((value <= 11) && (value >= 0))
                    m_Month = value;
            }
        }


        /// <summary>
        /// Property for the year.
        /// </summary>
        /// <value>Year from 1900-2099</value>
        public int Year
        {
            get { return m_Year; }
            set { if ((value <= 2099) && (value >= 1900))
                    m_Year = value; }
        }


        /// <summary>
        /// Method to convert date to BCD format.
        /// </summary>
        /// <returns>Array of 4 bytes containing date in BCD format. 
        /// The first byte contains the day, the second the month
        /// the third the year and the last byte the century indicator.
        /// For 19XX century=1 and for 20XX cent=0.
        /// </returns>
        public byte[] GetAsBCD()
        {
            // Array to store the BCD code
            byte[] bcd = new byte[4];

	        // Add the day in BCD format
            bcd[0] = (byte) ((m_Day/10) << 4);
	        bcd[0] |= (byte) (m_Day % 10);

	        // Add the month in BCD format
            bcd[1] = (byte) ((m_Month/10) << 4);
	        bcd[1] |= (byte) (m_Month % 10);

	        // Add year
	        if (m_Year >= 1900 && m_Year <= 1999)
	        {
                bcd[2] = (byte)(((m_Year - 1900) / 10) << 4);
                bcd[2] |= (byte)((m_Year - 1900) % 10);
                bcd[3] = (byte)1;
	        }
	        else if (m_Year >= 2000 && m_Year <= 2099)
	        {
                bcd[2] = (byte)(((m_Year - 2000) / 10) << 4);
                bcd[2] |= (byte)((m_Year - 2000) % 10);
                bcd[3] = (byte)0;
	        }
            return bcd;
        }

        /// <summary>
        /// Method to convert bcd date to class structure.
        /// </summary>
        /// <param name="bcd">Array of 4 bytes containing date in BCD format. 
        /// The first byte contains the day, the second the month
        /// the third the year and the last byte the century indicator.
        /// For 19XX century=1 and for 20XX cent=0.
        /// </param>
        public void SetAsBCD(byte[] bcd)
        {
            // Extract day
            m_Day = (((int)(bcd[0] & 0xF0)) >> 4) * 10;
			m_Day += (int)(bcd[0] & 0x0F);

            // Extract month
            m_Month  = (((int)(bcd[1] & 0xF0)) >> 4) * 10;
            m_Month += (int)(bcd[1] & 0x0F);

            // Extract year
            m_Year  = (((int)(bcd[2] & 0xF0)) >> 4) * 10;
            m_Year += (int)(bcd[2] & 0x0F);

            // Century bytes other than 0 and 1 leave the year as only its two BCD digits.
            if (bcd[3] == 0)
            {
                m_Year += 2000;
            }
            else if (bcd[3] == 1)
            {
                m_Year += 1900;
            }
        }


        /// <summary>
        /// Method to convert record data string to date.
        /// </summary>
        /// <param name="data">Byte array containing the date.
        /// The number of days since 1. Mar 60 are stored starting
        /// with the LSBits.
        ///  </param>
        public void SetFromRecordData(byte[] data)
        {
	        if (data.Length != 2) 
	        {
		        return;
	        }

            // Day counter
            long d = (Int32)((data[1] << 8) + data[0] + START_DATE_1960);

	        // Count 4 year chunks
            long numChunks = d/DAYS_IN_FOUR_YEAR*4;
	        d = d%DAYS_IN_FOUR_YEAR;

	        // Count remaining years of current chunk
            numChunks += (d / DAYS_IN_YEAR);

	        // Count remaining days
	        d = (d%DAYS_IN_YEAR);

	        // The month is the last one whose start offset is not later than the remaining day
	        // count; the table has no leap day, so dates after February in a leap year come out
	        // one day off.
	        int m = 0;
	        for (int i=11; i>=0; i--)
	        {
		        if (d >= Months2DaysTable[i])
		        {
			        m = i;
			        d -= Months2DaysTable[i];
			        break;
		        }
	        }

            // d contains the remaining days now
            int day = (int)d;

	        // Assign the values
	        m_Year  = (int)numChunks;
	        m_Month = m;
	        m_Day   = day;
        }

        /// <summary>
        /// Method to convert date to record data.
        /// </summary>
        /// <returns> Byte array containing the date.
        /// The number of days since 1. Mar 60 are stored starting 
        /// with the LSBits. </returns>
        public byte[] ToRecordData()
        {
	        int numDays = 0;

	        // Count days
	        numDays += m_Day;
            // This is the reverse of SetFromRecordData with zero-based day and month; a month
            // outside 0 to 11 would throw here, but the setters keep it in range.
            numDays += Months2DaysTable[m_Month];
            numDays += ((int)m_Year / 4) * (int)DAYS_IN_FOUR_YEAR;
            numDays += ((int)m_Year % 4) * (int)DAYS_IN_YEAR;
	        numDays -= (int)START_DATE_1960;
            // Assign record data
            byte[] data = new byte[2];
	        // Only the low 16 bits are kept, so dates before the start date or more than 65535
	        // days after it wrap around.
	        data[1] = (byte) ((numDays & 0xFF00) >> 8);
	        data[0] = (byte) (numDays & 0xFF);
            return data;
        }


        /// <summary>
        /// Method to convert string to date. Extracts day, month, year from
        /// a string.
        /// Expected string formats are: YYYY-MM-DD, or DD-MM-YYYY or MM-DD-YYYY
        /// </summary>
        /// <param name="s">String to convert to date.</param>
        /// <returns>True at success.
        /// False if no separator is found; member variables are then set to 01.01.1960.</returns>
        public bool SetFromString(string s)
        {
            try
            {
                // Allowed seperators
                char[] Seperator = {'/', '-'} ;

                // Find position of separator and last separator in string
                int pos = s.IndexOfAny(Seperator);
                int lastpos = s.LastIndexOfAny(Seperator);

                // Seperator not found:
                if ((pos < 0) || (lastpos < 0))
                {
                    m_Day=0;
                    m_Month=0;
                    m_Year=1960;
                    return false;
                }


	            // Seperator found: distinguish date format
	            // First part of string is day of format is DD-XX-YYYY
                if (pos <= 2)
                {
                    // Day and month are kept zero-based, so one is taken from the parsed text.
                    m_Day = Int32.Parse(s.Substring(0, pos)) - 1;
                    m_Month = Int32.Parse(s.Substring(pos + 1, (lastpos - pos) - 1)) -1;
                    // Exactly four year characters are read after the last separator, so a shorter
                    // year throws and is reported as ArgumentException.
                    m_Year = Int32.Parse(s.Substring(lastpos + 1, 4));
                }
	            // First part of day must be longer than 2 => year
	            else
                {
                    m_Year = Int32.Parse(s.Substring(0, pos));
                    m_Month = Int32.Parse(s.Substring(pos + 1, (lastpos - pos) - 1)) - 1;
                    // Exactly two day characters are read, so "2021-3-5" fails while "2021-03-05"
                    // works.
                    m_Day = Int32.Parse(s.Substring(lastpos + 1, 2)) - 1;
                }
            }
            catch (Exception)
            {
                // On any parse failure the fields are reset to the first of January 1960 before
                // throwing, so the object is never left half set.
                m_Day=0;
                m_Month=0;
                m_Year=1960;
                throw new System.ArgumentException("Invalid input string");
            }
            return true;
        }

        /// <summary>
        /// Method to convert class date to string.
        /// </summary>
        /// <returns> String containing the date in YYYY-MM-DD format.</returns>
        public override string ToString()
        {
	        // Date is converted to YYYY-MM-DD format
	        return ToStringYYMMDD();
        }

        /// <summary>
        /// Method to convert class structure to YY-MM-DD format
        /// </summary>
        /// <returns>String containing the date in YYYY-MM-DD format</returns>
        public string ToStringYYMMDD()
        {
            string date = "";
            // Years before 1970 give an empty string, so the 1960 default from a failed parse
            // prints as nothing.
            if (m_Year >= 1970)
            {
                date += m_Year;
                date += "-";
                // Day and month are stored zero-based, so one is added for printing and values
                // below 10 get a leading zero, giving for example "2021-03-05".
                if ((m_Month + 1) < 10)
                {
                    date += "0";
                }
                date += (m_Month + 1);
                date += "-";
                if ((m_Day + 1) < 10)
                {
                    date += "0";
                }
                date += (m_Day + 1);
            }
            return date;
        }
    };
}
