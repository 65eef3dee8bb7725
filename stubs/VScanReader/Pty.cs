// The pseudo-terminal of the stand-in devices (stubs/VScanReader, and stubs/SerialReader, which links this file): the
// master end is the device's, the slave end is linked at the path the program using the device is told.
using System;
using System.IO;
using System.Runtime.InteropServices;

namespace VScanReader
{
    /// <summary>A pseudo-terminal pair: the master end is ours, the slave end is linked at the given path.</summary>
    internal sealed class Pty : IDisposable
    {
        private readonly string m_link;
        private readonly int m_slave;
        public int Master { get; }

        public Pty(string link)
        {
            Master = posix_openpt(O_RDWR | O_NOCTTY);
            if (Master < 0 || grantpt(Master) != 0 || unlockpt(Master) != 0)
                throw new IOException("no pseudo-terminal (errno " + Marshal.GetLastWin32Error() + ")");
            string slaveName = Marshal.PtrToStringAnsi(ptsname(Master));
            // Holding the slave open keeps the master readable while the library has the port closed.
            m_slave = open(slaveName, O_RDWR | O_NOCTTY);
            var stty = System.Diagnostics.Process.Start("stty", "-F " + slaveName + " raw -echo");
            stty.WaitForExit();
            m_link = link;
            if (File.Exists(link) || Directory.Exists(link)) File.Delete(link);
            if (symlink(slaveName, link) != 0)
                throw new IOException("cannot link " + link + " (errno " + Marshal.GetLastWin32Error() + ")");
        }

        public int Read(byte[] buffer, int timeoutMs)
        {
            PollFd[] fds = { new PollFd { fd = Master, events = 1 } };
            if (poll(fds, 1, timeoutMs) <= 0) return 0;
            return (int)read(Master, buffer, (IntPtr)buffer.Length);
        }

        public void Write(byte[] data)
        {
            write(Master, data, (IntPtr)data.Length);
        }

        public void Dispose()
        {
            try { File.Delete(m_link); } catch (IOException) { }
            close(m_slave);
            close(Master);
        }

        private const int O_RDWR = 2, O_NOCTTY = 0x100;

        [StructLayout(LayoutKind.Sequential)]
        private struct PollFd { public int fd; public short events; public short revents; }

        [DllImport("libc", SetLastError = true)] private static extern int posix_openpt(int flags);
        [DllImport("libc", SetLastError = true)] private static extern int grantpt(int fd);
        [DllImport("libc", SetLastError = true)] private static extern int unlockpt(int fd);
        [DllImport("libc", SetLastError = true)] private static extern IntPtr ptsname(int fd);
        [DllImport("libc", SetLastError = true)] private static extern int open(string path, int flags);
        [DllImport("libc", SetLastError = true)] private static extern int close(int fd);
        [DllImport("libc", SetLastError = true)] private static extern int symlink(string target, string link);
        [DllImport("libc", SetLastError = true)] private static extern int poll([In, Out] PollFd[] fds, uint n, int timeout);
        [DllImport("libc", SetLastError = true)] private static extern IntPtr read(int fd, byte[] buf, IntPtr count);
        [DllImport("libc", SetLastError = true)] private static extern IntPtr write(int fd, byte[] buf, IntPtr count);
    }
}
