// Stand-in for OpenNETCF.Desktop.Communication.RAPI, the desktop side of the link to a Windows CE /
// Pocket PC device (ActiveSync's RAPI), which is Windows-only. The "device" is a folder on this
// machine: the one named by the environment variable RAPI_DEVICE_ROOT. When it is unset or the folder
// does not exist, no device is present. A device path such as "\My Documents\x.sdf" maps to a file
// under that folder. Only the members the program calls are here.
using System;
using System.IO;

namespace OpenNETCF.Desktop.Communication
{
    public class RAPI
    {
        public const string DeviceRootVariable = "RAPI_DEVICE_ROOT";

        bool connected;

        static string Root { get { return Environment.GetEnvironmentVariable(DeviceRootVariable); } }

        public bool DevicePresent
        {
            get { return !string.IsNullOrEmpty(Root) && Directory.Exists(Root); }
        }

        public bool Connected { get { return connected && DevicePresent; } }

        public void Connect()
        {
            if (!DevicePresent) throw new RAPIException("No device is connected.");
            connected = true;
        }

        public void Disconnect() { connected = false; }

        public bool DeviceFileExists(string remoteFileName) { return File.Exists(DevicePath(remoteFileName)); }

        public void CopyFileFromDevice(string localFileName, string remoteFileName, bool overwrite)
        {
            File.Copy(DevicePath(remoteFileName), localFileName, overwrite);
        }

        public void CopyFileToDevice(string localFileName, string remoteFileName, bool overwrite)
        {
            string target = DevicePath(remoteFileName);
            Directory.CreateDirectory(Path.GetDirectoryName(target));
            File.Copy(localFileName, target, overwrite);
        }

        public void DeleteDeviceFile(string remoteFileName) { File.Delete(DevicePath(remoteFileName)); }

        // Device paths are Windows CE paths ("\Folder\File"); they are taken relative to the device folder.
        string DevicePath(string remoteFileName)
        {
            if (!Connected) throw new RAPIException("The device is not connected.");
            string relative = remoteFileName.Replace('\\', '/').TrimStart('/');
            return Path.Combine(Root, relative);
        }
    }

    public class RAPIException : Exception
    {
        public RAPIException(string message) : base(message) { }
    }
}
