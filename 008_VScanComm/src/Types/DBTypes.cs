/*
 * Keeps one shared list of column type objects, built the first time any lookup is called. Types
 * can be found by their Index value, their file type code or their standard header text. Each
 * lookup searches the list in order and returns the first match, or null, or -1 for the position
 * lookup. The integer constants give the index values used by the type classes and by callers.
 */
using System.Collections;

namespace VScanComm.Types
{
    /// <summary>
    /// Summary description for DBTypes.
    /// </summary>
    public class DBTypes
    {
        public const int UTYPE_NUMERIC = 0;
        public const int UTYPE_BOOLEAN = 1;
        public const int UTYPE_DATE = 2;
        public const int UTYPE_TIME = 3;
        public const int UTYPE_FLOAT = 4;
        public const int UTYPE_STRING5 = 5;
        public const int UTYPE_STRING10 = 6;
        public const int UTYPE_STRING20 = 7;

        public const int UTYPE_NUMERIC_LONG = 8;


        public const int VTYPE_TAG_NUMBER = 9;
        public const int VTYPE_RECORD_COUNTER = 10;
        public const int VTYPE_BATCH_NR = 11;
        public const int VTYPE_REC_CR_PR_BATCH = 12;
        public const int VTYPE_DATE = 13;
        public const int VTYPE_TIME = 14;
        public const int VTYPE_CLAS_ACT = 15;
        public const int VTYPE_2H_ACTA = 16;
        public const int VTYPE_2H_ACTB = 17;
        public const int VTYPE_2H_ACT1 = 18;
        public const int VTYPE_2H_ACT2 = 19;
        public const int VTYPE_2H_ACT3 = 20;
        public const int VTYPE_2H_ACT4 = 21;
        public const int VTYPE_2H_ACT5 = 22;
        public const int VTYPE_2H_ACT6 = 23;
        public const int VTYPE_2H_ACT7 = 24;
        public const int VTYPE_2H_ACT8 = 25;
        public const int VTYPE_2H_ACT9 = 26;
        public const int VTYPE_2H_ACT10 = 27;
        public const int VTYPE_2H_ACT11 = 28;
        public const int VTYPE_2H_ACT12 = 29;
        public const int VTYPE_2H_ACT13 = 30;
        public const int VTYPE_2H_ACT14 = 31;
        public const int VTYPE_2H_INFO = 32;
        public const int VTYPE_RETAG_CNT = 33;
        public const int VTYPE_USER_INFO = 34;
        public const int VTYPE_ADDIT_INFO = 35;

        public const int VTYPE_ACTION_FLAGS = 36;
        public const int VTYPE_MODFLAGS = 37;
        /// <summary>
        /// The constants run from 0 to 37. CreateDbTypes adds 36 entries, so whether a constant
        /// resolves depends on an entry with that Index being in the list.
        /// </summary>
        public const int TYPECOUNT = 38;

        /// <summary>
        /// Static and null until the first lookup, so all callers in the process share one set of
        /// type instances.
        /// </summary>
        private static ArrayList m_DBTypes;

        public static DBType GetDBType(int index)
        {
            // Builds the list lazily. Every public method starts with this same check.
            if (m_DBTypes == null)
                CreateDbTypes();

            foreach (DBType type in m_DBTypes)
            {
                // Matches on each entry's Index property, not on its position in the list.
                if (type.Index == index)
                    return type;
            }
            // else
            return null;
        }

        public static DBType GetDBType(string filetype)
        {
            if (m_DBTypes == null)
                CreateDbTypes();

            foreach (DBType type in m_DBTypes)
            {
                // An exact, case-sensitive match. For example, "f" finds UserTypeFloat and "s5"
                // finds UserTypeString5.
                if (type.FileType.Equals(filetype))
                {
                    return type;
                }

            }
            return null;
        }

        public static DBType GetDBTypeUsingStdHeader(string typename)
        {
            if (m_DBTypes == null)
                CreateDbTypes();

            foreach (DBType type in m_DBTypes)
            {
                // Compares with the display header. For example, "Float" or "Batch Nr" match their
                // types, and "float" does not.
                if (type.StdHeader.Equals(typename))
                {
                    return type;
                }

            }
            return null;
        }

        public static int GetDBTypesListIndex(DBType type)
        {
            if (m_DBTypes == null)
                CreateDbTypes();

            int i = 0;
            foreach (DBType temp in m_DBTypes)
            {
                // Uses DBType's Equals and returns the position in the list, which GetDBType(int)
                // does not use.
                if (temp.Equals(type))
                {
                    return i;
                }
                i++;
            }

            return -1; // Not found
        }



        public static DBType[] GetDBTypes()
        {
            if (m_DBTypes == null)
                CreateDbTypes();

            // A new array is filled, so changing it does not change the registry. The DBType
            // objects in it are the shared instances.
            DBType[] res = new DBType[m_DBTypes.Count];
            for (int i = 0; i < m_DBTypes.Count; i++)
            {
                res[i] = (DBType)m_DBTypes[i];

            }
            return res;
        }


        private static void CreateDbTypes()
        {
            // Replaces the whole list. The order of the Add calls below sets the positions that
            // GetDBTypesListIndex and GetDBTypes report.
            m_DBTypes = new ArrayList();

            m_DBTypes.Add((DBType)new UserTypeNumeric());
            m_DBTypes.Add((DBType)new UserTypeBoolean());
            m_DBTypes.Add((DBType)new UserTypeDate());
            m_DBTypes.Add((DBType)new UserTypeTime());
            m_DBTypes.Add((DBType)new UserTypeFloat());
            m_DBTypes.Add((DBType)new UserTypeString5());
            m_DBTypes.Add((DBType)new UserTypeString10());
            m_DBTypes.Add((DBType)new UserTypeString20());
            m_DBTypes.Add((DBType)new UserTypeNumericLong());

            m_DBTypes.Add((DBType)new VScanTypeTagNumber());         // contains always 0x0000
            m_DBTypes.Add((DBType)new VScanTypeRecordCounter());
            m_DBTypes.Add((DBType)new VScanTypeBatchNr());
            m_DBTypes.Add((DBType)new VScanTypeRecordCounterPerBatch());   // VSCAN_TYPE_REC_CR_BATCH 

            m_DBTypes.Add((DBType)new VScanTypeDate());    //INTERN ONLY: 13 
            m_DBTypes.Add((DBType)new VScanTypeTime());    //INTERN ONLY: 14 
            m_DBTypes.Add((DBType)new VScanTypeActivity());

            m_DBTypes.Add((DBType)new VScanType2HActivityA());
            m_DBTypes.Add((DBType)new VScanType2HActivityB());
            m_DBTypes.Add((DBType)new VScanType2HActivity1());
            m_DBTypes.Add((DBType)new VScanType2HActivity2());
            m_DBTypes.Add((DBType)new VScanType2HActivity3());
            m_DBTypes.Add((DBType)new VScanType2HActivity4());
            m_DBTypes.Add((DBType)new VScanType2HActivity5());
            m_DBTypes.Add((DBType)new VScanType2HActivity6());
            m_DBTypes.Add((DBType)new VScanType2HActivity7());
            m_DBTypes.Add((DBType)new VScanType2HActivity8());
            m_DBTypes.Add((DBType)new VScanType2HActivity9());
            m_DBTypes.Add((DBType)new VScanType2HActivity10());
            m_DBTypes.Add((DBType)new VScanType2HActivity11());
            m_DBTypes.Add((DBType)new VScanType2HActivity12());
            m_DBTypes.Add((DBType)new VScanType2HActivity13());
            m_DBTypes.Add((DBType)new VScanType2HActivity14());
            m_DBTypes.Add((DBType)new VScanType2HInfo());

            m_DBTypes.Add((DBType)new VScanTypeRetagCnt());
            m_DBTypes.Add((DBType)new VScanTypeUserInfo());
            m_DBTypes.Add((DBType)new VScanTypeAdditInfo());


        }
    }

}
