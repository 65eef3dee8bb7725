/*
 * Describes the "2Hrs Act14" column, which is laid out like the Act1 type: a signed 16-bit value
 * in two record bytes, low byte first, converted to and from text, Int16 values and record bytes.
 */
using System;

namespace VScanComm.Types
{
  public class VScanType2HActivity14 : DBType
  {
    public VScanType2HActivity14() : base()
    {
		  m_Content       = DBTypeContent.SHORT;
		  m_DataLength    = 2;
		  m_Index         = (int)UserTypeTemplates.vstype2hActivity14;
		  m_StdHeader     = "2Hrs Act14";
	    m_Type          = typeof(Int16);
      m_FileType      = "vsact14";
    }

    public override object FromString (string val)
    {
      try
      {
        // If parsing fails, including on values outside the Int16 range, the input string is
        // returned instead of a number.
        return Int16.Parse(val);
      }
      catch (Exception)
      {
        return val;
      }
    }

    public override string ToString (object val)
    {
      // Only a boxed Int16 is formatted; anything else gives null.
      if (val.GetType().Equals(m_Type)){
        return val.ToString();
      }
      return null;
    }

    public override object FromRecordData (byte[] data)
    {
      if (data.Length == m_DataLength){
        Int16 retVal = 0;
        retVal += (Int16)data[0];
        // The cast wraps a high byte of 0x80 or more into a negative result, so {0x00, 0x80} gives
        // -32768. Any length other than two gives null.
        retVal += (Int16)(data[1] << 8);
        return retVal;
      }
      return null;
    }

    public override byte[] ToRecordData (object val)
    {
      byte[] retVal = new byte[m_DataLength];
      // For a negative value the mask still yields the upper byte, so -256 is written as {0x00,
      // 0xFF}. A non-Int16 value gives two zero bytes.
      if (val.GetType().Equals(m_Type)){
        Int16 tmpVal = (Int16)val;
        retVal[0] = (byte)(tmpVal & 0xFF);
        retVal[1] = (byte)((tmpVal & 0xFF00) >> 8);
      }
      return retVal;
    }
  }

}
