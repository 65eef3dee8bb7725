/*
 * Converts a tag number between text, a long and an 8-byte packed BCD record holding 16 decimal
 * digits, with the high digit in the upper nibble and the most significant byte first.
 * ToRecordData zero-pads the digits to 16 and packs them, and FromRecordData unpacks them to a
 * digit string and parses it.
 */
using System;
using System.Globalization;

namespace VScanComm.Types
{
    public class VScanTypeTagNumber : DBType
    {
        public VScanTypeTagNumber()
        {
            m_Content = DBTypeContent.BCD;
            m_DataLength = 8;
            m_Index = DBTypes.VTYPE_TAG_NUMBER;
            m_StdHeader = "Tag Nr";
            m_Type = typeof(long);
            m_FileType = "vsid";
        }

        /// <summary>
        /// Unlike FromRecordData, this keeps leading zeros, giving 0000000000000123 rather than
        /// 123; any length other than 8 gives null.
        /// </summary>
        public String TagConvertBcdToString(byte[] bcd)
        {
            if(bcd.Length == m_DataLength)
            {
                return BcdToString(bcd);
            }
            return null;
        }

        public override object FromString(string val)
        {
            try
            {
                long ret = long.Parse(val);
                return ret;
            }
            catch (Exception)
            {
                return val;
            }
        }

        public override string ToString(Object val)
        {
            if (val.GetType().Equals(m_Type))
            {
                return val.ToString();
            }
            else
                return "";
        }

        public override object FromRecordData(byte[] data)
        {
            // A nibble above 9 becomes a letter from A to F, which long.Parse rejects, so such a
            // record comes back as a string.
            if (data.Length == m_DataLength)
            {
                return FromString(BcdToString(data));
            }
            else
                return null;
        }

        public override byte[] ToRecordData(object val)
        {
            byte[] ret = new byte[m_DataLength];
            if (val.GetType().Equals(m_Type))
            {
                // For example, 123 becomes "0000000000000123" and then {0x00, …, 0x01, 0x23}. A
                // minus sign makes int.Parse throw inside StringToBcd, and more than 16 digits
                // produce a longer array.
                string convert = ((long)val).ToString();
                convert = convert.PadLeft(m_DataLength * 2, '0');
                ret = StringToBcd(convert);
            }
            return ret;
        }

        private string BcdToString(byte[] data)
        {
            // A fixed culture keeps the digit formatting the same on every machine.
            NumberFormatInfo nfi = new CultureInfo("en-US", false).NumberFormat;
            string ret = "";
            for (int i = 0; i < data.Length; i++)
            {
                int d = (data[i] & 0xF0) >> 4;
                ret += d.ToString("X", nfi);
                d = (data[i] & 0x0F);
                ret += d.ToString("X", nfi);
            }
            return ret;
        }

        private byte[] StringToBcd(string data)
        {
            // An odd digit count gets a leading zero so each byte takes a full pair: "123" becomes
            // "0123" and then {0x01, 0x23}.
            if (data.Length % 2 != 0)
                data = data.Insert(0,"0");
            
            byte[] ret = new byte[data.Length / 2];
            for (int i = 0; i < data.Length; i += 2)
            {
                byte r;
                r = (byte)(int.Parse(data[i].ToString()) << 4);
                r += (byte)int.Parse(data[i + 1].ToString());
                ret[i / 2] = r;
            }
            return ret;

        }
    }
}
