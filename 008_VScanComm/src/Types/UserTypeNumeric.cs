/*
 * Describes a user-defined numeric column that is stored as two record bytes, low byte first, and
 * held in memory as an Int32, and converts between text, values and record bytes.
 */
using System;

namespace VScanComm.Types
{
  public class UserTypeNumeric : DBType
  {
    public UserTypeNumeric() : base()
    {
		  m_Content       = DBTypeContent.SHORT;
		  m_DataLength    = 2;
		  m_Index         = (int)UserTypeTemplates.numerictype;
		  m_StdHeader     = "Number";
	    m_Type          = typeof(Int32);
      m_FileType      = "n";
      m_DisplayLength = 4;
    }

    public override object FromString (string val)
    {
      try
      {
        // Text that does not parse comes back unchanged as a string, so callers get either an
        // Int32 or the input string.
        return Int32.Parse(val);
      }
      catch (Exception)
      {
        return val;
      }
    }

    public override string ToString (object val)
    {
      // A non-Int32 value gives null, and a null value throws.
      if (val.GetType().Equals(m_Type)){
        return val.ToString();
      }
      return null;
    }

    public override object FromRecordData (byte[] data)
    {
      // Only exactly two bytes decode; for example, {0x34, 0x12} gives 4660. Results lie between 0
      // and 65535, so negative numbers never come back, and other lengths give null.
      if (data.Length == m_DataLength){
        Int32 retVal = 0;
        retVal += data[0];
        retVal += data[1] << 8;
        return retVal;
      }
      return null;
    }

    public override byte[] ToRecordData (object val)
    {
      byte[] retVal = new byte[m_DataLength];
      // Only the low 16 bits are kept: 70000 is written as {0x70, 0x11} and reads back as 4464. A
      // non-Int32 value gives two zero bytes.
      if (val.GetType().Equals(m_Type)){
        Int32 tmpVal = (Int32)val;
        retVal[0] = (byte)(tmpVal & 0xFF);
        retVal[1] = (byte)((tmpVal & 0xFF00) >> 8);
      }
      return retVal;
    }
  }
}
