/*
 * Updates a connected device from a zip firmware package that holds application (VP), battery
 * manager (BM) and tag reader (MM) images, each entry told apart by its name prefix.
 * SetFirmwarePackageFile picks the package and reads the versions inside it, while GetFirmwareInfo
 * reads the versions running on the device through the comm handler. DownloadPackage refreshes
 * that device info, checks it and starts a worker thread. The thread extracts the entries to the
 * temp folder and flashes them in the order application, tag reader, battery manager, skipping
 * parts whose versions already match in Package mode. Loader progress callbacks and the thread
 * share m_DlErrorOccurred, and every step is reported through the progress event.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Threading;
using VScanComm.Types;
using ICSharpCode.SharpZipLib.Zip;
using VScanComm.GallatecObjects;


namespace VScanComm
{
    public class FirmwarePackageLoader
    {
        /// <summary>
        /// Link to the device, used to fetch device objects and handed to every loader.
        /// </summary>
        private P3eCommHandler m_commHandler;
        /// <summary>
        /// Device objects cached by GetFirmwareInfo; isFirmwareInfoCorrect treats a null here as
        /// missing info, and the download thread writes the new package version into the
        /// application object.
        /// </summary>
        private ApplFirmwareObject m_AppFirmwareObject;
        private TagReaderObject m_TagReaderObject;
        private BattManagerObject m_BattManagerObject;

        /// <summary>
        /// Versions taken from the package file by SetFirmwarePackageFile; the package value is the
        /// file name without extension, and the BM and MM values are normalized to the "d.dd" form.
        /// </summary>
        private string m_FilePackageNameAndVersion;
        private string m_FileApplicationNameAndVersion;
        private string m_FileBatteryManagerVersion;
        private string m_FileTagReaderVersion;

        /// <summary>
        /// Versions read from the device by GetFirmwareInfo; an empty string means the value is
        /// unknown.
        /// </summary>
        private string m_VScanPackageVersion;
        private string m_VScanPackageName;
        private string m_VScanApplicationVersion;
        private string m_VScanApplicationName;
        private string m_VScanBatteryManagerVersion;
        private string m_VScanTagReaderVersion;

        /// <summary>
        /// m_PackageFile is the chosen zip; m_PackageLocation is its folder, or the folder that was
        /// passed in.
        /// </summary>
        private string m_PackageFile;
        private string m_PackageLocation;

        /// <summary>
        /// Set by the download thread and by the loader progress callbacks; once true, the thread
        /// skips every remaining part and does not report completion.
        /// </summary>
        private bool m_DlErrorOccurred;
        private Thread m_PackageDownloadThread;
        public delegate void FirmwareUpdateProgressChangedHandler(String status, int progress);
        /// <summary>
        /// Receives a status text and a progress value; error paths send 100 and a finished update
        /// sends 101.
        /// </summary>
        public event FirmwareUpdateProgressChangedHandler m_FirmwareUpdateEventHandler;
        /// <summary>
        /// Package flashes each part whose version differs from the device; the other modes flash
        /// just the named part, without any version comparison.
        /// </summary>
        public enum DownloadModes { Package, ApplicationOnly, BatteryManagerOnly, TagReaderOnly };
        private DownloadModes m_DownloadMode;

        /// <summary>
        /// Controller for the FirmwareUpdater
        /// </summary>
        /// <param name="commHandler">Handler for the comm with VScan(HID or RS232)</param>
        /// <param name="filename">Location or file of the the firmware package</param>
        public FirmwarePackageLoader(P3eCommHandler commHandler, string filename)
        {
            // The device strings start empty so that isFirmwareInfoCorrect reports incomplete info
            // until GetFirmwareInfo has run; SetFirmwarePackageFile then replaces m_PackageFile.
            m_commHandler = commHandler;
            m_VScanPackageVersion = string.Empty;
            m_VScanPackageName = String.Empty;
            m_VScanApplicationName = String.Empty;
            m_VScanApplicationVersion = String.Empty;
            m_VScanBatteryManagerVersion = String.Empty;
            m_VScanTagReaderVersion = String.Empty;

            m_PackageFile = String.Empty;
            m_DownloadMode = DownloadModes.Package;
            SetFirmwarePackageFile(filename);
        }

        /// <summary>
        /// Checks if all information needed for a update is known
        /// </summary>
        /// <returns>correct info</returns>
        private bool isFirmwareInfoCorrect()
        {
            // Any missing object, empty device version or missing package file counts as
            // incomplete info.
            if ((m_AppFirmwareObject == null) ||
                (m_TagReaderObject == null) ||
                (m_BattManagerObject == null) ||
                (m_VScanPackageVersion == string.Empty) ||
                (m_VScanPackageName == string.Empty) ||
                (m_VScanBatteryManagerVersion == string.Empty) ||
                (m_VScanTagReaderVersion == string.Empty) ||
                (m_VScanApplicationVersion == string.Empty) ||
                (m_VScanApplicationName == string.Empty) ||
                string.IsNullOrEmpty(m_PackageFile)
                )
            {
                // A device package version of "?.??" overrides the check, so the update can go
                // ahead even with incomplete info; isApplicationPresent treats that same value as
                // "no application".
                if (!m_VScanPackageVersion.Equals("?.??"))
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Get the current firmware parameters.
        /// </summary>
        /// <returns>True if we have VScan firmware information</returns>
        private bool GetFirmwareInfo()
        {
            // Each object is cast with "as", so a missing object or one of another type leaves the
            // field null.
            m_AppFirmwareObject = m_commHandler.GetGallatecObject(typeof(ApplFirmwareObject)) as ApplFirmwareObject;
            m_TagReaderObject = m_commHandler.GetGallatecObject(typeof(TagReaderObject)) as TagReaderObject;
            m_BattManagerObject = m_commHandler.GetGallatecObject(typeof(BattManagerObject)) as BattManagerObject;

            // The strings are cleared before refilling, so values from an earlier read never
            // outlive a missing object.
            m_VScanPackageVersion = string.Empty;
            m_VScanPackageName = String.Empty;
            m_VScanBatteryManagerVersion = String.Empty;
            m_VScanTagReaderVersion = String.Empty;
            m_VScanApplicationVersion = String.Empty;
            m_VScanApplicationName = String.Empty;

            if (m_AppFirmwareObject != null)
            {
                m_VScanApplicationName = m_AppFirmwareObject.Name;
                m_VScanApplicationVersion = m_AppFirmwareObject.Version;
                m_VScanPackageVersion = m_AppFirmwareObject.PackageVersion;
                // The package name is taken from the application name, so
                // VScanPackageNameAndVersion joins the application name with the package version.
                m_VScanPackageName = m_VScanApplicationName;   // There is only one application firmware.
            }
            if (m_TagReaderObject != null)
            {
                // The tag reader reports name and version together; it is cut down to the "d.dd"
                // form, the same form SetFirmwarePackageFile stores for the MM entry, so the two
                // can be compared as strings.
                m_VScanTagReaderVersion = GetFormatVersionFromName(m_TagReaderObject.ProgNameAndVersion);
            }

            if (m_BattManagerObject != null)
            {
                m_VScanBatteryManagerVersion = GetFormatVersionFromName(m_BattManagerObject.Version);
            }

            // The result reflects the values just read, not any earlier cached ones.
            return isFirmwareInfoCorrect();
        }

        /// <summary>
        /// Turns a name or version into an integer for ordering. For example "VP5002v141"
        /// normalizes to "1.41", which becomes "141" and then 141. Null, short or unparsable input
        /// gives 0.
        /// </summary>
        private int GetVersionValue(String version)
        {
            if (version == null)
            {
                return 0;
            }

            string sIntVersion = GetFormatVersionFromName(version);
            if (sIntVersion.Length < 3)
            {
                return 0;
            }

            /* convert the string to int : "1.41" > 141 */
            sIntVersion = sIntVersion.Substring(0, 1) + sIntVersion.Substring(2, 2);

            try
            {
                int val;
                val = int.Parse(sIntVersion);
                return val;
            }
            catch (FormatException)
            {
                return 0;
            }
        }

        private string GetVersionName(string filename)
        {
            if (filename == null)
            {
                return "";
            }
            // The search starts at index 2, so a 'v' in the first two characters is not taken as
            // the separator; "VP5002v141" gives index 6 and returns "VP5002". No 'v' gives an
            // empty string.
            int index = filename.IndexOf('v', 2);
            if (index > 0)
            {
                return (filename.Substring(0, index));
            }
            return "";
        }

        // when the Battery is critical the Manager will switch off charging
        private bool? isChargerOn()
        {
            // Returns true when the input (charger) voltage reading is above 500 and the state
            // is not NOBATTERY, DEFECT or CRITICAL. Returns false only when the reading is 500
            // or less and no battery is present. In every other case, including a missing
            // object, it returns null.
            BattManagerObject bo = m_commHandler.GetGallatecObject(typeof(BattManagerObject)) as BattManagerObject;
            
            if (bo != null)
            {
                BatteryObjectType batteryInfo = bo.BatteryObject;

                if (null != batteryInfo)
                {
                    if (batteryInfo.batt_uin > 500)
                    {
                        if ((batteryInfo.status != BatteryObjectType.ChargeState.NOBATTERY) &&
                            (batteryInfo.status != BatteryObjectType.ChargeState.DEFECT) &&
                            (batteryInfo.status != BatteryObjectType.ChargeState.CRITICAL))
                        {
                            return true;
                        }
                    }
                    else if (batteryInfo.status == BatteryObjectType.ChargeState.NOBATTERY)
                    {
                        return false;
                    }
                }
                else
                {
                    return null;
                }
            }
            return null;
        }

        /// <summary>
        /// Download the new application software.  This needs to be after 
        /// the device is in FW mode
        /// </summary>
        /// <param name="file">The file to be downloaded</param>
        private void DownloadApplication(String file)
        {
            string model = String.Empty;
            // The device type is read from the identity object; if that object is missing, the
            // model stays empty and the model check below fails.
            IdentityObject IDObject = m_commHandler.GetGallatecObject(typeof(IdentityObject)) as IdentityObject;
            if (IDObject != null)
            {
                model = IDObject.VPackType;
                // A type that differs from this exact string only in padding is rewritten to it,
                // leading spaces included, before the model check. The value is then read back, so
                // the check reflects what the device actually stored.
                if (!model.Equals("    VP5002") && model.Trim().Equals("VP5002"))
                {
                    IDObject.VPackType = "    VP5002";
                    model = IDObject.VPackType;
                }
            }

            // Only this exact padded type may receive an application download.
            if (model.Equals("    VP5002"))
            {
                ApplicationLoader AppLoader;

                // Only an explicit false blocks the download; a null result, meaning the charger
                // state is unknown, lets it go ahead.
                bool? battOn = isChargerOn();
                if (battOn == false)
                {
                    m_DlErrorOccurred = true;
                    FireFirmwareUpdateEvent("Download application not started, charger is not connected!", 100);
                    return;
                }

                // The info is checked again right before flashing, because in Package mode this
                // runs on the worker thread.
                if (isFirmwareInfoCorrect())
                {
                    AppLoader = new ApplicationLoader(m_commHandler);
                    // The progress handler is attached only around the download call, so reports
                    // from this loader reach the event and can set the error flag.
                    AppLoader.OnAppDownloadProgress += new ApplicationLoader.AppDowloadProgressHandler(ApplicationLoader_OnAppDownloadProgress);
                    AppLoader.DownloadApplication(file);
                    AppLoader.OnAppDownloadProgress -= new ApplicationLoader.AppDowloadProgressHandler(ApplicationLoader_OnAppDownloadProgress);
                }
                else
                {
                    m_DlErrorOccurred = true;
                    FireFirmwareUpdateEvent("Download application not started, invalid version info!", 100);
                }
                return;
            }
            else
            {
                // Any other model, including an empty one, stops the whole package run through the
                // error flag.
                m_DlErrorOccurred = true;
                FireFirmwareUpdateEvent("Download application not started, Vpack is invalid vpack type: " + model, 100);
                return;
            }
        }

        /// <summary>
        /// Download the battery manager program
        /// </summary>
        /// <param name="file">The file to be downloaded</param>
        private void DownloadBattManager(String file)
        {
            // Same pattern as the application download, with no model or charger check; failures
            // show up only through the progress callback.
            BatteryManagerLoader bmLoader = new BatteryManagerLoader(m_commHandler);
            bmLoader.OnDlProgramProgress += new BatteryManagerLoader.BMDownloadProgressHandler(BatteryManagerLoader_OnDlProgramProgress);
            bmLoader.DownloadProgram(file);
            bmLoader.OnDlProgramProgress -= new BatteryManagerLoader.BMDownloadProgressHandler(BatteryManagerLoader_OnDlProgramProgress);
        }

        /// <summary>
        /// Download the tag reader program
        /// </summary>
        /// <param name="file">The file to be downloaded</param>
        private void DownloadTagReader(String file)
        {
            // Same attach, download and detach pattern as the battery manager; a loader error sets
            // m_DlErrorOccurred via the callback.
            TagReaderLoader trLoader = new TagReaderLoader(m_commHandler);
            trLoader.OnDlProgramProgress += new TagReaderLoader.TRDownloadProgressHandler(TagReaderLoader_OnDlProgramProgress);
            trLoader.DownloadProgram(file);
            trLoader.OnDlProgramProgress -= new TagReaderLoader.TRDownloadProgressHandler(TagReaderLoader_OnDlProgramProgress);
        }

        /// <summary>
        /// Remove all mhx files
        /// </summary>
        private void ClearMhxFiles()
        {
            // Deletes *.mhx files in the package folder only, not in its subfolders.
            string[] files = System.IO.Directory.GetFiles(m_PackageLocation, "*.mhx", System.IO.SearchOption.TopDirectoryOnly);
            foreach (String file in files)
            {
                System.IO.File.Delete(file);
            }
        }

        /// <summary>
        /// create a mhx file using the stream from the zip input stream
        /// </summary>
        private void CreateMhxFile(string filename, ZipInputStream s)
        {
            // Create the file 
            using (FileStream fs = File.Create(filename))
            {
                // Allocate a data buffer (for reading and writing), 
                int size = 2048;
                // Copies the current zip entry's data in 2048-byte chunks; Read returns 0 at the
                // end of that entry, which ends the loop.
                byte[] data = new byte[2048];
                while (true)
                {
                    size = s.Read(data, 0, data.Length);
                    if (size > 0)
                    {
                        fs.Write(data, 0, size);
                    }
                    else
                    {
                        break;
                    }
                }
                fs.Close();
            }
        }

        /// <summary>
        /// Get the last filename
        /// </summary>
        /// <param name="dir">directory where to look</param>
        /// <returns>returns a filename with possibly a path</returns>
        private string GetLastFileVersion(string dir)
        {
            int val;
            int maxval = 0;
            string path = null;

            // Only application package files named VP5002*.vpp are candidates.
            String[] files = System.IO.Directory.GetFiles(dir, "VP5002*.vpp"); // Only app firmware files.
            // With several files the highest GetVersionValue wins and the first file wins a tie. A
            // value must exceed 0, so if every name yields 0 the result stays null.
            if (files.Length > 1)    // if more than 1, search the the maximum version number
            {
                foreach (String file in files)
                {
                    val = GetVersionValue(System.IO.Path.GetFileNameWithoutExtension(file));
                    if (val > maxval)
                    {
                        path = file;
                        maxval = val;
                    }
                }
            }
            else if (files.Length == 1)
            {
                path = files[0];
            }
            // Null when the folder has no matching file.
            return path;
        }

        /// <summary>
        /// Convert a version string V1.00 to 1.00
        /// </summary>
        /// <param name="versionString">String to convert</param>
        /// <returns>returns the string without the v</returns>
        private static string GetFormatVersionFromName(string versionString)
        {
            try
            {
                int sepindex;
                string verD;
                // Input shorter than three characters gives an empty string, and so does any
                // exception below.
                if (versionString == null || versionString.Length < 3)
                {
                    return string.Empty;
                }
                sepindex = versionString.IndexOf('.');
                // A value already in the form "1.41" is returned unchanged.
                if (versionString.Length == 4 && sepindex == 1)
                {
                    return versionString;
                }

                // try if we have a name + version
                sepindex = versionString.IndexOf('v');
                if (sepindex != -1 && sepindex + 4 <= versionString.Length)
                {
                    verD = versionString.Substring(sepindex + 1, 3);
                }
                else
                {
                    verD = versionString;
                }

                // We have now only the version, try to split the digits
                sepindex = verD.IndexOf('.');
                // A dot needs a digit before it and two characters after it. "V1.00", which has no
                // lowercase 'v', becomes "1" + "." + "00" = "1.00".
                if (sepindex >= 1 && sepindex + 2 < verD.Length)               // If dot found, there must be more characters after the dot.
                {
                    string tmp = verD.Substring(sepindex - 1, 1) + "." + verD.Substring(sepindex + 1, 2);
                    return tmp;
                }
                else if (sepindex == -1)
                {
                    // Without a dot, the last three characters are split as d.dd, so "102" becomes
                    // "1.02".
                    int len = verD.Length;
                    if (len >= 3)
                    {
                        string tmp = verD.Substring(len - 3, 1) + "." + verD.Substring(len - 2, 2);
                        return tmp;
                    }
                }
                // no match return as is.
                return versionString;
            }
            catch (Exception)
            {
                return String.Empty;
            }
        }

        /// <summary>
        /// Thread function
        /// </summary>
        private void DownloadPackageThread()
        {
            // Cleared at the start so errors from an earlier run do not block this one.
            m_DlErrorOccurred = false;
            // All three values must be set; otherwise the thread ends silently and no event is
            // raised.
            if ((m_PackageFile != null) && (m_PackageLocation != null) && (m_FilePackageNameAndVersion != null))
            {
                // Entries are extracted to the user's temp folder, not to the package folder.
                string tempdir = System.IO.Path.GetTempPath();
                string fileNameApp = null;
                string fileNameBatt = null;
                string fileNameTagReader = null;

                if (System.IO.File.Exists(m_PackageFile))
                {
                    using (ZipInputStream s = new ZipInputStream(System.IO.File.OpenRead(m_PackageFile)))
                    {
                        ZipEntry theEntry;
                        while ((theEntry = s.GetNextEntry()) != null)
                        {
                            string filename = theEntry.Name;
                            if (filename != string.Empty)
                            {
                                // Path.GetFileName drops any folders in the entry name, so all
                                // entries land directly in the temp folder.
                                string filedest = Path.Combine(tempdir, Path.GetFileName(filename));
                                // Every entry is extracted, whatever its prefix; if two entries
                                // share a prefix, the later one is the one flashed.
                                CreateMhxFile(filedest, s);
                                if (filename.StartsWith("VP"))
                                {
                                    fileNameApp = filedest;
                                }
                                else if (filename.StartsWith("BM"))
                                {
                                    fileNameBatt = filedest;
                                }
                                else if (filename.StartsWith("MM"))
                                {
                                    fileNameTagReader = filedest;
                                }
                            }
                        }
                        s.Close();
                    }


                    // Order matters: each later part runs only if no earlier step set the error
                    // flag.
                    if (!string.IsNullOrEmpty(fileNameApp) && (m_DlErrorOccurred == false))
                    {
                        if (m_DownloadMode == DownloadModes.ApplicationOnly)
                        {
                            DownloadApplication(fileNameApp);
                        }
                        else if (m_DownloadMode == DownloadModes.Package)
                        {
                            /* do the application downloading if the version is different */
                            if (VScanApplicationNameAndVersion.Equals(FileApplNameAndVersion) == false)
                            {
                                DownloadApplication(fileNameApp);
                            }
                            // Device info is read again after the application step, so the tag
                            // reader and battery manager comparisons use the values now on the
                            // device.
                            if ((m_DlErrorOccurred == false) && (GetFirmwareInfo() == false))
                            {
                                FireFirmwareUpdateEvent("Versions not valid after application update", 100);
                                m_DlErrorOccurred = true;
                            }
                        }
                    }
                    if (!string.IsNullOrEmpty(fileNameTagReader) && (m_DlErrorOccurred == false))
                    {
                        if (m_DownloadMode == DownloadModes.TagReaderOnly)
                        {
                            DownloadTagReader(fileNameTagReader);
                        }
                        else if (m_DownloadMode == DownloadModes.Package)
                        {
                                // Both sides are in "d.dd" form. An empty file version, meaning
                                // the package had no parseable MM version, skips the flash.
                                if ((m_VScanTagReaderVersion.Equals(GetFormatVersionFromName(m_FileTagReaderVersion)) == false) &&
                                    (m_FileTagReaderVersion != string.Empty))
                                {
                                    DownloadTagReader(fileNameTagReader);
                                }
                        }
                    }
                    if (!string.IsNullOrEmpty(fileNameBatt) && (m_DlErrorOccurred == false))
                    {
                        if (m_DownloadMode == DownloadModes.BatteryManagerOnly)
                        {
                            DownloadBattManager(fileNameBatt);
                        }
                        else if (m_DownloadMode == DownloadModes.Package)
                        {
                                // Same rule as the tag reader, applied to the battery manager
                                // versions.
                                if ((m_VScanBatteryManagerVersion.Equals(GetFormatVersionFromName(m_FileBatteryManagerVersion)) == false) &&
                                    (m_FileBatteryManagerVersion != string.Empty))
                                {
                                    DownloadBattManager(fileNameBatt);
                                }
                        }
                    }

                    if (m_DlErrorOccurred == false)
                    {
                        if (m_DownloadMode == DownloadModes.Package)
                        {
                            // The package version is written to the device object only on success:
                            // the file package version in Package mode, or "-.--" after a
                            // single-part download.
                            m_AppFirmwareObject.PackageVersion = GetFormatVersionFromName(m_FilePackageNameAndVersion);
                        }
                        else
                        {
                            m_AppFirmwareObject.PackageVersion = "-.--";
                        }
                        // 101 marks completion, distinct from the 100 that error paths send.
                        FireFirmwareUpdateEvent("Update finished", 101);
                    }
                }
            }
        }

        #region "Callhandlers"
        /// <summary>
        /// Runs on the calling thread, which is the worker thread during a download, so subscribers
        /// receive events off the thread that started the download.
        /// </summary>
        private void FireFirmwareUpdateEvent(string msg, int progress)
        {
            if (m_FirmwareUpdateEventHandler != null)
            {
                m_FirmwareUpdateEventHandler(msg, progress);
            }
        }

        private void ApplicationLoader_OnAppDownloadProgress(ProgressStatus status, AppDownloadError error, int total, int current)
        {
            if (error.Equals(AppDownloadError.NO_ERROR))
            {
                if (status == ProgressStatus.FINISHING)
                {
                    // The +1 in the divisor avoids dividing by zero when total is 0 and keeps the
                    // value under 100; with total 99 and current 99, 9900 / 100 = 99.
                    FireFirmwareUpdateEvent("Checking Application, please wait..", (current * 100) / (total + 1));
                }
                else
                {
                    FireFirmwareUpdateEvent("Updating Application..", (current * 100) / (total + 1));
                }
            }
            else
            {
                // Setting the flag here makes the download thread skip every later part and
                // suppress the "Update finished" event.
                m_DlErrorOccurred = true;
                FireFirmwareUpdateEvent("Download application failed!!", 100);
            }
        }

        private void TagReaderLoader_OnDlProgramProgress(ProgressStatus status, DLProgramError error, int total, int current)
        {
            if (error.Equals(DLProgramError.NO_ERROR))
            {
                if (status == ProgressStatus.FINISHING)
                {
                    FireFirmwareUpdateEvent("Checking Tagreader, please wait..", (current * 100) / (total + 1));
                }
                else
                {
                    FireFirmwareUpdateEvent("Updating Tagreader..", (current * 100) / (total + 1));
                }
            }
            else
            {
                // As with the application loader, a reported error stops the remaining parts of
                // the run.
                m_DlErrorOccurred = true;
                FireFirmwareUpdateEvent("Download TagReader failed!!", 100);
            }
        }
        private void BatteryManagerLoader_OnDlProgramProgress(ProgressStatus status, DLProgramError error, int total, int current)
        {
            if (error.Equals(DLProgramError.NO_ERROR))
            {
                if (status == ProgressStatus.FINISHING)
                {
                    FireFirmwareUpdateEvent("Checking Batterymanager, please wait..", (current * 100) / (total + 1));
                }
                else
                {
                    FireFirmwareUpdateEvent("Updating Batterymanager..", (current * 100) / (total + 1));
                }
            }
            else
            {
                // A battery manager error blocks the final package version write and the
                // completion event.
                m_DlErrorOccurred = true;
                FireFirmwareUpdateEvent("Download Batterymanager failed!!", 100);
            }
        }
        #endregion

        #region "Public functions" 

        public void RefreshFirmwareInfo()
        {
            // The bool result is discarded; callers read the refreshed values through the
            // properties.
            GetFirmwareInfo();
        }
        /// <summary>
        /// Set the firmware package file and read the versions of the files it contains.
        /// </summary>
        /// <param name="filename">Filename with full path. This can also be a directory, to get the latest version of the file</param>
        public void SetFirmwarePackageFile(string filename)
        {
            // Everything taken from a previous package is cleared first, so a bad path leaves
            // m_PackageFile and m_PackageLocation null.
            m_FileApplicationNameAndVersion = String.Empty; ;
            m_FileBatteryManagerVersion = String.Empty;
            m_FileTagReaderVersion = String.Empty;
            m_PackageFile = null;
            m_PackageLocation = null;

            // check if we really have a directory
            if (System.IO.Directory.Exists(filename))
            {
                // For a folder, the newest VP5002*.vpp in it is chosen; the result may be null if
                // none is found.
                m_PackageFile = GetLastFileVersion(filename);
                m_PackageLocation = filename;
            }
            else if (System.IO.File.Exists(filename))
            {
                m_PackageFile = filename;
                m_PackageLocation = System.IO.Path.GetDirectoryName(filename);
            }

            if (m_PackageFile != null)
            {
                // The package name and version come from the zip file name, for example
                // "VP5002v141" from "VP5002v141.vpp".
                m_FilePackageNameAndVersion = System.IO.Path.GetFileNameWithoutExtension(m_PackageFile);
                if (System.IO.File.Exists(m_PackageFile))
                {
                    // Only entry names are read here; nothing is extracted until the download
                    // thread runs.
                    using (ZipInputStream s = new ZipInputStream(System.IO.File.OpenRead(m_PackageFile)))
                    {
                        ZipEntry theEntry;
                        while ((theEntry = s.GetNextEntry()) != null)
                        {
                            string filename2 = theEntry.Name;
                            if (filename2.StartsWith("VP"))
                            {
                                // The VP entry keeps its full name without extension so it can be
                                // compared with VScanApplicationNameAndVersion.
                                m_FileApplicationNameAndVersion = System.IO.Path.GetFileNameWithoutExtension(filename2);
                            }
                            else if (filename2.StartsWith("BM"))
                            {
                                m_FileBatteryManagerVersion = GetFormatVersionFromName(filename2);
                            }
                            else if (filename2.StartsWith("MM"))
                            {
                                m_FileTagReaderVersion = GetFormatVersionFromName(filename2);
                            }
                        }
                        s.Close();
                    }
                }
            }
        }


        /// <summary>
        /// Check if an application is present in the gallatec
        /// </summary>
        /// <returns>True if application(true) is present</returns>
        public bool isApplicationPresent()
        {
            // The device reports "?.??" when it has no application.
            if (VScanPackageVersion.Equals("?.??"))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// check is a update of gallatec is available by comparing the gallatec version and the packages version info
        /// </summary>
        /// <returns>True if a update is available</returns>
        public bool isUpdateAvailable()
        {
            // Cached info is used when complete; otherwise it is read again, and if it is still
            // incomplete an update is reported as available.
            if ((isFirmwareInfoCorrect() == false) && (GetFirmwareInfo() == false))
            {
                return true;
            }
            // The device string is built as name + "v" + version without dots, for example
            // "VP5002" and "1.41" give "VP5002v141", which must equal the package file name for no
            // update to be needed.
            if ((VScanPackageNameAndVersion.Equals(m_FilePackageNameAndVersion) == true))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Get or set the update mode. 
        /// </summary>
        public DownloadModes DownloadMode
        {
            set
            { m_DownloadMode = value; }
            get
            { return m_DownloadMode; }
        }

        /// <summary>
        /// Start the package download
        /// </summary>
        /// <returns>0 if started, -1 otherwise</returns>
        public int DownloadPackage()
        {
            // Device info is read again before the check, so a device change since the last read
            // is seen.
            GetFirmwareInfo();
            if (isFirmwareInfoCorrect())
            {
                // The download runs on a separate named thread; this method returns right away and
                // progress comes through the event.
                m_PackageDownloadThread = new System.Threading.Thread(new ThreadStart(DownloadPackageThread));
                m_PackageDownloadThread.Name = "DownloadThread";
                m_PackageDownloadThread.Start();
                return 0;
            }
            return -1;
        }

        /// <summary>
        /// Cancel a download
        /// </summary>
        public void CancelDownload()
        {
            if (m_PackageDownloadThread != null)
            {
                // Does nothing if no download was ever started.
                m_PackageDownloadThread.Abort();
            }
        }

        #endregion


        #region "Public properies"

        /// <summary>
        /// Getting the firmware package name on the
        /// filesystem
        /// </summary>
        public string FilePackageName
        {
            get
            {
                // The part of the package file name before the 'v', for example "VP5002".
                return GetVersionName(m_FilePackageNameAndVersion);
            }
        }
        /// <summary>
        /// Getting the firmware package version on the
        /// filesystem
        /// </summary>
        public string FilePackageVersion
        {
            get
            {
                // The package file name normalized to "d.dd", for example "VP5002v141" becomes
                // "1.41".
                return GetFormatVersionFromName(m_FilePackageNameAndVersion);
            }
        }


        /// <summary>
        /// Getting the firmware package information of VScan
        /// </summary>
        public string VScanPackageName
        {
            get
            {
                return m_VScanPackageName;
            }
        }

        /// <summary>
        /// Getting the firmware package information of VScan
        /// </summary>
        public string VScanPackageVersion
        {
            get
            {
                return m_VScanPackageVersion;
            }
        }

        /// <summary>
        /// Getting and concatenate version info of the VScan firmware package
        /// </summary>
        public string VScanPackageNameAndVersion
        {
            get
            {
                // The dots are removed so the string matches the package file naming, for example
                // "VP5002v141".
                return (m_VScanPackageName + "v" + m_VScanPackageVersion.Replace(".", ""));
            }
        }

        /// <summary>
        /// Getting and concatenate version info of the VScan application
        /// </summary>
        public string VScanApplicationNameAndVersion
        {
            get
            {
                // Built the same way as the package string and compared with
                // FileApplNameAndVersion to decide whether to flash the application.
                return (m_VScanApplicationName + "v" + m_VScanApplicationVersion.Replace(".", ""));
            }
        }

        /// <summary>
        /// Getting the version info of the VScan tagreader
        /// </summary>
        public string VScanTagReaderNameAndVersion
        {
            get
            {
                // Holds the "d.dd" value only, with no name.
                return (m_VScanTagReaderVersion);
            }
        }

        /// <summary>
        /// Getting the version info of the VScan battery manager
        /// </summary>
        public string VScanBatteryManagerVersion
        {
            get
            {
                return (m_VScanBatteryManagerVersion);
            }
        }

        /// <summary>
        /// Application name and version in filesystem
        /// </summary>
        public string FileApplNameAndVersion
        {
            get
            {
                return (m_FileApplicationNameAndVersion);
            }
        }

        /// <summary>
        /// Application name in filesystem
        /// </summary>
        public string FileApplName
        {
            get
            {
                // Cuts at the first 'v' after position 0; with no such 'v', the whole string is
                // returned.
                int index = m_FileApplicationNameAndVersion.IndexOf('v');
                if (index > 0)
                {
                    return m_FileApplicationNameAndVersion.Remove(index);
                }
                else
                {
                    return m_FileApplicationNameAndVersion;
                }
            }
        }

        /// <summary>
        /// Application version in filesystem
        /// </summary>
        public string FileApplVersion
        {
            get
            {
                // For example "VP5002v141" gives "1.41".
                return GetFormatVersionFromName(m_FileApplicationNameAndVersion);
            }
        }

        /// <summary>
        /// Tag reader version in filesystem
        /// </summary>
        public string FileTRVersion
        {
            get
            {
                // Already normalized when the package was read; empty if the package has no MM
                // entry.
                return m_FileTagReaderVersion;
            }
        }

        /// <summary>
        /// Battery manager version in filesystem
        /// </summary>
        public string FileBMVersion
        {
            get
            {
                // Already normalized when the package was read; empty if the package has no BM
                // entry.
                return m_FileBatteryManagerVersion;
            }
        }
        #endregion

    }
}
