using System;

namespace VScanComm.GallatecObjects
{
    /// <summary>
    /// object representing all items that can be set up on the vscan
    /// </summary>
    public class SettingsObject:GallatecObject
    {
        /// <summary>
        /// Cast from the raw answer byte, so values other than 0 to 2 come through as unnamed enum
        /// values.
        /// </summary>
        public enum CommunicationType
        {
            CT_NO_COMM = 0,
            CT_USB = 1,
            CT_BLUETOOTH = 2
        }
        public const byte PROP_LANGUAGE = 0x00;
        public const byte PROP_AUTOCREATE = 0x01;
        public const byte PROP_SOUNDON = 0x02;
        public const byte PROP_COMMTYPE = 0x03;
        public const byte PROP_STARTATLASTSCREEN = 0x04;
        public const byte PROP_SCANONTIME = 0x05;
        public const byte PROP_BLUETOOTH = 0x06;
        public const byte PROP_CONTRASTVALUE = 0x07;
        public const byte PROP_DATEFORMAT = 0x08;
        public const byte PROP_FACTORYDEFAULTS = 0x09;
        public const byte PROP_BLUETOOTHNAME = 0x0a;
        public const byte PROP_PROTOCOL = 0x0b;
        public const byte PROP_CONFIRMATION = 0x0c;
        public const byte PROP_ONLINE_SYNC = 0x0d;

        public SettingsObject(byte address, P3eCommHandler commHandler)
            : base(GallatecObject.OBJECTID_SETTINGS, address, commHandler)
        {
        }

        /// <summary>
        /// the vscans language property
        /// a list of languages is found in the documentation
        /// value 255 == invalid (error)
        /// </summary>
        public byte Language
        {
            get
            {
                byte[] buf = GetProperty(PROP_LANGUAGE);
                // A one-byte property answer is three bytes: address, property, value.
                if ((buf != null) && (buf.Length == 3))
                {
                    return buf[2];
                }

                // 255 is returned on any failure, including a busy object or a timeout.
                return 255;
            }
            set
            {
                byte propertyNumber = PROP_LANGUAGE;
                byte[] v = new byte[1];
                v[0] = value;

                // The result of SetProperty is dropped; failure shows only through IsErrorSet.
                SetProperty(propertyNumber, v);
            }
        }

        /// <summary>
        /// if autocreate is true, an object will automatically be created
        /// after scanning a barcode which has a matching regular expression
        /// in one of the imported object definitions
        /// note: value not reliable if some exception has occured!
        /// </summary>
        public bool AutoCreate
        {
            get
            {
                byte[] buf = GetProperty(PROP_AUTOCREATE);
                if ((buf != null) && (buf.Length == 3))
                {
                    // Any nonzero value byte reads as true.
                    if (buf[2] > 0x00)
                    {
                        return true;
                    }
                }
                    return false;
            }
            set
            {
                byte val = 0x00;
                if (value)
                {
                    val = 0x01;
                }
                byte propertyNumber = PROP_AUTOCREATE;
                byte[] v = new byte[1];
                v[0] = val;
                SetProperty(propertyNumber, v);
            }
        }

        /// <summary>
        /// if SoundOn is true, all kind of information is acoustically
        /// transmitted to the user by make use of the vscans beeper
        /// note: value not reliable if some exception has occured!
        /// </summary>
        public bool SoundOn
        {
            get
            {
                byte[] buf = GetProperty(PROP_SOUNDON);
                if ((buf != null) && (buf.Length == 3))
                {
                    if (buf[2] > 0x00)
                    {
                        return true;
                    }
                }
                return false;
            }

            set
            {
                byte val = 0x00;
                if (value)
                {
                    val = 0x01;
                }
                byte propertyNumber = PROP_SOUNDON;
                byte[] v = new byte[1];
                v[0] = val;
                SetProperty(propertyNumber, v);
            }
        }

        /// <summary>
        /// if Bluetooth is true, the internal bluetooth is running/visible
        /// note: value not reliable if some exception has occured!
        /// </summary>
        public bool Bluetooth
        {
            get
            {
                byte[] buf = GetProperty(PROP_BLUETOOTH);
                if ((buf != null) && (buf.Length == 3))
                {
                    if (buf[2] > 0x00)
                    {
                        return true;
                    }
                    return false;
                }
                return false;
            }
            set
            {
                if (value)
                {
                    byte propertyNumber = PROP_BLUETOOTH;
                    byte[] v = new byte[1];
                    v[0] = 0x01;
                    SetProperty(propertyNumber, v);
                }
                else
                {
                    byte propertyNumber = PROP_BLUETOOTH;
                    byte[] v = new byte[1];
                    // A new byte array is zeroed, so this sends the value 0 for off.
                    SetProperty(propertyNumber, v);
                }
            }
        }

        /// <summary>
        /// the currently used communication type
        /// CT_NO_COMM on error
        /// </summary>
        public CommunicationType CommType
        {
            get
            {
                byte[] buf = GetProperty(PROP_COMMTYPE);
                if ((buf != null) && (buf.Length == 3))
                {
                    return (CommunicationType)buf[2];
                }
                return CommunicationType.CT_NO_COMM;
            }
        }


        /// <summary>
        /// if StartAtLastScreen is true, the last displayed state will restored
        /// after exiting the scanning mode
        /// </summary>
        public bool StartAtLastScreen
        {
            get
            {
                byte[] buf = GetProperty(PROP_STARTATLASTSCREEN);
                if ((buf != null) && (buf.Length == 3))
                {
                    if (buf[2] > 0x00)
                    {
                        return true;
                    }
                }
                    return false;
            }

            set
            {
                byte val = 0x00;
                if (value)
                {
                    val = 0x01;
                }
                byte propertyNumber = PROP_STARTATLASTSCREEN;
                byte[] v = new byte[1];
                v[0] = val;
                SetProperty(propertyNumber, v);
            }
        }


        /// <summary>
        /// the timeout of scanning mode
        /// set to 0 to disable auto shutdown
        /// returns 0 on error
        /// </summary>
        public short ScanOnTime
        {
            get
            {
                byte propertyNumber = PROP_SCANONTIME;
                byte[] buf = GetProperty(propertyNumber);
                // A two-byte value, big-endian: high byte first.
                if ((buf != null) && (buf.Length == 4))
                {
                    // Example: answer bytes 0x01 0x2C give 256 + 44 = 300.
                    short tmp = (short)(buf[2] << 8);
                    tmp += buf[3];
                    return tmp;
                }

                return 0;
            }
            set
            {
                byte[] buf = new byte[2];

                // Sent high byte first, matching the getter; 300 goes out as 0x01 0x2C.
                buf[0] = (byte)((value & 0xff00) >> 8);
                buf[1] = (byte)(value & 0x00ff);

                SetProperty(PROP_SCANONTIME, buf);
            }

        }


        /// <summary>
        /// constrast value of the vscans disply, i.e. how 'white' is the 'white'?
        /// value 255 == invalid (error)
        /// </summary>
        public byte ContrastValue
        {
            set
            {
                byte propertyNumber = PROP_CONTRASTVALUE;
                byte[] v = new byte[1];
                v[0] = value;

                SetProperty(propertyNumber, v);
            }
            get
            {
                byte propertyNr = PROP_CONTRASTVALUE;
                byte[] buf = GetProperty(propertyNr);
                if ((buf != null) && (buf.Length == 3))
                {
                    return buf[2];
                }

                return 255;
            }

        }


        /// <summary>
        /// which format to use when representing a date
        /// e.g. 'dd.mm.yyy' instead of 'mm/dd/yyyy'
        /// a list of dateformats is found in the documentatation
        /// value 255 == invalid (error)
        /// </summary>
        public byte DateFormat
        {
            set
            {
                byte propertyNumber = PROP_DATEFORMAT;

                byte[] v = new byte[1];
                v[0] = value;

                SetProperty(propertyNumber, v);
            }
            get
            {
                byte propertyNr = PROP_DATEFORMAT;
                byte[] buf = GetProperty(propertyNr);
                if ((buf != null) && (buf.Length == 3))
                {
                    return buf[2];
                }

                return 255;
            }

        }


        /// <summary>
        /// meaningless with value false
        /// if set to true, the internal settings will reset to factory defaults
        /// note: will cause reboot of the vscan
        /// </summary>
        public bool FactoryDefaults
        {
            set
            {
                if (value == true)
                {
                    byte propertyNumber = PROP_FACTORYDEFAULTS;

                    // The reset is a set with no value bytes, only the header.
                    byte[] v = new byte[0];

                    SetProperty(propertyNumber, v);
                }
            }
        }


        /// <summary>
        /// set and get the internal bluetooth device name
        /// note: in order for a change to take effect, you will have to toggle the
        /// bluetooth state after changing this property!
        /// </summary>
        public String BluetoothName
        {
            set
            {
                byte propertyNumber = PROP_BLUETOOTHNAME;
                // Each char is cut to its low byte, so only characters up to U+00FF survive.
                byte[] buf = new byte[value.Length];

                for (int i = 0; i < value.Length; i++)
                {
                    buf[i] = (byte)value[i];
                }

                SetProperty(propertyNumber, buf);
            }
            get
            {
                byte propertyNr = PROP_BLUETOOTHNAME;
                byte[] buf = GetProperty(propertyNr);
                if ((buf != null) && (buf.Length > 2))
                {
                    // ignore first 2 bytes
                    String retVal = "";
                    // Bytes are widened to chars one by one, mirroring the setter's truncation.
                    for (int i = 2; i < buf.Length; i++)
                    {
                        retVal += (char)buf[i];
                    }
                    return retVal;
                }

                return "";
            }
        }


        /// <summary>
        /// set the protocol in use for communication via rs232
        /// returns 0 on error
        /// </summary>
        public byte Protocol
        {
            set
            {
                byte propertyNumber = PROP_PROTOCOL;
                byte[] v = new byte[1];
                v[0] = value;

                SetProperty(propertyNumber, v);
            }
            get
            {
                byte propertyNr = PROP_PROTOCOL;
                byte[] buf = GetProperty(propertyNr);
                if ((buf != null) && (buf.Length == 3))
                {
                    return buf[2];
                }

                // 0 doubles as the error value, so it cannot be told from a device value of 0.
                return 0x00;
            }
        }


        /// <summary>
        /// define how data will be confirmed by the vscan to unload the databuffer
        /// a list of confirmation modes is found in the documentation
        /// returns 0 on error
        /// </summary>
        public byte Confirmation
        {
            set
            {
                byte propertyNumber = PROP_CONFIRMATION;
                byte[] v = new byte[1];
                v[0] = value;

                SetProperty(propertyNumber, v);
            }
            get
            {
                byte propertyNr = PROP_CONFIRMATION;
                byte[] buf = GetProperty(propertyNr);
                if ((buf != null) && (buf.Length == 3))
                {
                    return buf[2];
                }

                return 0x00;
            }
        }


        /// <summary>
        /// define in which synchronization mode - 'to sync or not to sync', that is the question
        /// the vscan operates when a synchronization field is scanned
        /// a list of synchronization modes is found in the documentation
        /// returns 0 on error
        /// </summary>
        public byte OnlineSync
        {
            set
            {
                byte propertyNumber = PROP_ONLINE_SYNC;
                byte[] v = new byte[1];
                v[0] = value;

                SetProperty(propertyNumber, v);
            }
            get
            {
                byte propertyNr = PROP_ONLINE_SYNC;
                byte[] buf = GetProperty(propertyNr);
                if ((buf != null) && (buf.Length == 3))
                {
                    return buf[2];
                }

                return 0x00;
            }
        }

        /// <summary>
        /// called when an event message is received
        /// </summary>
        /// <param name="msg">event msg</param>
        protected override void OnEventMessageReceived(byte[] msg)
        {
            // Settings produce no event messages of interest, so unmatched messages are dropped.
            return;
        }
    }
}
