/*
 * Time column type whose 2-byte cell and text form are both handled by VScanTime; this type only
 * checks sizes and types around those calls.
 */
using System;

namespace VScanComm.Types
{
	public class UserTypeTime : DBType
	{
		public UserTypeTime()
		{
			this.m_Content = DBTypeContent.TIME;
			m_DataLength=2;
			m_Index = DBTypes.UTYPE_TIME;
			m_StdHeader="Time";
			m_Type = typeof(VScanTime);
            m_FileType = "t";
		}

		public override object FromString(string val)
		{
			try
			{
				VScanTime retval = new VScanTime();
				retval.SetFromString(val);
				return retval;
			}
				/* Illegal format values */
			catch (Exception)
			{
				// A parse failure returns the input text itself rather than a VScanTime, and
				// ToRecordData then sees a string and yields two zero bytes.
				return val;
			}
		}


		public override string ToString(object val)
		{
			if (val.GetType().Equals(m_Type))
			{
				VScanTime vsd = (VScanTime)val;

				return vsd.ToString();
			}
			else
				return null;
		}

		public override object FromRecordData(byte[] data)
		{
			if (data.Length == m_DataLength)
			{
				VScanTime vscantime = new VScanTime();
				vscantime.SetFromRecordData(data);
				return vscantime;
			}

			// A cell of any length other than 2 gives null.
			return null;
		}

		public override byte[] ToRecordData(object val)
		{
			byte[] retval = new byte[m_DataLength];
			if (val.GetType().Equals(m_Type))
			{
				VScanTime vsd = (VScanTime)val;
				retval = vsd.ToRecordData();
			}
			return retval;
		}

	}
}
