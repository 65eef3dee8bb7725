using System;

using VScanComm;

namespace VScanComm.GallatecObjects
{
    /// <summary>
    /// Object representing the P3E Battery Manager Object
    /// </summary>
    public class BattManagerObject : GallatecObject
    {

        #region Properties

        /// <summary>
        /// Load state for the battery in the battery compartment
        /// </summary>
        public byte LoadState
        {
            get
            {
                // A valid reply is exactly 3 bytes, with the value in the last byte. Any other
                // reply gives 0xFF, so that value cannot be told apart from a real 0xFF state.
                byte[] ba = GetProperty(PROP_LOADSTATE);
                if ((ba != null) && (ba.Length == 3))
                {
                    return ba[2];
                }
                else return 0xFF;
            }
        }

        /// <summary>
        /// Writes a load record to the battery manager
        /// </summary>
        public byte[] LoadRecord
        {
            set { SetProperty(PROP_LOADRECORD, value);}
        }

        /// <summary>
        /// Version string for the battery manager object
        /// </summary>
        public string Version
        {
            get
            {
                // The two-byte reply header is skipped and each remaining byte becomes one
                // character. A missing reply gives null, unlike the other getters, which give 0.
                byte[] ba = GetProperty(PROP_VERSION);
                if (ba != null)
                {
                    string ver = "";
                    for (int i = 2; i < ba.Length; i++)
                    {
                        ver += (char)ba[i];
                    }
                    return ver;
                }
                else return null;
            }
        }

        /// <summary>
        /// Battery status
        /// </summary>
        public byte Status
        {
            get
            {
                // A missing reply or a wrong length gives 0, which looks the same as a real 0
                // reading. The same applies to Percentage, BatteryVoltage and AdapterVoltage.
                byte[] ba = GetProperty(PROP_STATUS);
                if ((ba != null) && (ba.Length == 3))
                {
                    return ba[2];
                }
                else return 0;
            }
        }

        /// <summary>
        /// The battery percentage
        /// </summary>
        public byte Percentage
        {
            get
            {
                byte[] ba = GetProperty(PROP_PERCENTAGE);
                if ((ba != null) && (ba.Length == 3))
                {
                    return ba[2];
                }
                else return 0;
            }
        }

        /// <summary>
        /// Battery voltage
        /// </summary>
        public byte BatteryVoltage
        {
            get
            {
                byte[] ba = GetProperty(PROP_BATTERY_VOLTAGE);
                if ((ba != null) && (ba.Length == 3))
                {
                    return ba[2];
                }
                else return 0;
            }
        }

        /// <summary>
        /// Adapter voltage
        /// </summary>
        public byte AdapterVoltage
        {
            get
            {
                byte[] ba = GetProperty(PROP_ADAPTER_VOLTAGE);
                if ((ba != null) && (ba.Length == 3))
                {
                    return ba[2];
                }
                else return 0;
            }
        }

        /// <summary>
        /// Mem bytes
        /// </summary>
        public byte[] Mem
        {
            get
            {
                byte[] ba = GetProperty(PROP_BATT_MEM);
                // Only replies of 3 to 6 bytes are accepted, which means 1 to 4 data bytes after
                // the two-byte header. Anything else gives null.
                if ((ba != null) && (ba.Length <= 6) && (ba.Length >= 3))
                {
                    int tbaLength = ba.Length - 2;
                    byte[] tba = new byte[tbaLength];
                    Array.Copy(ba, 2, tba, 0, tbaLength);
                    return tba;
                }
                else return null;
            }
            set { SetProperty(PROP_BATT_MEM, value);}
        }

        /// <summary>
        /// A battery object containing all information of the batteries
        /// </summary>
        public BatteryObjectType BatteryObject
        {
            get
            {
                byte[] ba = GetProperty(PROP_BATT_OBJECT);
                BatteryObjectType batObj = new BatteryObjectType();
                if (ba != null)
                {
                    // The two-byte header is stripped before parsing. A reply shorter than 2 bytes
                    // gives a negative length, and the array allocation throws.
                    int tbaLength = ba.Length - 2;
                    byte[] tba = new byte[tbaLength];
                    Array.Copy(ba, 2, tba, 0, tbaLength);
                    batObj.SetValues(tba);
                    return batObj;
                }
                else return null;
            }
        }

        #endregion

        #region Constructor

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="address">The object address</param>
        /// <param name="commHandler">The comm handler associated with this object</param>
        public BattManagerObject(Byte address, P3eCommHandler commHandler)
            : base(GallatecObject.OBJECTID_BATTERY_MANAGER, address, commHandler)
        {
        }

        #endregion

        #region Events Handling

        /// <summary>
        /// A dummy to be used only while the object don't have events.
        /// </summary>
        protected override void OnEventMessageReceived(byte[] msg)
        {
        }

        #endregion

        #region Private

        private const byte PROP_LOADSTATE = 0x00;
        private const byte PROP_LOADRECORD = 0x01;
        private const byte PROP_VERSION = 0x02;
        private const byte PROP_STATUS = 0x03;
        private const byte PROP_PERCENTAGE = 0x04;
        private const byte PROP_BATTERY_VOLTAGE = 0x05;
        private const byte PROP_ADAPTER_VOLTAGE = 0x06;
        private const byte PROP_BATT_MEM = 0x07;
        private const byte PROP_BATT_OBJECT = 0x08;
        #endregion
    }
}
