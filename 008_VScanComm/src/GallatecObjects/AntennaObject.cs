/*
 * Represents an antenna on the device whose only operation is switching HF on or off with a
 * one-byte property write; event messages sent to it are accepted and ignored.
 */
using VScanComm.Database;

namespace VScanComm.GallatecObjects
{
    public class AntennaObject : GallatecObject
    {
        #region constants
        private const byte PROP_HF_ON_OFF = 12;

        #endregion

        #region ctor
        public AntennaObject(byte address, P3eCommHandler commHandler)
            : base((int) GallatecObjectType.Antenna, address, commHandler)
        { }
        #endregion

        #region
        protected override void OnEventMessageReceived(byte[] msg)
        { }
        #endregion

        #region

        public bool HfOnOff
        {
            set 
            {
                byte val = 0;
                if (value)
                    val = 1;

                // The payload is one byte, 1 for true and 0 for false, sent as property 12.
                byte[] cmd = new byte[] { val };
                SetProperty(PROP_HF_ON_OFF, cmd);
            }
        }

        #endregion
    }
}
