/*
 * Presents the boot firmware object at one device address as three read-only text properties, each
 * fetched through the base class's GetProperty by its own property id. Event messages for this
 * object are ignored.
 */
using System;
using VScanComm;

namespace VScanComm.GallatecObjects
{
    public class BootFirmwareObject : GallatecObject
    {
        #region Defines

        // Properties
        private const byte PROP_KERNEL_NAME = 0x00;
        private const byte PROP_KERNEL_DATE = 0x01;
        private const byte PROP_KERNEL_VERSION = 0x02;

        #endregion

        /// <summary>
        /// Each getter drops the first two bytes of the property data and turns every remaining
        /// byte into one char; null data gives null.
        /// </summary>
        public string Name { get { byte[] prop = GetProperty(PROP_KERNEL_NAME); if (prop != null) { string ret = ""; for (int i = 2; i < prop.Length; i++) ret += (char)prop[i]; return ret; } return null; } }
        public string Date { get { byte[] prop = GetProperty(PROP_KERNEL_DATE); if (prop != null) { string ret = ""; for (int i = 2; i < prop.Length; i++) ret += (char)prop[i]; return ret; } return null; } }
        public string Version { get { byte[] prop = GetProperty(PROP_KERNEL_VERSION); if (prop != null) { string ret = ""; for (int i = 2; i < prop.Length; i++) ret += (char)prop[i]; return ret; } return null; } }


        #region Constructor
        
		public BootFirmwareObject(byte address, P3eCommHandler commHandler)
            : base(GallatecObject.OBJECTID_BOOT_FIRMWARE, address, commHandler)
        {
        }

        #endregion

		protected override void OnEventMessageReceived(byte[] msg)
		{
		}
    }
}
