// Stand-in for System.IO.Ports.SerialPort (System.dll) when the driver runs under Mono on Linux: Mono's
// SerialPort never raises DataReceived and cannot open a pseudo-terminal, and P3ESerialDriver is driven
// by DataReceived alone. Compiled into this assembly, this class takes the place of System.dll's type
// (warning CS0436) for the driver's code, which stays as it is. It holds the members the driver calls:
// the tty is opened through libc, set raw with the baud rate, data bits, parity and stop bits (stty),
// and a reader thread queues incoming bytes and raises DataReceived. 006_BrisaTra's reader classes use it
// too, through PtySerialPort below and stubs/SerialPort/SerialPort.vb, with the text members they call.
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Globalization;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Threading;

namespace System.IO.Ports
{
    public class SerialPort : Component
    {
        private int m_fd = -1;
        private Thread m_reader;
        private volatile bool m_stop;
        private readonly Queue<byte> m_received = new Queue<byte>();

        public event SerialDataReceivedEventHandler DataReceived;
        public event SerialErrorReceivedEventHandler ErrorReceived;

        public int BaudRate { get; set; } = 9600;
        public int DataBits { get; set; } = 8;
        public StopBits StopBits { get; set; } = StopBits.One;
        public Parity Parity { get; set; } = Parity.None;
        public int ReadTimeout { get; set; } = -1;
        public int WriteTimeout { get; set; } = -1;
        public string PortName { get; set; } = "COM1";
        public bool IsOpen { get { return m_fd >= 0; } }

        /// <summary>
        /// The serial device nodes (/dev/ttyUSB*, /dev/ttyACM*, /dev/ttyS*), then the tty* entries of the
        /// folder the environment variable P3E_PORT_DIR names, if set (ports linked there without /dev).
        /// </summary>
        public static string[] GetPortNames()
        {
            List<string> ports = new List<string>();
            foreach (string pattern in new[] { "ttyUSB*", "ttyACM*", "ttyS*" })
            {
                string[] found = Directory.GetFiles("/dev", pattern);
                Array.Sort(found, StringComparer.Ordinal);
                ports.AddRange(found);
            }
            string extra = Environment.GetEnvironmentVariable("P3E_PORT_DIR");
            if (!string.IsNullOrEmpty(extra) && Directory.Exists(extra))
            {
                string[] found = Directory.GetFiles(extra, "tty*");
                Array.Sort(found, StringComparer.Ordinal);
                ports.AddRange(found);
            }
            return ports.ToArray();
        }

        public int BytesToRead
        {
            get { lock (m_received) { return m_received.Count; } }
        }

        public void Open()
        {
            if (IsOpen) throw new InvalidOperationException("The port is already open.");
            int fd = open(PortName, O_RDWR | O_NOCTTY);
            if (fd < 0) throw new IOException("Cannot open " + PortName + " (errno " + Marshal.GetLastWin32Error() + ")");
            string line = string.Format(CultureInfo.InvariantCulture, "-F {0} {1} raw -echo cs{2} -crtscts clocal", PortName, BaudRate, DataBits);
            string framing = string.Format(CultureInfo.InvariantCulture, "-F {0} {1} {2}", PortName,
                Parity == Parity.None ? "-parenb" : (Parity == Parity.Odd ? "parenb parodd" : "parenb -parodd"),
                StopBits == StopBits.Two ? "cstopb" : "-cstopb");
            // A pseudo-terminal has no parity line and refuses parity settings; a real port must take them.
            bool pty = GetRealPath(PortName).StartsWith("/dev/pts/", StringComparison.Ordinal);
            if (!Stty(line) || (!Stty(framing) && !pty))
            {
                close(fd);
                throw new IOException("Cannot set " + PortName + " to " + BaudRate + " baud, " + Parity + " parity");
            }
            lock (m_received) m_received.Clear();
            m_fd = fd;
            m_stop = false;
            m_reader = new Thread(ReadLoop) { IsBackground = true, Name = "SerialPort reader " + PortName };
            m_reader.Start();
        }

        private static string GetRealPath(string path)
        {
            IntPtr resolved = realpath(path, IntPtr.Zero);
            if (resolved == IntPtr.Zero) return path;
            string real = Marshal.PtrToStringAnsi(resolved);
            free(resolved);
            return real;
        }

        private static bool Stty(string arguments)
        {
            ProcessStartInfo info = new ProcessStartInfo("stty", arguments) { UseShellExecute = false, RedirectStandardError = true };
            using (Process p = Process.Start(info))
            {
                p.StandardError.ReadToEnd();
                p.WaitForExit();
                return p.ExitCode == 0;
            }
        }

        private void ReadLoop()
        {
            byte[] buffer = new byte[1024];
            PollFd[] fds = new PollFd[1];
            while (!m_stop)
            {
                fds[0] = new PollFd { fd = m_fd, events = POLLIN };
                int ready = poll(fds, 1, 100);
                if (m_stop) break;
                if (ready <= 0) continue;
                int n = (fds[0].revents & POLLIN) != 0 ? (int)read(m_fd, buffer, (IntPtr)buffer.Length) : -1;
                if (n <= 0)
                {
                    // The other end hung up or the device went away: report it once and stop reading.
                    if (ErrorReceived != null) ErrorReceived(this, (SerialErrorReceivedEventArgs)NewArgs(typeof(SerialErrorReceivedEventArgs), SerialError.Frame));
                    break;
                }
                lock (m_received)
                {
                    for (int i = 0; i < n; i++) m_received.Enqueue(buffer[i]);
                }
                if (DataReceived != null) DataReceived(this, (SerialDataReceivedEventArgs)NewArgs(typeof(SerialDataReceivedEventArgs), SerialData.Chars));
            }
        }

        /// <summary>The framework's event arguments have no public constructor.</summary>
        private static object NewArgs(Type type, object value)
        {
            try
            {
                return Activator.CreateInstance(type, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public, null, new[] { value }, null);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public int Read(byte[] buffer, int offset, int count)
        {
            if (!IsOpen) throw new InvalidOperationException("The port is closed.");
            lock (m_received)
            {
                int n = 0;
                while (n < count && m_received.Count > 0) buffer[offset + n++] = m_received.Dequeue();
                return n;
            }
        }

        /// <summary>What has come in and is not read yet, as text (ASCII, System.dll's default encoding).</summary>
        public string ReadExisting()
        {
            byte[] buffer = new byte[BytesToRead];
            return Text.Encoding.ASCII.GetString(buffer, 0, Read(buffer, 0, buffer.Length));
        }

        public void Write(string text)
        {
            byte[] bytes = Text.Encoding.ASCII.GetBytes(text);
            Write(bytes, 0, bytes.Length);
        }

        public void Write(byte[] buffer, int offset, int count)
        {
            if (!IsOpen) throw new InvalidOperationException("The port is closed.");
            int done = 0;
            while (done < count)
            {
                byte[] rest = new byte[count - done];
                Array.Copy(buffer, offset + done, rest, 0, rest.Length);
                int n = (int)write(m_fd, rest, (IntPtr)rest.Length);
                if (n <= 0) throw new IOException("Write to " + PortName + " failed (errno " + Marshal.GetLastWin32Error() + ")");
                done += n;
            }
        }

        public void Close()
        {
            Dispose();
        }

        /// <summary>Closes the port; the object can be opened again afterwards (the driver reuses it).</summary>
        protected override void Dispose(bool disposing)
        {
            if (m_fd >= 0)
            {
                m_stop = true;
                if (m_reader != null && m_reader != Thread.CurrentThread) m_reader.Join(1000);
                m_reader = null;
                close(m_fd);
                m_fd = -1;
            }
            base.Dispose(disposing);
        }

        private const int O_RDWR = 2;
        private const int O_NOCTTY = 0x100;
        private const short POLLIN = 1;

        [StructLayout(LayoutKind.Sequential)]
        private struct PollFd
        {
            public int fd;
            public short events;
            public short revents;
        }

        [DllImport("libc", SetLastError = true)]
        private static extern int open(string path, int flags);

        [DllImport("libc", SetLastError = true)]
        private static extern int close(int fd);

        [DllImport("libc")]
        private static extern IntPtr realpath(string path, IntPtr resolved);

        [DllImport("libc")]
        private static extern void free(IntPtr ptr);

        [DllImport("libc", SetLastError = true)]
        private static extern IntPtr read(int fd, byte[] buffer, IntPtr count);

        [DllImport("libc", SetLastError = true)]
        private static extern IntPtr write(int fd, byte[] buffer, IntPtr count);

        [DllImport("libc", SetLastError = true)]
        private static extern int poll([In, Out] PollFd[] fds, uint nfds, int timeout);
    }
}

namespace System.IO.Ports.Pty
{
    /// <summary>
    /// The port above under a name of its own, for Visual Basic code: an assembly that references this one and
    /// System.dll sees two System.IO.Ports.SerialPort types, which Visual Basic cannot tell apart by name.
    /// </summary>
    public class PtySerialPort : SerialPort
    {
    }
}
