using System;
using System.Collections;
using System.IO;

using VScanComm.GallatecObjects;

namespace VScanComm
{
	public class TagReaderLoader
	{
		public delegate void TRDownloadProgressHandler(ProgressStatus status, DLProgramError error, int total, int current);
    	public event TRDownloadProgressHandler OnDlProgramProgress;

		private String			m_Filename;
		private P3eCommHandler	m_commHandler;

		public TagReaderLoader(P3eCommHandler commHandler)
		{
			m_commHandler = commHandler;
		}

		/// <summary>
		/// Runs synchronously on the caller's thread and reports outcome only through
		/// OnDlProgramProgress, never by throwing.
		/// </summary>
		public void DownloadProgram(String filename)
		{
			m_Filename = filename;
			DLProgramStart();
		}// DownloadProgram

		private void DLProgramStart()
		{
			FireOnDlProgramProgress(ProgressStatus.STARTING, 0, 0);

			DiagnosisObject dgObject = null;

			try
			{
				ArrayList recordList = new ArrayList();
				FileStream fstream = File.OpenRead(m_Filename);
				StreamReader reader = new StreamReader(fstream);
				String line = null;

				do
				{
					line = reader.ReadLine();

					if(line != null)
					{
						// S0 header and S5 count records are skipped; every other S line is sent.
						if(line.StartsWith("S") && !line.StartsWith("S0") && !line.StartsWith("S5"))
						{
							// Drops the two-character record type and two-digit length at the
							// start and the two-digit checksum at the end, so only the address and
							// data bytes are sent.
							recordList.Add(Utils.ConvertToByteArray(line.Substring(4, line.Length-6)));
						}
					}
				} while(line != null);

				reader.Close();

				// we have the data now load it.
				TagReaderObject tgObject = (TagReaderObject)m_commHandler.GetGallatecObject(typeof(TagReaderObject));
				dgObject = (DiagnosisObject)m_commHandler.GetGallatecObject(typeof(DiagnosisObject));

				if((tgObject == null) || (dgObject == null))
				{
					FireOnDlProgramError(DLProgramError.GALLATEC_OBJECT_NOT_FOUND);
					return;
				}

				// prepare for load State
				dgObject.ClearErrorState();
				dgObject.OnMessageRejected += new MessageRejectedHandler(dgObject_OnMessageRejected);

				// for load faulty application, too, reset the flash memory first
				if(tgObject.LoadState != TagReaderObject.LS_EMPTY)
				{
					// A reader that is not empty is cleared first, so a faulty program is also
					// replaced.
					tgObject.LoadState = TagReaderObject.LS_EMPTY;
					System.Threading.Thread.Sleep(1000);	// wait 1sec
				}
				byte tmpLoadState = TagReaderObject.LS_ACTIVE;
				// Polls up to 20 times at 200 ms, about 4 seconds, for the empty or erased state.
				int counter=20;
				while(counter-->0)
				{
					tmpLoadState = tgObject.LoadState;
					if(tmpLoadState == TagReaderObject.LS_EMPTY || tmpLoadState == TagReaderObject.LS_ERASED )
					{
						break;
					}
					System.Threading.Thread.Sleep(200);	// wait 200ms and try again
				}
				if(tmpLoadState == TagReaderObject.LS_EMPTY || tmpLoadState == TagReaderObject.LS_ERASED )
				{
					// prepare done, continue with load
					System.Threading.Thread.Sleep(3000);	// wait 3sec

					FireOnDlProgramProgress(ProgressStatus.INPROGRESS, recordList.Count, 0);
					
					tgObject.ClearErrorState();
					for(int i=0; i<recordList.Count; i++)
					{
						byte[] record = (byte[])recordList[i];

						tgObject.LoadRecord = record;
						FireOnDlProgramProgress(ProgressStatus.INPROGRESS, recordList.Count, i+1);
						// Stops at the first rejected record, so the remaining records are never
						// sent.
						if(tgObject.IsErrorSet)
						{
							FireOnDlProgramError(DLProgramError.DOWNLOAD_REJECTED);
							return;
						}
					}// for i

					// check now to see if we were able to download the application.
					FireOnDlProgramProgress(ProgressStatus.FINISHING, 100, 100);

					byte loadState = TagReaderObject.LS_BEINGLOADED;
					byte errorCounter = 0;
					// Allows about 3 seconds, 30 polls of 100 ms, for the reader to report the
					// active state.
					do
					{
						System.Threading.Thread.Sleep(100);		// wait a little, so that the application can handle it.
						if(++errorCounter > 30)
						{
							FireOnDlProgramError(DLProgramError.LOADSTATE_NOT_ACTIVE);
							return;
						}
						loadState = tgObject.LoadState;
					} while(loadState != TagReaderObject.LS_ACTIVE);

					dgObject.OnMessageRejected -= new MessageRejectedHandler(dgObject_OnMessageRejected);

					FireOnDlProgramProgress(ProgressStatus.FINISHING, 100, 100);

					// need to wait an additional bit here - in the MC the ERASE-Method most not be disturbed by incoming
					// messages...
					System.Threading.Thread.Sleep(3000);	// wait 3sec

					FireOnDlProgramProgress(ProgressStatus.FINISHED, 100, 100);
					return;
				} // if PrepareLoad

				FireOnDlProgramError(DLProgramError.PREPARE_FAILED);
			}
			catch(Exception)
			{
				// Any exception, including a missing file, is reported as DOWNLOAD_ABORTED.
				FireOnDlProgramError(DLProgramError.DOWNLOAD_ABORTED);

				// If there was an exception, the messagerejected should still be reset.
				if(dgObject != null)
				{
					dgObject.OnMessageRejected -= new MessageRejectedHandler(dgObject_OnMessageRejected);
				}
			}

		}//DLProgramStart

		private void FireOnDlProgramProgress(ProgressStatus status, int total, int current)
		{
			if(OnDlProgramProgress != null)
			{
				OnDlProgramProgress(status, DLProgramError.NO_ERROR, total, current);
			}
		}
		/// <summary>
		/// Errors go through the same event with status ERROR and zero counts.
		/// </summary>
		private void FireOnDlProgramError(DLProgramError error)
		{
			if(OnDlProgramProgress != null)
			{
				OnDlProgramProgress(ProgressStatus.ERROR, error, 0, 0);
			}
		}

		private void dgObject_OnMessageRejected(byte objectnr, byte propnr)
		{
		}// dgObject_OnMessageRejected
	}
}
