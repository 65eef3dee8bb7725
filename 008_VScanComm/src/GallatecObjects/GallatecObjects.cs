/*
 * Wraps two device objects over GallatecObject's numbered properties. TagReaderObject reads and
 * writes the load state, sends load records and reads version strings; DiagnosisObject sends reset
 * and display-test values, runs a RAM test and raises OnMessageRejected for incoming messages
 * addressed to it. That event listens on the comm handler's DataReceived only while it has
 * subscribers.
 */
using System;
using System.Timers;

using VScanComm.Types;

using P3EDriver;

namespace VScanComm.GallatecObjects
{
    #region TagReaderObject

	public class TagReaderObject : GallatecObject
	{
		/// <summary>
		/// Property numbers passed to GetProperty and SetProperty.
		/// </summary>
		private const byte PROP_LOADSTATE									= 0;
		private const byte PROP_LOADRECORD									= 1;
		private const byte PROP_PROGRAM_NAME_AND_VERSION					= 2;
		private const byte PROP_BOOT_PROGRAM_NAME_AND_VERSION				= 3;
		private const byte PROP_PRODUCTION_INFO								= 4;
		private const byte PROP_ERROR                                       = 5;
		private const byte PROP_MAXIMUM_HF_POWER_LEVEL						= 6;
		private const byte PROP_MODE										= 7;
		private const byte PROP_ELECTRICAL_VALUES                           = 8;

		/// <summary>
		/// Load-state values; the LoadState getter gives 0xFF, which is none of these, when no
		/// valid reply arrives.
		/// </summary>
		public const byte LS_EMPTY											= 0;
		public const byte LS_BEINGLOADED									= 1;
		public const byte LS_NOTACTIVE										= 2;
		public const byte LS_ACTIVE											= 3;
		public const byte LS_ERASED											= 4;

		public TagReaderObject(byte address, P3eCommHandler commHandler)
			:base((ushort)ObjectType.TAGREADER, address, commHandler)
		{
		}

		public byte LoadState
		{
			get
			{					
				byte[] lsState = GetProperty(PROP_LOADSTATE);

				// A valid reply is exactly 3 bytes with the state in the last byte; null or any
				// other length yields 0xFF.
				if((lsState != null) && (lsState.Length == 3))
				{
					return lsState[2];
				}
				else
				{
					return 0xFF;
				}
			}
			set
			{
				byte[] state = new byte[1];
				state[0] = value;
				SetProperty(PROP_LOADSTATE, state);
			}
		}

		public byte[] LoadRecord
		{
			set
			{
				// The record is sent unchanged as the property payload.
				SetProperty(PROP_LOADRECORD, value);
			}
		}

		public String ProgNameAndVersion
		{
			get
			{
				byte[] appString = GetProperty(PROP_PROGRAM_NAME_AND_VERSION);
				// Only an 8-byte reply is used: its first two bytes are skipped and the remaining
				// six are read as ASCII; anything else gives the placeholder.
				if((appString != null) && (appString.Length == (8)))
				{
					byte[] arr = new byte[6];
					Array.Copy(appString, 2, arr, 0, 6);
						
					return System.Text.Encoding.ASCII.GetString(arr);
				}
				return "?.??";
			}
		}
		public String BootProgNameAndVersion
		{
			get
			{
				byte[] appString = GetProperty(PROP_BOOT_PROGRAM_NAME_AND_VERSION);
				if((appString != null) && (appString.Length == (8)))
				{
					byte[] arr = new byte[6];
					Array.Copy(appString, 2, arr, 0, 6);
					
					return System.Text.Encoding.ASCII.GetString(arr);
				}
				return "?.??";
			}
		}
		protected override void OnEventMessageReceived(byte[] msg)
		{
		}
	}//class
    #endregion

    #region DiagnosisObject

    public class DiagnosisObject : GallatecObject
    {
		private const byte PROP_RESET											= 0;
		private const byte PROP_EVENTOVERFLOW									= 1;
		public const byte PROP_MESSAGEREJECTED                                  = 2;
		private const byte PROP_RESETCAUSE   									= 3;
		private const byte PROP_WATCHDOGTEST                                    = 4;
		private const byte PROP_FLAGDEBUGMESSAGE                                = 5;
		private const byte PROP_RAMTEST                                         = 6;
		private const byte PROP_DISPAY_TEST                                     = 7;

		private event MessageRejectedHandler m_MessageRejected;

        /// <summary>
        /// The first subscription adds MessageReceived to DataReceived once, and removing the
        /// last subscriber unhooks it.
        /// </summary>
        public event MessageRejectedHandler OnMessageRejected
        {
			add
			{
				if((m_MessageRejected == null) && (value != null))
					m_commHandler.DataReceived += new P3EDriver.P3ESerialDriver.DataReceivedEventHandler(MessageReceived);
				m_MessageRejected += value;
			}
			remove
			{
				// Delegates compare by target and method, so an equal newly built delegate removes
				// an earlier one; once none are left the field is null and MessageReceived is
				// unhooked.
				m_MessageRejected -= value;
				if(m_MessageRejected == null)
					m_commHandler.DataReceived -= new P3EDriver.P3ESerialDriver.DataReceivedEventHandler(MessageReceived);
			}
        }

		public DiagnosisObject(byte address, P3eCommHandler commHandler)
			: base((ushort)ObjectType.DIAGNOSIS, address, commHandler)
		{
		}

		public byte Reset
		{
			set
			{
				byte[] state = new byte[1];
				state[0] = value;
				SetProperty(PROP_RESET, state);
			}
		}
		public bool RamTest()
		{
			byte[] data = GetProperty(PROP_RAMTEST);

			// True only for a 3-byte reply whose last byte is non-zero; null, other lengths or
			// zero give false.
			if((data != null) && (data.Length == 3) && (data[2] > 0))
			{
				return true;
			}
			return false;
		}
		public byte DisplayTest
		{
			set
			{
				byte[] state = new byte[1];
				state[0] = value;
				SetProperty(PROP_DISPAY_TEST, state);
			}
		}
		private void MessageReceived(byte[] msg)
		{
			if(msg[0] == m_ObjectAddress)
			{
                // The top two bits of the second byte are masked off before the property number is
                // compared, e.g. 0x82 & 0x3F = 2 matches PROP_MESSAGEREJECTED; bytes 2 and 3 then
                // go to the handler.
                if ((msg[1] & 0x3F) == PROP_MESSAGEREJECTED)
				{
					if(m_MessageRejected != null)
					{
						m_MessageRejected(msg[2], msg[3]);
					}
				}
			}
		}
		protected override void OnEventMessageReceived(byte[] msg)
		{
		}

	}//class
    #endregion
}
