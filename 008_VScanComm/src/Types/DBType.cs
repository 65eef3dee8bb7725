using System;

namespace VScanComm.Types
{
    /// <summary>
    /// abstract base class for all types
    /// </summary>
    public abstract class DBType
    {
        /// <summary>
        /// how the value of a type is stored
        /// </summary>
        public enum DBTypeContent { BCD, BOOLEAN, BYTE, DATE, FLOAT, LONG, SHORT, STRING, TIME }

        /// <summary>
        /// standard header of this type
        /// </summary>
        protected String m_StdHeader;
        /// <summary>
        /// length of this datatype
        /// </summary>
        protected int m_DataLength;
        /// <summary>
        /// index of this type
        /// </summary>
        protected int m_Index;
        /// <summary>
        /// content type of this type
        /// </summary>
        protected DBTypeContent m_Content;
        /// <summary>
        /// type of this type
        /// </summary>
        protected Type m_Type;
        /// <summary>
        /// type name of this type in file format
        /// </summary>
        protected String m_FileType;
        /// <summary>
        /// length of this type used when displaying
        /// </summary>
        protected int m_DisplayLength;
        /// <summary>
        /// smallest value of this type
        /// </summary>
        protected int m_MinimumValue;
        /// <summary>
        /// highest value of this type
        /// </summary>
        protected int m_MaximumValue;

        /// <summary>
        /// constructor of this class
        /// </summary>
        public DBType()
        {
        }

        /// <summary>
        /// convert a string into this type
        /// </summary>
        /// <param name="val">string containing the value</param>
        /// <returns>an object containing the value</returns>
        public abstract Object FromString(String val);

        /// <summary>
        /// convert an object of this type into a string
        /// </summary>
        /// <param name="val">the object</param>
        /// <returns>string representing the value</returns>
        public abstract String ToString(Object val);

        /// <summary>
        /// convert record data to this type
        /// </summary>
        /// <param name="data">record data as array of bytes</param>
        /// <returns>an object containing the value</returns>
        public abstract Object FromRecordData(byte[] data);

        /// <summary>
        /// convert an object of this type into record data
        /// </summary>
        /// <param name="val">the object</param>
        /// <returns>record data as array of bytes</returns>
        public abstract byte[] ToRecordData(Object val);

        
        /// <summary>
        /// standard header of this type
        /// </summary>
        public String StdHeader
        {
            get
            {
                return m_StdHeader;
            }
        }


        /// <summary>
        /// length of this type
        /// </summary>
        public int DataLength
        {
            get
            {
                return m_DataLength;
            }
        }

        /// <summary>
        /// index of this type
        /// </summary>
        public int Index
        {
            get
            {
                return m_Index;
            }
        }


        /// <summary>
        /// content type of this type
        /// </summary>
        public DBTypeContent Content
        {
            get
            {
                return m_Content;
            }
        }


        /// <summary>
        /// type of this type
        /// </summary>
        public Type Type
        {
            get
            {
                return m_Type;
            }
        }


        /// <summary>
        /// type name of this type in file format
        /// </summary>
        public String FileType
        {
            get
            {
                return m_FileType;
            }
        }


        /// <summary>
        /// display length of this type
        /// </summary>
        public int DisplayLength
        {
            get
            {
                return m_DisplayLength;
            }
        }


        /// <summary>
        /// minimum value for this type
        /// </summary>
        public int MinimumValue
        {
            get
            {
                return m_MinimumValue;
            }
        }


        /// <summary>
        /// maximum value for this type
        /// </summary>
        public int MaximumValue
        {
            get
            {
                return m_MaximumValue;
            }
        }

        /// <summary>
        /// checks if two types are the same
        /// </summary>
        /// <param name="dbt">the other type</param>
        /// <returns>true if they are equal</returns>
        public bool Equals(DBType dbt)
        {
            // Types are equal when their file type names match; a null FileType or null argument
            // throws.
            return FileType.Equals(dbt.FileType);
        }

    }
}
