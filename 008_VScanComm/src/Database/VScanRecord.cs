/*
 * Holds one record's raw bytes with its index, a byte of modification flags, action flags and the
 * numbers of the items that changed. The Is... properties each test one bit of ModFlags against
 * the MODFLAG constants.
 */
using System;
using System.Collections;

using VScanComm.Types;
using VScanComm.Exceptions;
using ICSharpCode.SharpZipLib.Zip;

namespace VScanComm.Database
{
	///<summary> Type declarations for usage in table </summary>
	public class VScanRecord
	{
		#region private fields
		private byte[]						m_Data;
		private int							m_Index;
		private byte						m_ModFlags;
		private Int16						m_Actionflags;
		private ArrayList					m_ModifiedItems;
		#endregion

		#region public methods
		public VScanRecord()
		{
			m_Data = new byte[0];
			m_Index = 0;
			m_ModifiedItems = new ArrayList(4);
		}
		#endregion
		#region public properties
		public byte[] RecordData
		{
			get { return m_Data; }
			set { m_Data = value; }
		}
		public int Length
		{
			get { return m_Data.Length; }
		}
		public int Index
		{
			get { return m_Index; }
			set { m_Index = value; }
		}
		/// <summary> sets the modified flags </summary>
		public byte ModFlags
		{
			get { return m_ModFlags;  }
			set { m_ModFlags = value; }
		}
		/// <summary> sets the new action flags </summary>
		public Int16 ActionFlags
		{
			get { return m_Actionflags;  }
			set { m_Actionflags = value; }
		}
		public bool IsValidRecord
		{
			get 
			{ 
				// Any non-zero byte makes the record valid; empty or all-zero data is not.
				foreach(byte b in m_Data)
				{
					if(b > 0) return true;
				}
				return false;
			}
		}

		public bool IsRecordCreated
		{
			get 
			{
				// Reads as created unless the set-from-PC bit is set, e.g. ModFlags 0x03 gives
				// false and 0x02 gives true.
				if((m_ModFlags & MODFLAG_SETFROMPC) > 0)
					return false;
				return true;
			}
		}

		public bool IsRecordModified
		{
			get
			{
				if((m_ModFlags & MODFLAG_MODIFIED) > 0)
					return true;
				return false;
			}
		}

		public bool IsRecordDeleted
		{
			get
			{
				if((m_ModFlags & MODFLAG_DELETED) > 0)
					return true;
				return false;
			}
		}
		#endregion

		#region private and protected methods
		/// <summary>
		/// Bit masks for ModFlags; a record can carry several at once, such as 0x06 for modified
		/// and deleted.
		/// </summary>
		private static byte MODFLAG_SETFROMPC	= 0x01;
		private static byte MODFLAG_MODIFIED	= 0x02;
		private static byte MODFLAG_DELETED		= 0x04;
		#endregion


		#region Item modifing
		/// <summary>
		/// add a specific modified items
		/// </summary>
		/// <param name="itemnr"></param>
		public void AddModItem(byte itemnr)
		{
			m_ModifiedItems.Add(itemnr);
		}

		public byte[] GetModItemsList()
		{
			// Only bytes enter the list, so the typed ToArray yields a byte[] in insertion order
			// with duplicates kept; an empty list gives an empty array.
			return (byte[])m_ModifiedItems.ToArray(typeof(Byte));
		}

		/// <summary>
		/// used to delete the modified items
		/// </summary>
		public void ClearModItems()
		{
			m_ModifiedItems.Clear();
		}
		#endregion
	}
}// VScanDataBase.cs
