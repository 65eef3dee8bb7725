using System;

namespace VScanComm.Types
{
	public class UserTypeNumericLong : DBType
	{
		public UserTypeNumericLong() : base()
		{
			m_Content = DBTypeContent.LONG;
			m_DataLength = 4;
			m_Index = DBTypes.UTYPE_NUMERIC_LONG;
			m_StdHeader = "Long number";
			m_Type = typeof(Int32);
			m_FileType = "nl";
			m_DisplayLength = 9;
		}
		public override object FromString(string val)
		{
			try
			{
				return Int32.Parse(val);
			}
			catch(Exception)
			{
				// A value that does not parse as Int32 is returned as the raw string instead of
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
			// Any length other than exactly 4 bytes returns null.
			if(data.Length == m_DataLength)
			{
				// Little-endian: {0x78, 0x56, 0x34, 0x12} gives 0x12345678; the shift by 24 sets
				// the sign bit when data[3] is 0x80 or more.
				Int32 retval = 0;
				retval += data[0];
				retval += (data[1]<<8);
				retval += (data[2]<<16);
				retval += (data[3]<<24);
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
				// An Int32 is split low byte first; any other type leaves the array all zero.
				Int32 value = (Int32)val;
				data[0] = (byte)(value & 0xFF);
				data[1] = (byte)((value & 0xFF00)>>8);		
				data[2] = (byte)((value & 0xFF0000)>>16);		
				data[3] = (byte)((value & 0xFF000000)>>24);		
			}
			return data;
		}// ToRecordData

	}
}
