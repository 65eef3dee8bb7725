/*
 * Reads and writes a device clock's time and date as properties 0 and 1 through the base
 * GetProperty and SetProperty. Values travel as BCD. The getters skip the first two bytes of the
 * reply, decode the rest, and return null when the reply is missing or has an unexpected length.
 */
namespace VScanComm.GallatecObjects
{
	public class ClockObject : GallatecObject
	{

		public ClockObject(byte address, P3eCommHandler commHandler) :
			base(GallatecObject.OBJECTID_CLOCK, address, commHandler)
		{
		}

		public VScanTime CurrentTime
		{
			get
			{
				byte[] data = GetProperty(PROP_TIME);
				if (data != null)
				{
					if (data.Length == 5)
					{
						VScanTime time = new VScanTime();
						// Only a 5-byte reply is accepted, and its last three bytes are the BCD
						// time.
						byte[] timeData = new byte[]{data[2], data[3], data[4]};
						time.SetAsBCD(timeData);
						return time;
					}
				}
				return null;
			}
			set
			{
				SetProperty(PROP_TIME, value.GetAsBCD());
			}
		}

		public VScanDate CurrentDate
		{
			get
			{
				byte[] data = GetProperty(PROP_DATE);
				if (data != null)
				{
					if (data.Length == 6)
					{
						VScanDate date = new VScanDate();
						// Only a 6-byte reply is accepted, and its last four bytes are the BCD
						// date.
						byte[] dateData = new byte[]{data[2], data[3], data[4], data[5]};
						date.SetAsBCD(dateData);
						return date;
					}
				}
				return null;
			}
			set
			{
				SetProperty(PROP_DATE, value.GetAsBCD());
			}
		}
		
		protected override void OnEventMessageReceived(byte[] msg)
		{
			
		}

		private const byte PROP_TIME = 0;
		private const byte PROP_DATE = 1;	
	}
}
