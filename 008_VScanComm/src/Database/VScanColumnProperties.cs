/*
 * Tracks which properties a column carries and keeps a running byte total of their sizes. Each
 * Number value indexes the parallel Size and Name tables, so the first twelve enum values must
 * stay in the same order as both tables. AddProperty and DeleteProperty are the only writers of
 * the list and of m_Size, and each changes the total only when the list actually changes.
 */
using System;
using System.Collections;

namespace VScanComm.Database
{
	public class VScanColumnProperties
	{
		public enum Number
		{
			CP_TYPE	= 0, 				// 0
			CP_NAME,				// 1	
			CP_READONLY,			// 2
			CP_ILINK,				// 3
			CP_SUBLINK, 			// 4
			CP_RECACTION, 			// 5
			CP_VISIBILITY,			// 6
			CP_DEFAULT,				// 7
			CP_DISP_LEN, 			// 8
			CP_MIN_VAL,				// 9
			CP_MAX_VAL,				// 10
			CP_VALUE,				// 11
			CP_NR_OF_PROPERTIES,	// 12		
			CP_INVALID_PROPERTY		// 13
		}

		/// <summary>
		/// Byte width of each property, indexed by its Number value; the 14 for CP_NAME matches
		/// MAX_NR_OF_COLUMN_NAME_CHARS.
		/// </summary>
		public static int [] Size = new int[]
		{
			1,	// CP_TYPE 
			14,	// CP_NAME
			1,	// CP_READONLY
			2,	// CP_ILINK
			2,	// CP_SUBLINK
			1,	// CP_RECACTION
			1,	// CP_VISIBILITY
			1,	// CP_DEFAULT
			1,	// CP_DISP_LEN
			4,	// CP_MIN_VAL
			4,	// CP_MAX_VAL
			20,	// CP_VALUE
		};

		/// <summary>
		/// Same order as Size, because ConvertStringToNumber turns a name's position here directly
		/// into a Number.
		/// </summary>
		private static string[] Name = new string[]
		{
			"itype",    // CP_TYPE 
			"iname",	// CP_NAME
			"ireadonly",// CP_READONLY
			"ilink",	// CP_ILINK
			"isublink",	// CP_SUBLINK
			"irecaction",//CP_RECACTION
			"ivisibility",// CP_VISIBILITY
			"idefault",	// CP_DEFAULT
			"idisplen",	// CP_DISP_LEN
			"iminval",	// CP_MIN_VAL
			"imaxval",	// CP_MAX_VAL
			"ivalue",	// CP_VALUE
		};

		public const string INDICATOR = "i"; // Used only in export/data upload context

		public const int MAX_NR_OF_COLUMN_NAME_CHARS = 14;

		public VScanColumnProperties()
		{
			m_PropertyList = new ArrayList();
            m_Size = 0;
		}
		
		/// <summary>
		/// A property already in the list is ignored so its size is counted once: CP_TYPE then
		/// CP_NAME gives ColumnSize 1 + 14 = 15, and a second CP_TYPE leaves it at 15.
		/// </summary>
		public void AddProperty(Number propertynr)
		{
			if (m_PropertyList.Contains(propertynr))
			{
				return;
			}
			m_PropertyList.Add(propertynr);
			m_Size += PropertySize(propertynr);
		}

		public void DeleteProperty(Number propertynr)
		{
			if (!m_PropertyList.Contains(propertynr))
            {
                return;
            }
            m_PropertyList.Remove(propertynr);
			m_Size -= PropertySize(propertynr);

		}

		public int ColumnSize
		{
			get
			{
				return m_Size;
			}
		}

		public int PropertySize(Number propertynr)
		{
			// Values from CP_NR_OF_PROPERTIES upward have no table entry and report size 0 instead
			// of indexing past the array.
			if (propertynr >= Number.CP_NR_OF_PROPERTIES)
			{
                return 0;
			}
			return Size[(int)propertynr];
		}

		public string PropertyName(Number propertynr)
		{
			if (propertynr >= Number.CP_NR_OF_PROPERTIES)
			{
                return "cp??";
			}
			return Name[(int)propertynr];
		}

		public Number[] GetColumnPropertyList()
		{
			Number[] list = new Number[m_PropertyList.Count];
			for (int i=0; i < list.Length; i++)
			{
				list[i] = (Number)m_PropertyList[i];
			}
			return list;
		}

		public int GetNumberOfProperties()
		{
			return m_PropertyList.Count;
		}

		/// <summary>
		/// Exact, case-sensitive search where the match's position becomes the enum value: "ilink"
		/// sits at position 3 and yields CP_ILINK, and an unknown name yields CP_INVALID_PROPERTY.
		/// </summary>
		public static Number ConvertStringToNumber(string propertyname)
		{
			int count=0;
			foreach (String name in Name)
			{
				if (name.Equals(propertyname))
				{
					return (Number)count;
				}
				count++;
			}
			return Number.CP_INVALID_PROPERTY;
		}

		/// <summary>
		/// The index follows insertion order; an out-of-range index makes ArrayList throw.
		/// </summary>
		public Number GetColumnPropertyNumber(int index)
		{
			return (Number)m_PropertyList[index];
		}

		ArrayList m_PropertyList;
		int m_Size;
	}
}
