/*
 * Static helpers that turn byte arrays into hex or text, and strings back into bytes. Hex parsing
 * and formatting use en-US number formats, so the results do not depend on the current thread's
 * culture.
 */
using System;
using System.Security.Permissions;

using Microsoft.Win32;
using System.Text;
using System.Globalization;

namespace VScanComm
{
    public class Utils
    {
        /// <summary>
        /// Each byte becomes two uppercase hex digits and a space, so {0x0A, 0xFF} gives "0A FF "
        /// with a trailing space. An empty array gives "" and null gives null.
        /// </summary>
        public static String ByteArrayToHexString(byte[] array)
        {
            if (array == null)
            {
                return null;
            }
            NumberFormatInfo info = new CultureInfo("en-US", false).NumberFormat;
            String output = "";
            for (int i = 0; i < array.Length; i++)
            {
                String str = array[i].ToString("X", info);
                if (str.Length == 1)
                {
                    output = output + "0" + str + " ";
                }
                else
                {
                    output = output + str + " ";
                }
            }
            return output;
        }

        /// <summary>
        /// Treats the array as zero-terminated UTF-8: {0x41, 0x42, 0x00, 0x43} gives "AB". With no
        /// zero byte, the whole array is decoded.
        /// </summary>
        public static String ByteArrayToString(byte[] array)
        {
            Int32 index = Array.FindIndex<byte>(array, new Predicate<byte>(Utils.IsZeroByte));
            if (index >= 0)
            {
                return Encoding.UTF8.GetString(array, 0, index);
            }
            return Encoding.UTF8.GetString(array);
        }

        /// <summary>
        /// Predicate for Array.FindIndex in ByteArrayToString.
        /// </summary>
        private static bool IsZeroByte(byte b)
        {
            if (b == 0)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Reads two hex digits per byte, high nibble first: "0AFF" gives {0x0A, 0xFF}. An
        /// odd-length string makes line[i + 1] run past the end and throw IndexOutOfRangeException.
        /// A non-hex character makes int.Parse throw FormatException.
        /// </summary>
        public static byte[] ConvertToByteArray(String line)
        {
            NumberFormatInfo info = new CultureInfo("en-US", false).NumberFormat;
            byte[] arr = new byte[line.Length / 2];
            for (int i = 0; i < line.Length; i += 2)
            {
                arr[i / 2] = (byte)(int.Parse(line[i].ToString(), System.Globalization.NumberStyles.HexNumber, info) << 4);
                arr[i / 2] |= (byte)int.Parse(line[i + 1].ToString(), System.Globalization.NumberStyles.HexNumber, info);
            }
            return arr;
        }

        /// <summary>
        /// Encodes as UTF-8, so plain ASCII text gives one byte per character, while other
        /// characters take two or more bytes.
        /// </summary>
        public static byte[] ConvertStringToASCIIBytes(String line)
        {
            char[] arr = line.ToCharArray();
            byte[] ascii = Encoding.UTF8.GetBytes(arr);
            return ascii;
        }
    }
}
