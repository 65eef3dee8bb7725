using System;
using System.Collections.Generic;
using System.Threading;
using VScanComm.Database;
using VScanComm.GallatecObjects;
using VScanComm.UtilityFunctions;
using Status = VScanComm.P3eCommHandler.ConnectionStatus;

namespace VScanComm.Tests
{
    /// <summary>The stand-in reader and the library's link to it (P3eCommHandler), opened as a program opens it.</summary>
    internal sealed class Reader : StandInReader
    {
        public P3eCommHandler Link { get; } = new P3eCommHandler();
        public List<Status> Statuses { get; } = new List<Status>();

        public Reader(bool silent = false, bool lockPort = true, bool autoClock = false) : base(silent)
        {
            Link.AutoSetClockAtConnection = autoClock;
            Link.OnConnectionStatusChanged += status => { lock (Statuses) Statuses.Add(status); };
            if (lockPort) Link.LockComport(Port);
            Link.Open();
        }

        public bool WaitFor(Status status, int milliseconds)
        {
            for (int waited = 0; waited < milliseconds; waited += 20)
            {
                lock (Statuses) if (Statuses.Count > 0 && Statuses[Statuses.Count - 1] == status) return true;
                Thread.Sleep(20);
            }
            return false;
        }

        public Reader Connected()
        {
            if (!WaitFor(Status.CONNECTED, 15000)) throw new TimeoutException("no connection: " + string.Join(",", Statuses));
            return this;
        }

        public T Get<T>() where T : GallatecObject
        {
            return (T)Link.GetGallatecObject(typeof(T));
        }

        /// <summary>VScanDatabase.DownloadRecords to its end: the table it reports, or the error.</summary>
        public VScanTable Download(bool changedOnly, out DlRecordsError error)
        {
            VScanTable result = null;
            DlRecordsError reported = DlRecordsError.NO_ERROR;
            ManualResetEvent done = new ManualResetEvent(false);
            Thread listener = null;
            VScanDatabase database = new VScanDatabase(Link);
            database.OnDlRecordsProgress += (status, err, total, current, table) =>
            {
                if (status != ProgressStatus.FINISHED && status != ProgressStatus.ERROR) return;
                result = table;
                reported = err;
                listener = Thread.CurrentThread;
                done.Set();
            };
            database.DownloadRecords(changedOnly);
            if (!done.WaitOne(10000)) throw new TimeoutException("the download did not finish");
            EndOfListener(listener);
            error = reported;
            return result;
        }

        /// <summary>
        /// A transfer's end is reported from the database object's listener thread, which only afterwards
        /// disables the driver's receive queue and ends itself; a request sent before then loses its answer.
        /// A program handles the event on its own thread and lets the handler return, so this waits for the
        /// listener to end before the next request.
        /// </summary>
        public static void EndOfListener(Thread eventThread)
        {
            if (eventThread != Thread.CurrentThread && !eventThread.Join(5000)) throw new TimeoutException("the listener did not end");
        }

        public override void Dispose()
        {
            Link.Close();
            base.Dispose();
        }
    }
}
