using System;
using System.IO;
using System.Threading;
using System.Collections;
using System.Globalization;

using VScanComm.GallatecObjects;


namespace VScanComm
{
	public class ApplicationLoader
	{
		public delegate void AppDowloadProgressHandler(ProgressStatus status, AppDownloadError error, int total, int current);
		public event AppDowloadProgressHandler OnAppDownloadProgress;
		private String				m_Filename;
		private P3eCommHandler		m_commHandler;

		private byte				m_loadState;
		/// <summary>
		/// Set by FireAppDowloadError and checked between steps, so later stages are skipped once
		/// any error has been reported.
		/// </summary>
		private bool				m_LoadError = false;

		public ApplicationLoader(P3eCommHandler commHandler)
		{
			m_commHandler = commHandler;
		}

		public void DownloadApplication(String filename)
		{
			m_Filename = filename;
			AppDownloadThreadStart();

		}// DownloadFirmware

		private void AppDownloadThreadStart()
		{
			ApplFirmwareObject		applicationObject = null;
			DiagnosisObject			dgObject = null;
			SettingsObject			settingsObject = null;
			int downloadCounter = 0;	// Count the downloaded number of lines.

			m_LoadError = false;

			// The connection stays frozen during the whole load and is unfrozen only at the end.
			m_commHandler.FreezeConnection();

			try
			{
				m_commHandler.DataReceived += new P3EDriver.P3ESerialDriver.DataReceivedEventHandler(P3eFskComm_ApplLoaderDataReceived);


				FireAppDowloadProgress(ProgressStatus.STARTING, 0, 0);

				StreamReader reader = new StreamReader(File.OpenRead(m_Filename));
				ArrayList recordList = new ArrayList();
				string record1 = null;
				string record2 = null;
				string line = null;
				int oldaddress = -1;
				int recordaddress = -1;
				string tmpline = null;

				do
				{
					tmpline = reader.ReadLine();

					if(tmpline != null)
					{
						if(tmpline.StartsWith("S") && !tmpline.StartsWith("S0") && !tmpline.StartsWith("S5"))
						{
							record2 = record1;
							record1 = tmpline.Substring(4, tmpline.Length-6);

							if(record1 != null && record2 != null)
							{
								oldaddress = recordaddress;
								recordaddress = GetSRecordAddress(record1);
								// Consecutive 16-byte records are merged into one line until the
								// address jumps or the line reaches 400 characters. For example,
								// addresses 0x100 and 0x110 merge, but 0x100 followed by 0x200
								// starts a new line.
								if((recordaddress - oldaddress != 16) || ((line != null)&&(line.Length >= 400)))
								{
									if(line != null)
									{
										recordList.Add(Utils.ConvertToByteArray(line));
									}
									else
									{
										recordList.Add(Utils.ConvertToByteArray(record2));
									}
									line = record1;
								}
								else
								{
									// Merged records keep only their data, so the six-character
									// address is dropped from each one added.
									if(line == null)
										line = record2;
									else
									line += record1.Substring(6, record1.Length-6);
								}
							}// if
						}// if(.. StartsWith("S") ...
					}// if(tmpline != null)
				} while(tmpline != null);// do..while loop

				// The line still being merged by the loop is added here; a lone record is added on its own.
				if(line != null)
				{
					recordList.Add(Utils.ConvertToByteArray(line));
				}
				else if(record1 != null)
				{
					recordList.Add(Utils.ConvertToByteArray(record1));
				}
				reader.Close();

				//Save the recordList for debugging..
				StreamWriter rl = new StreamWriter(File.OpenWrite("VP5001appl.ahx"));
				for(int i=0; i<recordList.Count; i++)
					rl.WriteLine(Utils.ByteArrayToHexString((byte[])recordList[i]));
				rl.Close();

				if(recordList.Count == 0)
				{
					FireAppDowloadError(AppDownloadError.DL_FAILED);
					return;
				}

				// we have the data now load it.
				applicationObject = (ApplFirmwareObject)m_commHandler.GetGallatecObject(typeof(ApplFirmwareObject));
				dgObject = (DiagnosisObject)m_commHandler.GetGallatecObject(typeof(DiagnosisObject));

				if((applicationObject == null) || (dgObject == null))
				{
					FireAppDowloadError(AppDownloadError.GALLATEC_NOTFOUND);
					return;
				}

				// prepare for load State
				applicationObject.ClearErrorState();
				dgObject.ClearErrorState();
				dgObject.OnMessageRejected += new MessageRejectedHandler(dgObject_OnMessageRejected);

				// force for load faulty application, too
				if(applicationObject.LoadState == ApplFirmwareObject.LS_ACTIVE)
				{
					applicationObject.LoadState = ApplFirmwareObject.LS_NOTACTIVE;
				}
				
				// when the application is in state not active we need to reset that
				if(applicationObject.LoadState != ApplFirmwareObject.LS_EMPTY)
				{
					// 0xFF is a marker for "no reply yet"; P3eFskComm_ApplLoaderDataReceived
					// overwrites it when a load-state reply arrives.
					m_loadState = 0xFF;
					applicationObject.LoadState = ApplFirmwareObject.LS_EMPTY;
					// Waits up to 10 seconds for the empty state, reading the property directly
					// while it has not been reported.
					for(int i=0; i<10; i++)
					{
						Thread.Sleep(1000);	// wait 1s, the communication is frozen in the meantime
						
						if(m_loadState != ApplFirmwareObject.LS_EMPTY)
						{
							applicationObject = (ApplFirmwareObject)m_commHandler.GetGallatecObject(typeof(ApplFirmwareObject));
							if(applicationObject != null)
								m_loadState = applicationObject.LoadState;
						}
						
						if(m_loadState == ApplFirmwareObject.LS_EMPTY)
						{
							break;
						}
					}
					if(m_loadState != ApplFirmwareObject.LS_EMPTY )
					{
						FireAppDowloadError(AppDownloadError.PREPARE_FAILED);
					}

					// wait for the application to be erased
					Thread.Sleep(5000);	// wait 5sec before performing factory defaults - wait longer, since after the last response, the
										// application resets and needs to boot again
				}// if

				// Erase has only worked if no error was received.
				if(!m_LoadError)
				{
					// Reasquire the objects, since they have been destroyed when we have erased.
					applicationObject = (ApplFirmwareObject)m_commHandler.GetGallatecObject(typeof(ApplFirmwareObject));
					dgObject = (DiagnosisObject)m_commHandler.GetGallatecObject(typeof(DiagnosisObject));

					if((applicationObject == null) || (dgObject == null))
					{
						FireAppDowloadError(AppDownloadError.GALLATEC_NOTFOUND);
						return;
					}

					applicationObject.ClearErrorState();
					dgObject.ClearErrorState();
					dgObject.OnMessageRejected += new MessageRejectedHandler(dgObject_OnMessageRejected);
					FireAppDowloadProgress(ProgressStatus.INPROGRESS, recordList.Count, downloadCounter);
					
					m_loadState = 0xFF;
					
					//Send Erase command - Download first line
					applicationObject.LoadRecord = (byte[])recordList[downloadCounter++];

					for(int i=0; i<10; i++)
					{
						Thread.Sleep(100);	// wait 100ms, the communication is frozen in the meantime

						if(m_loadState != 0xFF)
						{
							break;
						}
					}
					if(m_loadState != ApplFirmwareObject.LS_BEINGLOADED)
					{
						FireAppDowloadError(AppDownloadError.PREPARE_FAILED);
					}
					
					applicationObject.ClearErrorState();

					//Download lines until done or error encountered.
					while(downloadCounter < recordList.Count && !m_LoadError)
					{
						// Progress is reported only every tenth record, to limit event traffic.
						if((downloadCounter % 10) == 0)
						{
							FireAppDowloadProgress(ProgressStatus.INPROGRESS, recordList.Count, downloadCounter);
						}
						
						applicationObject.LoadRecord = (byte[])recordList[downloadCounter++];
						if(applicationObject.IsErrorSet)
						{
							FireAppDowloadError(AppDownloadError.DL_FAILED);
						}
					}

					//If download went ok activate
					if(!m_LoadError)
					{
						applicationObject.LoadState = ApplFirmwareObject.LS_ACTIVE;
						// Reads the state back at once to confirm the activation.
						if(applicationObject.LoadState != ApplFirmwareObject.LS_ACTIVE)
						{
							FireAppDowloadError(AppDownloadError.SETACTIVE_FAILED);
						}

						// after the setting of the loadstate to active, the application resets (~10s) wait that time
						// before claiming the application done...
						// additionally, perform factory defaults here for the new application, since
						// the application should be new now.
						if(!m_LoadError)
						{
							settingsObject = (SettingsObject)m_commHandler.GetGallatecObject(typeof(SettingsObject));
							if(settingsObject != null)
							{
								settingsObject.FactoryDefaults = true;
								FireAppDowloadProgress(ProgressStatus.FINISHING, 100, 100);
								// need to wait an additional bit here - in the MC the ERASE-Method most not be disturbed by incoming
								// messages...
								System.Threading.Thread.Sleep(10000);	// wait at least 3sec after performing factory defaults
							}
						}

						// We better also recreate the Gallatec objects, in order not to use the old one(s).
						m_commHandler.CreateGallatecObjects();
					}
				}
				// always unregister the message rejected EventHandler.
				dgObject.OnMessageRejected -= new MessageRejectedHandler(dgObject_OnMessageRejected);

				if(!m_LoadError)
				{
					FireAppDowloadProgress(ProgressStatus.FINISHED, recordList.Count, downloadCounter);
				}
			}
			catch(FileNotFoundException)
			{
				FireAppDowloadError(AppDownloadError.FILE_NOT_FOUND);
			}// catch FileNotFound
			finally
			{
				// Unregister the events in case we have an error
				if(dgObject != null)
					dgObject.OnMessageRejected -= new MessageRejectedHandler(dgObject_OnMessageRejected);
				m_commHandler.UnFreezeConnection();
				// need to sleep for a bit after download in order to properly start the Gallatec objects.
				System.Threading.Thread.Sleep(1500);
			}

		}// AppDownloadThreadStart

		/// <summary>
		/// Reads the first six hex digits as a 24-bit address, for example "001230..." gives
		/// 0x001230. Strings shorter than six characters give 0.
		/// </summary>
		private int GetSRecordAddress(string line)
		{
			int address = 0;
			NumberFormatInfo numberFormat = new CultureInfo("en-US", false).NumberFormat;

			if(line.Length < 6)
				return 0;

			for(int i=0; i<6; i++)
			{
				// The fixed en-US format keeps hex parsing independent of the current culture.
				address += int.Parse(line[i].ToString(), NumberStyles.HexNumber, numberFormat)<<(4*(5-i));
			}
			return address;
		}
		

		private void FireAppDowloadProgress(ProgressStatus status, int total, int current)
		{
			if(OnAppDownloadProgress != null)
			{
				OnAppDownloadProgress(status, AppDownloadError.NO_ERROR, total, current);
			}
		}
		private void FireAppDowloadError(AppDownloadError error)
		{
			if(OnAppDownloadProgress != null)
			{
				OnAppDownloadProgress(ProgressStatus.ERROR, error, 100, 0);
			}
			m_LoadError = true;
		}

		private void dgObject_OnMessageRejected(byte objectnr, byte propnr)
		{
			FireAppDowloadError(AppDownloadError.DL_FAILED);
		}// dgObject_OnMessageRejected
 
		private void P3eFskComm_ApplLoaderDataReceived(byte[] data)
		{
				// Check to see if it is a returning load state
				if((data[0]==1) && (data[1]==0x80))
				{
					m_loadState = data[2];
				}
		}
	}
}
