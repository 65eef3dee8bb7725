/*
 * Per-batch record number column stored as a short in a 2-byte cell, low byte first. Unparsable
 * text comes back as the text itself, and a wrong type or cell length gives null or zero bytes.
 */
using System;

namespace VScanComm.Types
{
	public class VScanTypeRecordCounterPerBatch : DBType
	{

		public VScanTypeRecordCounterPerBatch()
		{
			this.m_Content = DBTypeContent.SHORT;
			m_DataLength=2;
			m_Index = DBTypes.VTYPE_REC_CR_PR_BATCH;
			m_StdHeader="Recnr Batch";
			m_Type = typeof(System.Int16);
			m_FileType = "vsrnb";
		}



		public override object FromString(string val)
		{
			short retval;
			try
			{
				retval = Int16.Parse(val);
			}
				/* Illegal format values */
			catch (Exception)
			{
				// Parse failures, such as "abc" or "40000", return the input unchanged instead of
				// throwing.
				return val;
			}

			return retval;
		}


		public override string ToString(object val)
		{
			if (val.GetType().Equals(m_Type))
				return ((Int16)val).ToString();
			else
				return null;
		}


		public override object FromRecordData(byte[] data)
		{
			if (data.Length == m_DataLength)
			{
				short val=0;
				val += (short)data[0];
				val += (short)(data[1]<<8);
				return val;	
			}
			return null;
		}


		public override byte[] ToRecordData(object val)
		{
			byte[] data = new byte[m_DataLength];

			if (val.GetType().Equals(m_Type))
			{
				short shortval = (short)val;
				data[0] = (byte)(shortval&0xff);
				// For -1, masking with 0xff00 and shifting right by 8 gives 0xFF, so -1 is stored
				// as {0xFF, 0xFF} and reads back as -1.
				data[1] = (byte)(((shortval&0xff00)>>8));
			}
			return data;
		}
	}
}
