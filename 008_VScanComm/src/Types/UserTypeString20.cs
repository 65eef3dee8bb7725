/*
 * Text column type with a fixed 20-byte cell. Strings lose leading and trailing NUL and
 * double-quote characters and are cut to 20 characters, and record data holds one byte per
 * character, zero-padded.
 */
using System;

namespace VScanComm.Types
{
	public class UserTypeString20
		: DBType
	{
		public UserTypeString20()
		{
			this.m_Content = DBTypeContent.STRING;
			m_DataLength=20;
			m_Index = DBTypes.UTYPE_STRING20;
			m_StdHeader="Text20";
			m_Type = typeof(String);
			m_FileType = "s20";
		}



		public override object FromString(string val)
		{
			// For example, "\"abc\"" becomes abc before the length check.
			val = val.Trim(new char[] {'\0', '\"'});
			if (val.Length > 20)
			{
				val = val.Substring(0, 20);
			}
			return val;


		}


		public override string ToString(object val)
		{
			if (val.GetType().Equals(m_Type))
			{
				String retVal = (String)val;
				if (retVal.Length > 20)
					retVal = retVal.Substring(0, 20);
				return retVal;
			}
			// A value that is not a string yields an empty string.
			return "";
		}


		public override object FromRecordData(byte[] data)
		{
			if (data.Length == m_DataLength)
			{
				String retval = "";
				for (int j=0; j<data.Length; j++)
				{
					retval += (char)data[j];
				}
				return (retval.Trim(new char[] {'\0', '\"'}));	
			}
			return null;
		}

		public override byte[] ToRecordData(object val)
		{
			byte[] data = new byte[m_DataLength];
			if (val.GetType().Equals(m_Type))
			{
				String val1 = (String)val;
				for (int j=0; j<20 && j<val1.Length; j++)
				{
					// Each char is cast to byte, so only its low 8 bits are kept; unused bytes
					// stay zero.
					data[j]=(byte)val1[j];
				}
			}
			return data;
		}
	}
}
