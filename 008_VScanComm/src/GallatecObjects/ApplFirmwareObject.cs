/*
 * Exposes the application-firmware object at one device address as typed properties, each mapped
 * to a property number that is read or written through the base class's GetProperty and
 * SetProperty. Text properties take the reply from its third byte onward, one byte per character.
 * Single-byte properties check the reply length and fall back to 0xFF. LoadRecord sends one record
 * per assignment, while LoadState and LoadResult read back status bytes. Event messages sent to
 * this object are ignored.
 */
using System;

namespace VScanComm.GallatecObjects
{
public class ApplFirmwareObject : GallatecObject
{
  /// <summary>
  /// Property numbers sent with each request. No member here uses 7.
  /// </summary>
  private const byte PROP_LOADSTATE		        =  0;
  private const byte PROP_LOADRECORD	        =  1;
  private const byte PROP_APPNAME		          =  2;
  private const byte PROP_APPDATE	            =  3;
  private const byte PROP_APPVERSION	        =  4;
  private const byte PROP_LOADRESULT	        =  5;
  private const byte PROP_UPROC_LIST	        =  6;
  private const byte PROP_NOTUSED             =  7;
  private const byte PROP_PACKAGE_VERSION	    =  8;

	/// <summary>
	/// PackageVersion returns this when the device gives no reply, where the other text properties
	/// return null.
	/// </summary>
	public const string NO_APPLICATION		      = "?.??";
	/* Load State */
	public const byte LS_EMPTY		   =0;	//No application.
	public const byte LS_BEINGLOADED=1;	//Data being loaded
	public const byte LS_NOTACTIVE  =2;	//new application downloaded. Not activated.
	public const byte LS_ACTIVE		  =3;	//application running.

  
  
  /// <summary>
  /// Passes the APPL_FIRMW object type and the address to the base class.
  /// </summary>
  public ApplFirmwareObject( byte address, P3eCommHandler  commHandler  ) : base( (byte)GallatecObjects.APPL_FIRMW, address, commHandler )
  {}

  /// <summary>
  /// The getter tries up to 3 times to get a three-byte reply; byte 2 holds the state. With no
  /// such reply it gives 0xFF, which matches no LS_ value, as TagReaderObject's does.
  /// </summary>
  public byte   LoadState
  {
    get
    {
      byte[] buf;
      int tries = 3;
      do
      {
        buf = GetProperty(PROP_LOADSTATE);
      }while ((buf == null || buf.Length!=3) && --tries > 0);
      return (buf == null || buf.Length!=3) ? (byte)0xFF : buf[2];
    }
    set
    {
      byte[] buf = new byte[1];
      buf[0]=value;
      // do not retry 3 times on failure !!!
      SetProperty(PROP_LOADSTATE,buf);
    }
  }

  /// <summary>
  /// Write-only; each assignment sends the given bytes as one record.
  /// </summary>
  public byte[] LoadRecord
  {
    set
    {
       SetProperty(PROP_LOADRECORD,value);
    }
  }

  /// <summary>
  /// Reads a record back, sending the given address bytes with the request.
  /// </summary>
  public byte[] GetLoadRecord (byte[] address)
	{
		return GetProperty(PROP_LOADRECORD, address);
	}

  public string Name
  {
    get
    {
      string result;
      // The reply holds command, version, then data, so the characters start at index 2. For
      // example, {cmd, ver, 0x31, 0x2E, 0x30} gives "1.0". No reply gives null.
      byte[] buf = GetProperty(PROP_APPNAME);
      if (buf != null)
      {
        result="";
        for (int index=2;index<buf.Length;index++)
        {
          result=result+(char)buf[index];
        }
        return result;
      }
      return null;
    }
  }
  public string Date
  {
    get
    {
      string result;
      byte[] buf = GetProperty(PROP_APPDATE);
      if (buf != null)
      {
        result="";
        for (int index=2;index<buf.Length;index++)
        {
          result=result+(char)buf[index];
        }
        return result;
      }
      return null;
    }
  }
  public string Version
  {
    get
    {
      string result;
      byte[] buf = GetProperty(PROP_APPVERSION);
      if (buf != null)
      {
        result="";
        for (int index=2;index<buf.Length;index++)
        {
          result=result+(char)buf[index];
        }
        return result;
      }
      return null;
    }
  }

	public byte LoadResult
	{
		get
		{
			byte[] buf = GetProperty(PROP_LOADRESULT);
			if (buf != null)
			{//command, version, data...
				// Only an exact four-byte reply counts, with byte 2 as the result. Any other
				// length, or no reply, gives 0xFF.
				if (buf.Length == 4)	return buf[2];
			}
			return 0xFF;
		}
	}

	public string PackageVersion
	{
		get
		{
			string result;
			byte[] buf = GetProperty(PROP_PACKAGE_VERSION);
			if (buf != null)
			{
				result="";
				for (int index=2;index<buf.Length;index++)
					result=result+(char)buf[index];
				return result;
			}
			// Unlike Name, Date and Version, a missing reply gives "?.??" instead of null.
			return NO_APPLICATION;
		}
		set
		{
			// Only four-character strings such as "1.02" are sent. Any other length is ignored
			// without error, and a null value throws.
			if (value.Length == 4)
			{
				byte[] buf = Utils.ConvertStringToASCIIBytes(value);
				SetProperty(PROP_PACKAGE_VERSION, buf);
			}
		}
	}

  protected override void OnEventMessageReceived(byte[] msg)
  {}
}
}
