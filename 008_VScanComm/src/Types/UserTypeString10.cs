/*
 * Converts a text field of up to 10 characters between strings and a fixed 10-byte record slot
 * holding one byte per character.
 */
using System;
	
namespace VScanComm.Types
{
	public class UserTypeString10 : DBType
	{
		public UserTypeString10() : base()
		{
			m_Content = DBTypeContent.STRING;
			m_DataLength = 10;
			m_Index = DBTypes.UTYPE_STRING10;
			m_StdHeader = "Text10";
			m_Type = typeof(String);
			m_FileType = "s10";
		}
		public override object FromString(string val)
		{
			// Trims NUL and double-quote characters at the ends only, so a quoted ab becomes ab
			// while inner quotes stay, before cutting to 10 characters.
			val = val.Trim( new char[] { '\0', '"' });
			if(val.Length > 10)
				val = val.Substring(0, 10);
			return val;
		}
		public override string ToString(object val)
		{
			if(val.GetType().Equals(m_Type))
			{
				string temp = ((string)val);
				if(temp.Length > 10)
					temp = temp.Substring(0, 10);
				return (temp);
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
				string retval = "";
				for(int i=0; i<data.Length; i++)
				{
					retval = retval+(char)data[i];
				}
				// Each byte becomes the char with the same code, and trimming drops the NUL
				// padding that ToRecordData leaves.
				return retval.Trim( new char[] { '\0', '"' });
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
				string temp = (string)val;
				// Shorter strings leave the rest zero, e.g. ABC gives 41 42 43 and seven zero
				// bytes; the byte cast keeps the low 8 bits of each char.
				for(int i=0; i<10 && i<temp.Length; i++)
				{
					data[i] = ((byte)temp[i]);
				}
			}
			return data;
		}// ToRecordData
	}
}
