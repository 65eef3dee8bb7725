/*
 * Drives a device keyboard object through the base property calls: KeyInput writes one byte to
 * property 0, and ReportKey reads or writes an on/off flag as property 1. Key numbers the key
 * codes from 0 for no key.
 */
namespace VScanComm.GallatecObjects
{
	public class KeyboardObject : GallatecObject
	{
		public enum Key
		{
			NO_KEY = 0,
			KEY_0,
			KEY_1,
			KEY_2,
			KEY_3,
			KEY_4,
			KEY_5,
			KEY_6,
			KEY_7,
			KEY_8,
			KEY_9,
			KEY_SCAN,
			KEY_OK,
			KEY_BACK,
			KEY_UP,
			KEY_DOWN,
			KEY_OK_LP,
			KEY_BACK_LP,
			KEY_UP_LP,
			KEY_START_TRANSFER,
			KEY_SCAN_DOUBLE_PRESS
		}



		public KeyboardObject(byte address, P3eCommHandler commHandler) :
			base(GallatecObject.OBJECTID_KEYBOARD, address, commHandler)
		{
		}
		
		public byte KeyInput
		{
			set
			{
				byte[] t=new byte[1];
				t[0]=value;
				// The byte is sent as given, with no check against the Key values.
				this.SetProperty(PROP_KEY_INPUT, t);
			}
		}

		public bool ReportKey
		{
			get
			{
				byte[] data = GetProperty(PROP_REPORT_KEY);
				// Only a 3-byte reply counts, and a nonzero byte 2 means true; anything else,
				// including no reply, reads as false.
				if (data != null && data.Length == 3)
				{
					if (data[2] > 0)
					{
						return true;
					}
				}
				return false;

			}
			set
			{
				byte val = 0;
				if (value)
				{
					val = 1;
				}
				byte[] data = new byte[1];
				data[0] = val;
				this.SetProperty(PROP_REPORT_KEY, data);
			}
		}

		protected override void OnEventMessageReceived(byte[] msg)
		{

		}


		private const byte PROP_KEY_INPUT = 0;
		private const byte PROP_REPORT_KEY = 1;
	}
}
