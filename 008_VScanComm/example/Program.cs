// Example of the VScanComm library: connects to the reader, reads its identity and battery, sets its
// clock, downloads its records and saves them as tab text, then uploads that table back to the reader.
//   mono VScanExample.exe [port] [text file]
// Without a port the library searches the serial ports for the reader.
using System;
using System.Threading;
using VScanComm;
using VScanComm.Database;
using VScanComm.GallatecObjects;
using VScanComm.UtilityFunctions;

namespace VScanExample
{
    internal static class Program
    {
        private static int Main(string[] args)
        {
            // The second argument names the text file; without it the records go to records.txt in
            // the working directory.
            string file = args.Length > 1 ? args[1] : "records.txt";
            P3eCommHandler reader = new P3eCommHandler();
            // Stays unset until the link handler sees CONNECTED, so Main can block below until the
            // reader answers or the wait times out.
            ManualResetEvent connected = new ManualResetEvent(false);
            // Each status is printed; only CONNECTED releases the wait.
            reader.OnConnectionStatusChanged += status =>
            {
                Console.WriteLine("link: " + status);
                if (status == P3eCommHandler.ConnectionStatus.CONNECTED) connected.Set();
            };
            // LockComport is called before Open, so the port choice is in place when Open starts
            // looking for the reader.
            if (args.Length > 0) reader.LockComport(args[0]);
            reader.Open();
            try
            {
                // Waits up to 30 seconds (30000 ms); a timeout returns exit code 1, and the
                // finally block still closes the reader.
                if (!connected.WaitOne(30000))
                {
                    Console.WriteLine("No reader found.");
                    return 1;
                }

                IdentityObject identity = (IdentityObject)reader.GetGallatecObject(typeof(IdentityObject));
                Console.WriteLine("reader: " + identity.VPackType.Trim() + ", product " + identity.VPackProductNumber + " on " + reader.Comport);
                BattManagerObject battery = (BattManagerObject)reader.GetGallatecObject(typeof(BattManagerObject));
                Console.WriteLine("battery: " + battery.Percentage + " %, manager " + battery.Version);

                ClockObject clock = (ClockObject)reader.GetGallatecObject(typeof(ClockObject));
                DateTime now = DateTime.Now;
                // VScanDate is given day and month one lower than DateTime, so 15 March is written
                // as Day 14, Month 2; Year is passed unchanged.
                clock.CurrentDate = new VScanDate { Day = now.Day - 1, Month = now.Month - 1, Year = now.Year };
                // Only hours and minutes are set; the seconds of the PC clock are dropped.
                clock.CurrentTime = new VScanTime { Hours = now.Hour, Minutes = now.Minute };
                Console.WriteLine("clock set to " + clock.CurrentDate + " " + clock.CurrentTime);

                VScanDatabase database = new VScanDatabase(reader);
                VScanTable records = null;
                ManualResetEvent done = new ManualResetEvent(false);
                // Both FINISHED and ERROR store the table and release the wait, so an error ends
                // the wait at once instead of running into the timeout; the null check below then
                // decides the outcome.
                database.OnDlRecordsProgress += (status, error, total, current, table) =>
                {
                    if (status == ProgressStatus.FINISHED || status == ProgressStatus.ERROR) { records = table; done.Set(); }
                };
                database.DownloadRecords(false);
                // Fails on either a 30-second timeout or no table handed to the handler.
                if (!done.WaitOne(30000) || records == null)
                {
                    Console.WriteLine("Download failed.");
                    return 1;
                }
                if (!new TableFile().SaveRecordsToText(file, records))
                {
                    Console.WriteLine("Save failed.");
                    return 1;
                }
                Console.WriteLine(records.Count + " records of template '" + records.Template.Name.Trim() + "' saved to " + file);

                VScanTable upload = null;
                new TableFile().LoadRecordsFromText(file, false, ref upload);
                // done is still set from the download; without Reset the upload wait below would
                // return at once.
                done.Reset();
                // Starts as ERROR so that a timeout, where the handler never runs, also counts as
                // a failure.
                ProgressStatus uploaded = ProgressStatus.ERROR;
                // Records the final status for the check below; the error value is printed for
                // both outcomes.
                database.OnUlRecordsProgress += (status, error, total, current) =>
                {
                    if (status == ProgressStatus.FINISHED || status == ProgressStatus.ERROR) { Console.WriteLine("upload: " + status + " " + error); uploaded = status; done.Set(); }
                };
                database.UploadRecords(upload);
                if (!done.WaitOne(30000) || uploaded != ProgressStatus.FINISHED)
                {
                    Console.WriteLine("Upload failed.");
                    return 1;
                }
                // Reads the record count back from the reader's DatabaseObject as a check of the
                // upload.
                Console.WriteLine("reader now holds " + ((DatabaseObject)reader.GetGallatecObject(typeof(DatabaseObject))).NumberOfRecords + " records");
                return 0;
            }
            finally
            {
                // Sits in finally, so Close is also reached after each of the early returns above.
                reader.Close();
            }
        }
    }
}
