/*
 * Reads and writes identity properties of the device object through the GetProperty and
 * SetProperty calls inherited from GallatecObject. The getters skip the first two bytes of each
 * reply. Capabilities are decoded as 16-bit big-endian numbers, and text as one character per
 * byte. Incoming event messages are ignored.
 */
using VScanComm;

namespace VScanComm.GallatecObjects
{
    public class IdentityObject : GallatecObject
    {
        private const byte PROP_CAPABILITIES = 0;
        private const byte PROP_SERIAL_NUMBER = 1;
        private const byte PROP_PRODUCT_NUMBER = 2;
        private const byte PROP_HARDWARE_VERSION_NUMBER = 3;
        private const byte PROP_PRODUCTION_DATE = 4;
        private const byte PROP_VPACK_TYPE = 5;

        /// <summary>
        /// Always uses address 0x00 for this object.
        /// </summary>
        public IdentityObject(P3eCommHandler commHandler)
            : base(GallatecObject.OBJECTID_IDENTITY, 0x00, commHandler)
        {
        }

        protected override void OnEventMessageReceived(byte[] msg)
        {
        }

        #region Properties

        public int[] Capabilities
        {
            get
            {
                byte[] ba = GetProperty(PROP_CAPABILITIES);

                // At least 4 bytes are needed: the two leading bytes plus one 2-byte capability.
                if ((ba == null) || (ba.Length < 4)) return null;

                // The value count is half of what follows the two leading bytes. For example, a
                // length of 7 gives (7-2)>>1 = 2, and an odd trailing byte is ignored.
                int nrCaps = (ba.Length-2) >> 1;
                int[] caps = new int[nrCaps];

                for (int i = 2, j = 0; j < nrCaps; j++, i += 2)
                {
                    // The high byte comes first, so the bytes 0x01 and 0x02 give 258.
                    caps[j] = (ba[i] << 8) + ba[i + 1];
                }

                return caps;
            }
        }


        public string VPackType
        {
            get
            {
                byte[] ba = GetProperty(PROP_VPACK_TYPE);

                // A missing reply returns an empty string rather than null.
                if (ba == null)
                    return "";

                string val = "";

                for (int i = 2; i < ba.Length; i++)
                {
                    val += (char)ba[i];
                }

                return val;

            }
            set
            {
                // Each character is cast to a byte, which keeps only its low 8 bits. The array
                // holds only the character bytes, without the two leading bytes that the getter
                // skips.
                byte[] ba = new byte[value.Length];

                for (int i = 0; i < value.Length; i++)
                {
                    ba[i] = (byte)value[i];
                }

                SetProperty(PROP_VPACK_TYPE, ba);
            }
        }


        public string VPackProductNumber
        {
            get
            {
                byte[] ba = GetProperty(PROP_PRODUCT_NUMBER);

                if (ba == null)
                    return "";


                string val = "";
                for (int i = 2; i < ba.Length; i++)
                {
                    val += (char)ba[i];
                }

                return val;
            }
            set
            {
                // Encoded the same way as VPackType: one byte per character, low 8 bits only.
                byte[] ba = new byte[value.Length];

                for (int i = 0; i < value.Length; i++)
                {
                    ba[i] = (byte)value[i];
                }

                SetProperty(PROP_PRODUCT_NUMBER, ba);
            }
        }

        
        #endregion
    }
}
