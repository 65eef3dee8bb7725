/*
 * Holds the definition of one scanner table column: its type, name, link and sub-link, action,
 * read-only flag, visibility, default, display length, value range and default value text. Every
 * constructor ends in the three-argument one, which shortens the name and sets the default value
 * to "0". The properties store and return their values without any checks. Equals and GetHashCode
 * let instances be compared and stored in hash-based collections.
 */
using System;
using VScanComm.Types;

namespace VScanComm.Database
{
    /// <summary>
    /// Holds one column definition of a scanner table. Equality compares every field, and the hash
    /// code follows it.
    /// </summary>
    public class VScanColumnData
    {
        byte m_Type;
        bool m_ReadOnly;

        string m_Name;

        short m_Link;
        short m_SubLink;

        byte m_Action;
		
        byte m_Visibility;
        byte m_Default;

        byte m_DisplayLength;

        int m_MinimumValue;
        int m_MaximumValue;

        string m_DefaultValue;

        /// <summary>
        /// Calls the name constructor with a fixed placeholder name, which then calls the
        /// three-argument constructor with an empty id and type 0.
        /// </summary>
        public VScanColumnData()
            : this("colname")
        {
        }

        public VScanColumnData(string name)
            : this("", 0, name)
        {
        }
        public VScanColumnData(byte type, string name)
            : this("", type, name)
        {
        }
        /// <summary>
        /// Fields that are not set here keep their CLR defaults: 0 for the numbers and false for
        /// m_ReadOnly.
        /// </summary>
        public VScanColumnData(string id, byte type, string name)
        {
            m_Type = type;
            // A name longer than VScanColumnProperties.MAX_NR_OF_COLUMN_NAME_CHARS keeps only that
            // many leading characters, and a shorter name is stored as given. A null name throws
            // here when Length is read.
            if (name.Length > VScanColumnProperties.MAX_NR_OF_COLUMN_NAME_CHARS)
            {
                m_Name = name.Substring(0, VScanColumnProperties.MAX_NR_OF_COLUMN_NAME_CHARS);
            }
            else
            {
                m_Name = name;
            }
            // The default value starts as the text "0", not as an empty string or null.
            m_DefaultValue = "0";
        }

        
        #region Properties

        public byte Type
        {
            get { return m_Type; }
            set { m_Type = value; }
        }


        public string Name
        {
            get { return m_Name; }
            // Stores the value as given, so the length limit that the constructor applies to names
            // is not applied here.
            set { m_Name = value; }
        }

        public short Link
        {
            get { return m_Link; }
            set { m_Link = value; }
        }

        public short SubLink
        {
            get { return m_SubLink; }
            set { m_SubLink = value; }
        }

        public byte Action
        {
            get { return m_Action; }
            set { m_Action = value; }
        }

        public bool ReadOnly
        {
            get { return m_ReadOnly; }
            set { m_ReadOnly = value; }
        }

        public byte Visibility
        {
            get { return m_Visibility; }
            set { m_Visibility = value; }
        }
        public byte Default
        {
            get { return m_Default; }
            set { m_Default = value; }
        }

        public byte DisplayLength
        {
            get { return m_DisplayLength; }
            set { m_DisplayLength = value; }
        }

        public int MinimumValue
        {
            get { return m_MinimumValue; }
            set { m_MinimumValue = value; }
        }

        public int MaximumValue
        {
            get { return m_MaximumValue; }
            set { m_MaximumValue = value; }
        }


        public string DefaultValue
        {
            get { return m_DefaultValue; }
            set { m_DefaultValue = value; }
        }

        #endregion

        #region Overrides

        /// <summary>
        /// Returns false if obj is null. Objects of other types fall back to reference equality.
        /// </summary>
        public override bool Equals(object obj)
        {
            // The exact type must match, so an instance of a derived class goes to base.Equals and
            // is compared by reference.
            if (obj != null && obj.GetType().Equals(typeof(VScanColumnData)))
            {
                VScanColumnData compare = (VScanColumnData)obj;

                // All twelve fields must match. The two strings are compared by content with
                // ordinal String.Equals, so "Id" and "id" count as different.
                if ((m_Type.Equals(compare.m_Type)) &&
                    (m_Name.Equals(compare.m_Name)) &&
                    (m_Link.Equals(compare.m_Link)) &&
                    (m_SubLink.Equals(compare.m_SubLink)) &&
                    (m_ReadOnly.Equals(compare.m_ReadOnly)) &&
                    (m_Action.Equals(compare.m_Action)) &&
                    (m_Visibility.Equals(compare.m_Visibility)) &&
                    (m_Default.Equals(compare.m_Default)) &&
                    (m_DisplayLength.Equals(compare.m_DisplayLength)) &&
                    (m_MinimumValue.Equals(compare.m_MinimumValue)) &&
                    (m_MaximumValue.Equals(compare.m_MaximumValue)) &&
                    (m_DefaultValue.Equals(compare.m_DefaultValue)))
                {
                    return true;
                }
                return false;
            }
            else
            {
                return base.Equals(obj);
            }
        }

        /// <summary>
        /// Combines fields that Equals compares, so instances that are equal by Equals hash the same
        /// in hash-based collections.
        /// </summary>
        public override int GetHashCode()
        {
            unchecked
            {
                // Starts at 17, then for each field multiplies by 31 and adds the field. For
                // example, Type 2 gives 17*31+2 = 529 before the name is mixed in. unchecked lets
                // the sum wrap around on overflow instead of throwing. Only six fields are used,
                // so objects that differ only in the other fields share a hash.
                int hash = 17;
                hash = hash * 31 + m_Type;
                hash = hash * 31 + (m_Name == null ? 0 : m_Name.GetHashCode());
                hash = hash * 31 + m_Link;
                hash = hash * 31 + m_SubLink;
                hash = hash * 31 + m_MinimumValue;
                hash = hash * 31 + m_MaximumValue;
                return hash;
            }
        }

        #endregion
    }
}
