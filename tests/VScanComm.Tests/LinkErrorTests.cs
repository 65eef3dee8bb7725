/*
 * Runs VScanComm's connection, database transfers and the VScanExample program against a reader
 * program on a serial link, steering that reader into refusing messages, falling silent or
 * answering again. Tests that use Reader work in process through its recorded statuses, Get,
 * Download and Link; the last three start VScanExample.exe under mono with StandInReader's port
 * and check its printed output and exit code. Every wait is bounded, so a hang shows up as a
 * failed assertion rather than a stuck run.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Threading;
using System.Threading.Tasks;
using VScanComm.Database;
using VScanComm.GallatecObjects;
using VScanComm.UtilityFunctions;
using Xunit;
using Status = VScanComm.P3eCommHandler.ConnectionStatus;

namespace VScanComm.Tests
{
    /// <summary>The link's error paths: nothing answering on the port, a refused message, a reader falling silent.</summary>
    public class LinkErrorTests
    {
        [Fact]
        public void NoReaderOnThePortNeverConnectsAndDatabaseJobsReportNoObject()
        {
            using (Reader reader = new Reader(silent: true))
            {
                // With nothing answering, three seconds pass without CONNECTED, while the recorded
                // statuses show that connecting was tried.
                Assert.False(reader.WaitFor(Status.CONNECTED, 3000));
                Assert.Contains(Status.CONNECTING, reader.Statuses);
                Assert.Null(reader.Get<IdentityObject>());

                DlRecordsError error;
                // The download reports the missing object through its out error and returns no
                // table.
                Assert.Null(reader.Download(false, out error));
                Assert.Equal(DlRecordsError.GALLATEC_OBJECT_NOT_FOUND, error);
            }
        }

        [Fact]
        public void ARefusedMessageIsSentAgainUntilTheReaderTakesIt()
        {
            using (Reader reader = new Reader().Connected())
            {
                // The reader refuses the next three message frames it receives, so the SET of the
                // contrast below has to be sent again until a frame is acknowledged.
                reader.Command("nack 3");
                System.Threading.Thread.Sleep(200);
                SettingsObject settings = reader.Get<SettingsObject>();
                settings.ContrastValue = 12;
                Assert.Equal(12, settings.ContrastValue);
            }
        }

        [Fact]
        public void ALostLinkDropsTheConnectionAndItComesBackWhenTheReaderAnswers()
        {
            using (Reader reader = new Reader().Connected())
            {
                reader.Command("silent");
                // The status may fall back to CONNECTING or further to OPENING; the second wait
                // covers the latter.
                Assert.True(reader.WaitFor(Status.CONNECTING, 5000) || reader.WaitFor(Status.OPENING, 1000));
                Assert.Null(reader.Get<BattManagerObject>().Version);

                reader.Command("talk");
                Assert.True(reader.WaitFor(Status.CONNECTED, 10000));
                // BMv105 is the value the device holds at address 6, property 2, so it can only
                // appear once the link answers again.
                Assert.Equal("BMv105", reader.Get<BattManagerObject>().Version);
            }
        }

        [Fact]
        public void TransfersWithAReaderThatFallsSilentEndInAnError()
        {
            using (Reader reader = new Reader().Connected())
            {
                DlRecordsError error;
                // Taken while the reader still answers: the table is the input of the upload
                // below, and the application object is used for the load-state read at the end.
                VScanTable table = reader.Download(false, out error);
                ApplFirmwareObject application = reader.Get<ApplFirmwareObject>();
                reader.Command("silent");
                // The stand-in takes the command from its input, while the link still counts it present.
                Thread.Sleep(300);

                Assert.Null(reader.Download(false, out error));
                // Here the error is COMMUNICATION_ERROR, not the not-found error of a reader that
                // never connected.
                Assert.Equal(DlRecordsError.COMMUNICATION_ERROR, error);

                // The handler stores the final status and signals done; the test needs ERROR.
                ProgressStatus ended = ProgressStatus.FINISHED;
                ManualResetEvent done = new ManualResetEvent(false);
                VScanDatabase database = new VScanDatabase(reader.Link);
                database.OnUlRecordsProgress += (status, err, total, current) =>
                {
                    if (status == ProgressStatus.FINISHED || status == ProgressStatus.ERROR) { ended = status; done.Set(); }
                };
                database.UploadRecords(table);
                Assert.True(done.WaitOne(20000));
                Assert.Equal(ProgressStatus.ERROR, ended);

                // The load state, asked of the silent reader, is given up on as 0xFF.
                Task<byte> state = Task.Run(() => application.LoadState);
                Assert.True(state.Wait(30000));
                Assert.Equal(0xFF, state.Result);
            }
        }

        [Fact]
        public void AfterAFailedConnectTheProgramEnds()
        {
            using (StandInReader reader = new StandInReader())
            {
                // So many refusals that the example's messages keep being refused and its connect
                // fails.
                reader.Command("nack 100000");
                string example = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VScanExample.exe");
                using (Process program = Process.Start(new ProcessStartInfo("mono", "\"" + example + "\" \"" + reader.Port + "\"") { UseShellExecute = false }))
                {
                    bool ended = program.WaitForExit(60000);
                    // A program still running after a minute is killed so it does not outlive the
                    // test.
                    if (!ended) program.Kill();
                    Assert.True(ended);
                    Assert.Equal(1, program.ExitCode);
                }
            }
        }

        [Fact]
        public void ARecordsFileThatCannotBeWrittenIsSaidToHaveFailed()
        {
            using (StandInReader reader = new StandInReader())
            {
                string file = Path.Combine(reader.Folder, "no such folder", "records.txt");
                string example = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VScanExample.exe");
                ProcessStartInfo info = new ProcessStartInfo("mono", "\"" + example + "\" \"" + reader.Port + "\" \"" + file + "\"")
                {
                    UseShellExecute = false,
                    RedirectStandardOutput = true,
                };
                using (Process program = Process.Start(info))
                {
                    // Output is read to its end before waiting for exit, so a full pipe cannot
                    // keep the program from ending.
                    string output = program.StandardOutput.ReadToEnd();
                    Assert.True(program.WaitForExit(60000));
                    Assert.Contains("Save failed.", output);
                    Assert.DoesNotContain("saved to", output);
                    Assert.Equal(1, program.ExitCode);
                }
            }
        }

        [Fact]
        public void AnUploadThatEndsInAnErrorIsSaidToHaveFailed()
        {
            using (StandInReader reader = new StandInReader())
            {
                // The text file is a pipe: the records saved are read off it, the reader falls silent, then they are
                // handed back for the upload.
                string file = Path.Combine(reader.Folder, "records.txt");
                Process.Start(new ProcessStartInfo("mkfifo", "\"" + file + "\"") { UseShellExecute = false }).WaitForExit();
                string example = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VScanExample.exe");
                ProcessStartInfo info = new ProcessStartInfo("mono", "\"" + example + "\" \"" + reader.Port + "\" \"" + file + "\"")
                {
                    UseShellExecute = false,
                    RedirectStandardOutput = true,
                };
                using (Process program = Process.Start(info))
                {
                    // Reading the pipe returns once the program has written its records and closed
                    // it; the reader is then made silent, and writing the records back blocks
                    // until the program opens the pipe to read them for the upload.
                    Task<string> saved = Task.Run(() => File.ReadAllText(file));
                    Assert.True(saved.Wait(60000));
                    reader.Command("silent");
                    Thread.Sleep(300);
                    File.WriteAllText(file, saved.Result);

                    string output = program.StandardOutput.ReadToEnd();
                    Assert.True(program.WaitForExit(60000));
                    Assert.Contains("Upload failed.", output);
                    Assert.DoesNotContain("reader now holds", output);
                    Assert.Equal(1, program.ExitCode);
                }
            }
        }
    }
}
