using System;
namespace VScanComm.Types
{
    public class VScanTypeDate : DBType
    {
        #region Ctor

        /// <summary>
        /// A date takes 2 bytes in record data.
        /// </summary>
        public VScanTypeDate()
        {
            m_Content = DBTypeContent.DATE;
            m_DataLength = 2;

            m_Index = DBTypes.VTYPE_DATE;
            m_StdHeader = "Scan date";
            m_Type = typeof(VScanDate);
            m_FileType = "vsd";
        }
        #endregion

        #region Methods

        /// <summary>
        /// parses the string argument and creates a new VScanDate instance corresponding
        /// to that string.
        /// </summary>
        /// <param name="val">string representation of the date. Example: 97/12/09</param>
        /// <returns>the parsed string represented as a VScanDate object</returns>
        public override object FromString(string val)
        {
            try
            {
                // An empty string or a string that fails to parse is returned unchanged rather
                // than as a VScanDate, so callers must check the result type.
                if (val.Length == 0)
                    return val;
                // Lets '-' separated input be accepted as well as '/'.
                val = val.Replace('-', '/');

                VScanDate d = new VScanDate();
                if (d.SetFromString(val))
                    return d;
                else
                    return val;
            }
            catch (Exception)
            {
                return val;
            }

        }

        /// <summary>
        /// Transforms the supplied VScanDate object to a string representation of the date.
        /// The format of the date is YY/MM/DD.
        /// </summary>
        /// <param name="val">date object to be transformed</param>
        /// <returns>string representation of the date</returns>
        public override string ToString(object val)
        {
            if (val.GetType().Equals(m_Type))
            {
                VScanDate date = (VScanDate)val;
                return date.ToString();
            }
            return null;
        }

        /// <summary>
        /// Transform the date from internal form (array of bytes) to the corresponding
        /// VScanDate object
        /// </summary>
        /// <param name="data">internal byte representation of the date</param>
        /// <returns>corresponding VScanDate object</returns>
        public override object FromRecordData(byte[] data)
        {
            if (data.Length == m_DataLength)
            {
                VScanDate d = new VScanDate();
                d.SetFromRecordData(data);
                return (d);
            }

            return null;
        }

        /// <summary>
        /// Transforms the supplied date object to an internal byte-array representation
        /// </summary>
        /// <param name="val">VScanDate object to be transformed into internal form</param>
        /// <returns>corresponding internal byte array</returns>
        public override byte[] ToRecordData(object val)
        {
            // Any value that is not a VScanDate is written as all-zero bytes.
            byte[] b = new byte[m_DataLength];

            if (val.GetType().Equals(m_Type))
            {
                VScanDate d = (VScanDate)val;
                b = d.ToRecordData();
            }

            return b;
        }
        #endregion
    }
}
