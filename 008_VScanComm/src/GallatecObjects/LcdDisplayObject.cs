using System;

namespace VScanComm.GallatecObjects
{
    /// <summary>
    /// Represents a LcdDisplay object on Gallatec
    /// </summary>
    public class LcdDisplayObject : GallatecObject
    {
        private const byte PROP_BACKLIGHTONOFF = 0;
        private const byte PROP_LEDONOFF = 1;
        private const byte PROP_SOUNDONOFF = 2;
        private const byte PROP_TEXTLINE = 3;

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="address">The Object address</param>
        /// <param name="commHandler"></param>
        public LcdDisplayObject(Byte address, P3eCommHandler commHandler) : base(GallatecObject.OBJECTID_LCDDISPLAY, address, commHandler) { }

        /// <summary>
        /// Turn the backlight on/off
        /// </summary>
        public bool BacklightOnOff
        {
            set
            {
                byte val = 0;
                if (value == true)
                    val = 0x01;
                // On and off are sent as a single byte, 1 or 0. This object only writes these
                // properties.
                SetProperty(PROP_BACKLIGHTONOFF, new byte[1] { val });
            }
        }

        /// <summary>
        /// Turn the led on/off
        /// </summary>
        public bool LedOnOff
        {
            set
            {
                byte val = 0;
                if (value == true)
                    val = 0x01;
                SetProperty(PROP_LEDONOFF, new byte[1] { val });
            }
        }

        /// <summary>
        /// Turn the buzzer on/off
        /// </summary>
        public bool SoundOnOff
        {
            set
            {
                byte val = 0;
                if (value == true)
                    val = 0x01;
                SetProperty(PROP_SOUNDONOFF, new byte[1] { val });
            }
        }

        /// <summary>
        /// Set a Text in a line
        /// </summary>
        /// <param name="linenr"></param>
        /// <param name="Text"></param>
        public void SetTextLine(int linenr, string Text)
        {
            // The line number goes in the first byte and the text bytes follow. The cast to byte
            // keeps only the low 8 bits of linenr.
            byte[] data = Utils.ConvertStringToASCIIBytes(Text);
            byte[] data2 = new byte[data.Length + 1];
            data2[0] = (byte)linenr;
            Array.Copy(data, 0, data2, 1, data.Length);
            SetProperty(PROP_TEXTLINE, data2);
        }

        /// <summary>
        /// Get the Text in a line
        /// </summary>
        /// <param name="linenr"></param>
        /// <returns>The text in the line</returns>
        public string GetTextLine(int linenr)
        {
            // The line number is passed as the single request argument. The first three reply
            // bytes are skipped as header, so a reply of 3 bytes or fewer gives an empty string. A
            // null reply throws here.
            byte[] val = GetProperty(PROP_TEXTLINE, new byte[1] { (byte)linenr });
            if (val.Length > 3)
            {
                byte[] textbytes = new byte[val.Length - 3];
                Array.Copy(val, 3, textbytes, 0, val.Length - 3);
                return Utils.ByteArrayToString(textbytes);
            }
            return "";
        }

        protected override void OnEventMessageReceived(byte[] msg)
        {
        }
    }
}
