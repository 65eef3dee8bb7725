/*
 * Stores a table's records as packed byte arrays whose layout comes from the template. Each
 * template column maps through DBTypes.GetDBType to a type with a fixed DataLength, and a record
 * is those cells joined in column order. AddRecordAsString encodes string cells into that layout,
 * and GetField walks the same offsets to cut one cell out and decode it. A record is reached
 * either by its list position or by its own Index, which GetRecordUsingRecordIndex and AddModItem
 * search for.
 */
using System;
using System.Collections;


using VScanComm.Types;

namespace VScanComm.Database
{
	public class VScanTable
	{
		
		public enum TableStatus
		{
			NormalTable = 0,
			TableHasNoHeader,
			TableHasOldTypeHeader
		}

		public VScanTable()
		{
			m_Template = new VScanTemplate();
			m_Records = new ArrayList();
			m_Status = TableStatus.NormalTable;

		}
		
		public string TableVersion
		{
			get
			{
				return m_TableVersion;
			}

			set
			{
				m_TableVersion = value;
			}
		}

		public VScanTemplate Template
		{
			get
			{
				return m_Template;
			}

			set
			{
				m_Template = value;				
			}
		}

		public int Count
		{
			get
			{
				return m_Records.Count;
			}
		}


		public TableStatus Status
		{
			get
			{
				return m_Status;				
			}

			set
			{
				m_Status = value;
			}
		}

	    /// <summary>
	    /// Records whose IsValidRecord is false are dropped without notice, so Count may not grow.
	    /// </summary>
	    public void AddRecord(VScanRecord record)
		{
			if (record.IsValidRecord)
				m_Records.Add(record);
		}

		public void AddRecord(int recindex, VScanRecord record)
		{
			// Index is set before the validity check, so the caller's record is changed even when
			// it is not stored.
			record.Index = recindex;
			AddRecord(record);
		}

		public VScanRecord GetRecord(int index)
		{
			return (VScanRecord)m_Records[index];
		}

		/// <summary>
		/// Linear search on the record's own Index rather than its list position; the first match
		/// wins, and null comes back when there is none.
		/// </summary>
		public VScanRecord GetRecordUsingRecordIndex(int index)
		{
			foreach (VScanRecord record in m_Records)
			{
				if (record.Index == index)
					return record;
			}
			return null;
		}

		public void RemoveRecord(int index)
		{
			// An out-of-range position is ignored rather than throwing.
			if (index >= 0 && index < m_Records.Count)
				m_Records.RemoveAt(index);
		}

		public void RemoveAllRecords()
		{
			m_Records.Clear();
		}

		/// <summary>
		/// Sum of the column widths: a Text20 column plus a Time column gives 20 + 2 = 22 bytes.
		/// </summary>
		public int GetRecordLength()
		{
			int dataLength=0;
			
			for (int col=0; col<m_Template.Count; col++)
			{
                DBType type;
				type = DBTypes.GetDBType(m_Template.GetColumnType(col));
				dataLength += type.DataLength;
			}
			return dataLength;
		}

		public void AddRecordAsString(string[] recordstring)
		{
			// recordstring array must have the same length as the tables template
			System.Diagnostics.Debug.Assert(m_Template.Count == recordstring.Length);

			int dataIndex=0;
			byte[] data = new byte[GetRecordLength()];
            for (int col = 0; col < m_Template.Count; col++)
            {
                DBType type;
                type = DBTypes.GetDBType(m_Template.GetColumnType(col));
                // Each cell is parsed with FromString, re-encoded with ToRecordData, then copied
                // at the running offset.
                byte[] cellData = type.ToRecordData(type.FromString(recordstring[col]));
                for (int i = 0; i < cellData.Length; i++)
                {
                    data[i + dataIndex] = cellData[i];
                }
                dataIndex += cellData.Length;
            }
			
			VScanRecord record = new VScanRecord();
			record.RecordData = data;
			AddRecord(record);
		}

		public object GetField(int recordNr, int columnNr)
		{
			// Return object of the apropriate type
			VScanRecord rec = GetRecord(recordNr);
			// A column's offset is the sum of the widths before it: with Text20, Time and Record
			// Nr columns, column 2 starts at byte 22 and spans 2 bytes. A columnNr past the
			// template returns null.
			int baseIndex = 0;
			for (int col = 0; col < m_Template.Count; col++)
			{
				DBType type = DBTypes.GetDBType(m_Template.GetColumnType(col));
				if (col != columnNr)
				{
					baseIndex += type.DataLength;
				}
				else
				{
					byte[] data = new byte[type.DataLength];
					for (int j = baseIndex; j < baseIndex + type.DataLength; j++)
					{
						data[j - baseIndex] = rec.RecordData[j];
					}
					return type.FromRecordData(data);
				}
				
			}
			return null;
		}



		public string GetFieldAsString(int recordNr, int columnNr)
		{
			object obj = GetField(recordNr, columnNr);


			if (obj != null)
			{
				// A float zero is shown as "0,00"; every other value uses its default ToString.
				if (obj.GetType().Equals(typeof(float)) && obj.ToString().Equals("0"))
					return "0,00";

				return obj.ToString();
			}
			else
			{
				return null;
			}
		}


		public void AddModItem(int recordindex, byte itemnr)
		{
			// Looks the record up by its Index, not its position, and does nothing when none
			// matches.
			VScanRecord record = GetRecordUsingRecordIndex(recordindex);
			if (record != null)
			{
				record.AddModItem(itemnr);				
			}
		}



		#region "Data member"
		string m_TableVersion;
		VScanTemplate m_Template;
		ArrayList m_Records;
		TableStatus m_Status;
		#endregion
	}
}
