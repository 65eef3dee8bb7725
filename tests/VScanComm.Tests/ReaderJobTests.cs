/*
 * Drives the library's device jobs end to end against the VScanReader process. Each test builds a
 * Reader, which starts that process on its own port and opens a P3eCommHandler to it, then waits
 * for CONNECTED. It then reads or changes device objects through Get<T>, or runs a VScanDatabase
 * or firmware loader transfer, and checks the values the process answers with. Transfers report
 * their end from another thread, so the tests wait on a ManualResetEvent with a timeout, and call
 * Reader.EndOfListener first where a further request follows. The last test needs no reader;
 * WritePackage builds the zip package the firmware tests load.
 */
using System;
using System.IO;
using System.Threading;
using ICSharpCode.SharpZipLib.Zip;
using VScanComm.Database;
using VScanComm.GallatecObjects;
using VScanComm.UtilityFunctions;
using Xunit;
using Status = VScanComm.P3eCommHandler.ConnectionStatus;

namespace VScanComm.Tests
{
    /// <summary>The library's jobs against the stand-in reader, through P3eCommHandler and the device objects.</summary>
    public class ReaderJobTests
    {
        [Fact]
        public void SearchFindsTheReaderAmongThePortsAndConnects()
        {
            // With lockPort false the handler is not pinned to a port and has to search the list,
            // which P3E_PORT_DIR limits to the process's own folder.
            using (Reader reader = new Reader(lockPort: false))
            {
                string found = null;
                // The handler must be subscribed before Connected() starts waiting, or the
                // FINISHED report naming the port could be missed.
                reader.Link.OnSearchComportProgress += (status, error, total, current, comport) =>
                {
                    if (status == ProgressStatus.FINISHED) found = comport;
                };
                reader.Connected();

                Assert.Equal(reader.Port, reader.Link.Comport);
                Assert.Equal(reader.Port, found);
                // The port found is named ttyUSB0, and the handler is expected to report the USB
                // communication type for it.
                Assert.Equal(SettingsObject.CommunicationType.CT_USB, reader.Link.getCommType);
            }
        }

        [Fact]
        public void ReadsIdentityAndFirmwareVersions()
        {
            using (Reader reader = new Reader().Connected())
            {
                IdentityObject identity = reader.Get<IdentityObject>();
                // The type comes back padded with four leading spaces to ten characters, and the
                // test compares the padded form.
                Assert.Equal("    VP5002", identity.VPackType);
                Assert.Equal("VP5002-0017", identity.VPackProductNumber);
                Assert.Equal("1.41", reader.Get<ApplFirmwareObject>().PackageVersion);
                Assert.Equal("VP5002", reader.Get<ApplFirmwareObject>().Name);
                Assert.Equal("VPboot", reader.Get<BootFirmwareObject>().Name);
                Assert.Equal("MMv120", reader.Get<TagReaderObject>().ProgNameAndVersion);
            }
        }

        [Fact]
        public void SetsTheClockAtConnectionAndWhenAsked()
        {
            using (Reader reader = new Reader(autoClock: true).Connected())
            {
                ClockObject clock = reader.Get<ClockObject>();
                VScanDate date = clock.CurrentDate;
                // Day and month are expected one lower than the system's, that is zero-based,
                // while the year is compared as it is.
                Assert.Equal(DateTime.Now.Day - 1, date.Day);
                Assert.Equal(DateTime.Now.Month - 1, date.Month);
                Assert.Equal(DateTime.Now.Year, date.Year);

                // Setting the property writes to the reader; the asserts read the time back
                // through the same object.
                clock.CurrentTime = new VScanTime { Hours = 8, Minutes = 15 };
                Assert.Equal(8, clock.CurrentTime.Hours);
                Assert.Equal(15, clock.CurrentTime.Minutes);
            }
        }

        [Fact]
        public void ReadsTheBatteryState()
        {
            using (Reader reader = new Reader().Connected())
            {
                BattManagerObject battery = reader.Get<BattManagerObject>();
                Assert.Equal(85, battery.Percentage);
                Assert.Equal("BMv105", battery.Version);
                BatteryObjectType state = battery.BatteryObject;
                // batt_uin and status come from the BatteryObject structure read from the reader,
                // not from the BattManagerObject's own properties.
                Assert.Equal(5200, state.batt_uin);
                Assert.Equal(BatteryObjectType.ChargeState.TRICKLECHARGING, state.status);
            }
        }

        [Fact]
        public void ChangesSettingsAndRestoresFactoryDefaults()
        {
            using (Reader reader = new Reader().Connected())
            {
                SettingsObject settings = reader.Get<SettingsObject>();
                Assert.True(settings.SoundOn);
                Assert.Equal(30, settings.ScanOnTime);

                settings.SoundOn = false;
                settings.BluetoothName = "HERD1";
                Assert.False(settings.SoundOn);
                Assert.Equal("HERD1", settings.BluetoothName);

                // Setting FactoryDefaults is expected to undo the SoundOn change made just above,
                // so SoundOn reads true again.
                settings.FactoryDefaults = true;
                Assert.True(settings.SoundOn);
            }
        }

        [Fact]
        public void DownloadsAllRecordsOrTheChangedOnes()
        {
            using (Reader reader = new Reader().Connected())
            {
                DlRecordsError error;
                VScanTable table = reader.Download(false, out error);

                Assert.Equal(DlRecordsError.NO_ERROR, error);
                // The template name is padded to ten characters, four letters plus six spaces.
                Assert.Equal("HERD      ", table.Template.Name);
                Assert.Equal(3, table.Count);
                // Column 0 is a vsid column, so GetField returns its value as a long rather than a
                // string.
                Assert.Equal(826000123456701L, table.GetField(0, 0));
                Assert.Equal("530", table.GetFieldAsString(1, 1));
                Assert.Equal("cow", table.GetFieldAsString(2, 2));
                // Record 0 is flagged as created and record 2 is not, which the changed-only
                // download below relies on: it returns 2 of the 3 records.
                Assert.True(table.GetRecord(0).IsRecordCreated);
                Assert.False(table.GetRecord(2).IsRecordCreated);

                Assert.Equal(2, reader.Download(true, out error).Count);
            }
        }

        [Fact]
        public void UploadsATableAndReadsItBack()
        {
            using (Reader reader = new Reader().Connected())
            {
                DlRecordsError error;
                VScanTable table = reader.Download(false, out error);
                table.AddRecordAsString(new[] { "826000999999999", "700", "bull" });

                // Starting from an error value means NO_ERROR can only come from the handler
                // having run.
                UlRecordsError uploadError = UlRecordsError.COMMUNICATION_ERROR;
                ManualResetEvent done = new ManualResetEvent(false);
                VScanDatabase database = new VScanDatabase(reader.Link);
                database.OnUlRecordsProgress += (status, err, total, current) =>
                {
                    if (status == ProgressStatus.FINISHED || status == ProgressStatus.ERROR) { uploadError = err; done.Set(); }
                };
                database.UploadRecords(table);
                Assert.True(done.WaitOne(10000));
                Assert.Equal(UlRecordsError.NO_ERROR, uploadError);

                // NumberOfRecords counts the three downloaded records plus the one added, read
                // from the reader after the upload.
                Assert.Equal(4, reader.Get<DatabaseObject>().NumberOfRecords);
                VScanTable back = reader.Download(false, out error);
                Assert.Equal(4, back.Count);
                Assert.Equal(826000999999999L, back.GetField(3, 0));
                Assert.Equal("bull", back.GetFieldAsString(3, 2));
                // After a full upload, the record that had been flagged as created no longer
                // carries the flag.
                Assert.False(back.GetRecord(0).IsRecordCreated);
            }
        }

        [Fact]
        public void UploadsTemplatesAndDownloadsThemAgain()
        {
            using (Reader reader = new Reader().Connected())
            {
                DlRecordsError error;
                VScanTemplate template = reader.Download(false, out error).Template;
                template.Name = "CALVES";
                template.SetColumnPropertyValue(VScanColumnProperties.Number.CP_NAME, 1, "Birth weight");

                VScanDatabase database = new VScanDatabase(reader.Link);
                // The assert follows the call with no wait, so the test relies on UploadTemplates
                // reporting its final progress before it returns.
                ProgressStatus uploaded = ProgressStatus.STARTING;
                database.OnUlTemplatesProgress += (status, err, total, current) => uploaded = status;
                database.UploadTemplates(new[] { template });
                Assert.Equal(ProgressStatus.FINISHED, uploaded);

                VScanTemplate downloaded = null;
                Thread listener = null;
                ManualResetEvent done = new ManualResetEvent(false);
                database.OnDlTemplatesProgress += (status, err, total, current, t) =>
                {
                    if (status == ProgressStatus.FINISHED || status == ProgressStatus.ERROR) { downloaded = t; listener = Thread.CurrentThread; done.Set(); }
                };
                database.DownloadTemplates();
                Assert.True(done.WaitOne(10000));
                // Waits for the listener thread to end, so the NumberOfRecords request below is
                // not sent while the listener still holds the receive queue.
                Reader.EndOfListener(listener);
                // The name set as CALVES (six letters) comes back padded with four spaces to ten
                // characters.
                Assert.Equal("CALVES    ", downloaded.Name);
                Assert.Equal(3, downloaded.Count);
                Assert.Equal("Birth weight", downloaded.GetColumnName(1));
                // The test expects the reader to hold no records after templates are uploaded.
                Assert.Equal(0, reader.Get<DatabaseObject>().NumberOfRecords);
            }
        }

        [Fact]
        public void ReadsAFirmwarePackageAndComparesItWithTheReader()
        {
            using (Reader reader = new Reader().Connected())
            {
                WritePackage(reader.Folder);

                FirmwarePackageLoader loader = new FirmwarePackageLoader(reader.Link, reader.Folder);
                loader.RefreshFirmwareInfo();

                // The package is v142 while the reader reports 1.41, so isUpdateAvailable is
                // expected to be true. The tag reader and battery manager versions are read from
                // the file names MMv121 and BMv106.
                Assert.Equal("1.42", loader.FilePackageVersion);
                Assert.Equal("1.21", loader.FileTRVersion);
                Assert.Equal("1.06", loader.FileBMVersion);
                // VScanPackageNameAndVersion describes the reader's firmware, model plus v141, not
                // the file.
                Assert.Equal("VP5002v141", loader.VScanPackageNameAndVersion);
                Assert.True(loader.isApplicationPresent());
                Assert.True(loader.isUpdateAvailable());
            }
        }

        [Fact]
        public void APackageIsNotLoadedIntoAReaderOfAnotherModel()
        {
            using (Reader reader = new Reader().Connected())
            {
                IdentityObject identity = reader.Get<IdentityObject>();
                // Only the local IdentityObject is changed to another model; the loader is
                // expected to refuse the VP5002 package for it.
                identity.VPackType = "    VP5001";
                WritePackage(reader.Folder);
                string said = null;
                ManualResetEvent done = new ManualResetEvent(false);
                FirmwarePackageLoader loader = new FirmwarePackageLoader(reader.Link, reader.Folder);
                loader.m_FirmwareUpdateEventHandler += (message, progress) =>
                {
                    // Intermediate progress messages are ignored; only the report at 100 carries
                    // the final outcome.
                    if (progress < 100) return;
                    said = message;
                    done.Set();
                };

                // DownloadPackage returns 0 at once, and the refusal arrives later through the
                // event handler.
                Assert.Equal(0, loader.DownloadPackage());
                Assert.True(done.WaitOne(30000));
                Assert.Equal("Download application not started, Vpack is invalid vpack type:     VP5001", said);
                // The refused load leaves the identity's type as it was set above.
                Assert.Equal("    VP5001", identity.VPackType);
            }
        }

        [Fact]
        public void AnApplicationFileIsLoadedWithEveryRecordOfARunOfConsecutiveAddresses()
        {
            // A fresh folder per run keeps VP5001appl.ahx from a previous run out of the check.
            string folder = Path.Combine(Path.GetTempPath(), "vscan-appl-" + Guid.NewGuid().ToString("N"));
            string before = Environment.CurrentDirectory;
            Directory.CreateDirectory(folder);
            try
            {
                // The loader keeps the records it will send in VP5001appl.ahx in the current folder.
                Environment.CurrentDirectory = folder;
                // Each data line carries these 16 bytes at addresses 0x0100, 0x0200, 0x0210 and
                // 0x0220. The last three are contiguous, since 0x200 + 16 = 0x210 and 0x210 + 16 =
                // 0x220.
                string data = "000102030405060708090A0B0C0D0E0F";
                File.WriteAllLines("VP5002v142.mhx", new[]
                {
                    "S00600004844521B", "S214000100" + data + "00", "S214000200" + data + "00", "S214000210" + data + "00", "S214000220" + data + "00",
                });
                AppDownloadError error = AppDownloadError.NO_ERROR;
                // The handler is never opened, so the run is expected to end with
                // GALLATEC_NOTFOUND, and the records file shows what was prepared before that.
                ApplicationLoader loader = new ApplicationLoader(new P3eCommHandler());
                loader.OnAppDownloadProgress += (status, err, total, current) => { if (status == ProgressStatus.ERROR) error = err; };

                loader.DownloadApplication("VP5002v142.mhx");

                Assert.Equal(AppDownloadError.GALLATEC_NOTFOUND, error);
                string[] records = File.ReadAllLines("VP5001appl.ahx");
                // The isolated record at 0x0100 stays alone, while the three contiguous ones
                // become one record at 0x0200 with 48 bytes; spaces are removed before comparing.
                Assert.Equal(new[] { "000100" + data, "000200" + data + data + data }, Array.ConvertAll(records, r => r.Replace(" ", "")));
            }
            finally
            {
                // The working folder is restored first so the process no longer sits inside the
                // folder being deleted.
                Environment.CurrentDirectory = before;
                Directory.Delete(folder, true);
            }
        }

        /// <summary>A package VP5002v142.vpp of an application, a tag reader and a battery manager file, each a header record only.</summary>
        private static void WritePackage(string folder)
        {
            // Each entry holds only one header line, enough for the loader to read versions from
            // the entry names.
            using (ZipOutputStream zip = new ZipOutputStream(File.Create(Path.Combine(folder, "VP5002v142.vpp"))))
            {
                foreach (string part in new[] { "VP5002v142.mhx", "MMv121.mhx", "BMv106.mhx" })
                {
                    zip.PutNextEntry(new ZipEntry(part));
                    byte[] record = System.Text.Encoding.ASCII.GetBytes("S00600004844521B\r\n");
                    zip.Write(record, 0, record.Length);
                }
            }
        }
    }
}
