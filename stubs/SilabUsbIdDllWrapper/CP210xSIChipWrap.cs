// Stand-in for SilabUsbIdDllWrapper, the wrapper of the Silicon Labs CP210x USB chip DLL (a Windows
// DLL that cannot be loaded here). It finds no chip: getNumDevices reports 0 devices, and every call
// on a device answers "device not found", so the caller falls back to searching the serial ports.
using System;

namespace SilabUsbIdDllWrapper
{
    public static class CP210xSIChipWrap
    {
        private const int SI_SUCCESS = 0x00;
        private const int SI_DEVICE_NOT_FOUND = 0xFF;

        public static int getNumDevices(ref IntPtr numDevices)
        {
            numDevices = IntPtr.Zero;
            return SI_SUCCESS;
        }

        public static int open(int deviceNum, ref IntPtr handle)
        {
            handle = IntPtr.Zero;
            return SI_DEVICE_NOT_FOUND;
        }

        public static int close(IntPtr handle) { return SI_DEVICE_NOT_FOUND; }

        public static int getDeviceProductString(IntPtr handle, byte[] product, ref byte length, bool convertToAscii) { return SI_DEVICE_NOT_FOUND; }

        public static int getDeviceSerialNumber(IntPtr handle, byte[] serial, ref byte length, bool convertToAscii) { return SI_DEVICE_NOT_FOUND; }

        public static int getDeviceVid(IntPtr handle, ref ushort vid) { return SI_DEVICE_NOT_FOUND; }

        public static int getDevicePid(IntPtr handle, ref ushort pid) { return SI_DEVICE_NOT_FOUND; }
    }
}
