/*
 * Describes one action as a space-padded name plus a VScanColumnDefinition that owns its column
 * properties and columns, and most methods forward straight to that definition.
 * GetActionAsByteArray lays the name, a property count and the property numbers out in one byte
 * array.
 */
using System;

namespace VScanComm.Database
{
	public class VScanAction
	{
		public const int MAX_LENGTH_OF_ACTION_NAME = 10;
		public const string ACTION_PROPERTY_INDICATOR = "a";
		public const string ACTIONNAME = "aname";

		public const int MAX_NAME_OF_ACTION = 10;
		/// <summary>
		/// Instance field seeded from MAX_NAME_OF_ACTION; both the Name padding and the byte layout
		/// in GetActionAsByteArray read it, so the two stay in step.
		/// </summary>
		public int MAX_ACTION_NAME_LENGTH = MAX_NAME_OF_ACTION;

		#region private fields
		private VScanColumnDefinition m_ActionInfo;
		private string m_Name;
		#endregion

		#region public methods
		public VScanAction(string name)
		{
			this.Name = name;
			m_ActionInfo = new VScanColumnDefinition();
		}
		#endregion

		#region public properties
		public string Name
		{
			get 
			{
				return m_Name;
			}
			set
			{
				// Pads only: a name longer than the limit is kept whole here and cut to its first
				// MAX_ACTION_NAME_LENGTH bytes when serialized.
				this.m_Name = value.PadRight(MAX_ACTION_NAME_LENGTH, ' ');
			}
		}
		public VScanColumnProperties ColumnPropertyInfo
		{
			get { return m_ActionInfo.ColumnPropertyInfo; }
			set { m_ActionInfo.ColumnPropertyInfo = value; }
		}
		#endregion

		#region format into strings
		/// <summary>
		/// Returns the action as a bytearray
		/// </summary>
		/// <returns></returns>
		public byte[] GetActionAsByteArray()
		{
			// add 1 to the column size because the columns size is reserved also for one extra byte to indicate the number of columns properties.
			byte numberofactionproperties = (byte)(m_ActionInfo.GetNumberOfProperties());
			byte[] actionarray = Utils.ConvertStringToASCIIBytes(this.Name);
			// Layout is the name bytes, one count byte, then one byte per property number. For a
			// 10-character limit and 3 properties the array is 14 bytes: 0-9 the name, 10 holds 3,
			// 11-13 the property numbers.
			byte[] PCactionNameandColumnprops = new byte[this.MAX_ACTION_NAME_LENGTH + 1 + numberofactionproperties];
			int index = this.MAX_ACTION_NAME_LENGTH+1;

			Array.Copy(actionarray, 0, PCactionNameandColumnprops, 0, MAX_ACTION_NAME_LENGTH);
			PCactionNameandColumnprops[MAX_ACTION_NAME_LENGTH] = numberofactionproperties;

			for(int i=0; i<numberofactionproperties; i++)
			{
				PCactionNameandColumnprops[index++] = (byte)m_ActionInfo.GetColumnPropertyNumber(i);
			}
			return PCactionNameandColumnprops;
		}
		public int GetActionPropertySize(VScanColumnProperties.Number propertynr)
		{
			// Property numbers at or beyond CP_NR_OF_PROPERTIES fall outside the Size table and
			// give 0.
			if(propertynr >= VScanColumnProperties.Number.CP_NR_OF_PROPERTIES)
				return 0;
			return VScanColumnProperties.Size[(int)propertynr];
		}

		#endregion

		#region use delegations to the VScanColumnDefinition
		public int GetActionSize()
		{
			// The size comes from the column properties, not from the name length.
			return m_ActionInfo.ColumnPropertyInfo.ColumnSize;
		}
		public void AddColumnProperty(VScanColumnProperties.Number propnr)
		{
			m_ActionInfo.AddColumnProperty(propnr);
		}

		public void SetColumnPropertyValue(VScanColumnProperties.Number propnr, int colindex, string value)
		{
			m_ActionInfo.SetColumnPropertyValue(propnr, colindex, value);
		}
		public object GetColumnPropertyValue(VScanColumnProperties.Number propnr, int colindex, bool VScanFormat)
		{
			return m_ActionInfo.GetColumnPropertyValue(propnr, colindex, VScanFormat);
		}
		public void AddColumn()
		{
			m_ActionInfo.AddColumn();
		}

		public void AddColumn(byte[] coldata)
		{
			m_ActionInfo.AddColumn(coldata);
		}
		public byte[] GetColumnAsByteArray(int colindex)
		{
			return m_ActionInfo.GetColumnAsByteArray(colindex);
		}// GetColumn
		public void RemoveColumn(int colindex)
		{
			m_ActionInfo.RemoveColumn(colindex);
		}
		public void ChangeColumns(int col1, int col2)
		{
			m_ActionInfo.Change(col1, col2);
		}
		#endregion
	}
}
