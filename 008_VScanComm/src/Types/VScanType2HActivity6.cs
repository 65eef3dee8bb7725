using System;

namespace VScanComm.Types
{
	public class VScanType2HActivity6 : DBType
	{	
		public VScanType2HActivity6() : base()
		{
			m_Content = DBTypeContent.SHORT;
			m_DataLength = 2;
			m_Index = DBTypes.VTYPE_2H_ACT6;
			m_StdHeader = "2Hrs Act6";
			m_Type = typeof(Int16);
			m_FileType = "vsact6";
		}

		public override object FromString(string val)
		{
			try
			{
				return Int16.Parse(val);
			}
			catch(Exception)
			{
				// A value that does not parse as Int16 is returned as the raw string instead of
				// throwing.
				return val;	// Return the string, it is resolved in the column.
			}
		}
		public override string ToString(object val)
		{
			if(val.GetType().Equals(m_Type))
			{
				return val.ToString();
			}
			return null;
		}
		/// <summary>
		/// Creates an object from the data array.
		/// </summary>
		public override object FromRecordData(byte[] data)
		{
			if(data.Length == m_DataLength)
			{
				// Little-endian: bytes {0x34, 0x12} give 0x1234 (4660); a high byte of 0x80 or
				// more gives a negative value.
				Int16 retval = 0;
				retval += data[0];
				retval += (Int16)(data[1] << 8);
				return retval;
			}
			return null;
		}
		/// <summary>
		/// return raw data from the VScan type
		/// </summary>
		/// <param name="val"></param>
		/// <returns></returns>
		public override byte[] ToRecordData(Object val)
		{
			byte[] data = new byte[m_DataLength];
			if(val.GetType().Equals(m_Type))
			{
				// Any value that is not an Int16 leaves both bytes zero rather than failing.
				Int16 value = (Int16)val;
				data[0] = (byte)(value & 0xFF);
				data[1] = (byte)((value & 0xFF00)>>8);		
			}
			return data;
		}// ToRecordData
	}
}
