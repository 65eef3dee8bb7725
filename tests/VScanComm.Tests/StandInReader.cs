/*
 * Starts the VScanReader executable under mono on a pseudo-terminal path inside a new temporary
 * folder and waits for its "ready" line before returning. Commands reach it through its standard
 * input. Dispose asks it to quit, kills it if it does not exit, and removes the folder.
 * P3E_PORT_DIR is set process-wide, so parallel tests are disabled for the assembly.
 */
using System;
using System.Diagnostics;
using System.IO;

[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

namespace VScanComm.Tests
{
    /// <summary>
    /// Runs the stand-in reader (stubs/VScanReader) on a pseudo-terminal linked as ttyUSB0 in a folder of
    /// its own, which P3E_PORT_DIR makes the serial port list show.
    /// </summary>
    internal class StandInReader : IDisposable
    {
        private readonly Process m_process;
        public string Folder { get; } = Path.Combine(Path.GetTempPath(), "vscan-" + Guid.NewGuid().ToString("N"));
        public string Port { get { return Path.Combine(Folder, "ttyUSB0"); } }

        public StandInReader(bool silent = false)
        {
            Directory.CreateDirectory(Folder);
            // This is an environment variable of the whole test process, so two readers alive at
            // once would overwrite each other's port folder.
            Environment.SetEnvironmentVariable("P3E_PORT_DIR", Folder);
            string exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VScanReader.exe");
            ProcessStartInfo info = new ProcessStartInfo("mono", "\"" + exe + "\" \"" + Port + "\"" + (silent ? " --silent" : ""))
            {
                UseShellExecute = false,
                RedirectStandardInput = true,
                RedirectStandardOutput = true,
            };
            m_process = Process.Start(info);
            // Blocks until the process writes its first line; a null line means it exited before
            // printing anything.
            string line = m_process.StandardOutput.ReadLine();
            if (line == null || !line.StartsWith("ready")) throw new InvalidOperationException("stand-in reader did not start: " + line);
        }

        /// <summary>nack N, trail N, silent, talk.</summary>
        public void Command(string command)
        {
            m_process.StandardInput.WriteLine(command);
            // Flushing sends the command at once rather than leaving it in the writer's buffer.
            m_process.StandardInput.Flush();
        }

        public virtual void Dispose()
        {
            try
            {
                Command("quit");
                // Exceptions are swallowed so the folder is still removed when the process has
                // already exited or cannot be killed.
                if (!m_process.WaitForExit(3000)) m_process.Kill();
            }
            catch (Exception) { }
            Directory.Delete(Folder, true);
        }
    }
}
