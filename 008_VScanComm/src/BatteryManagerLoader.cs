/*
 * Loads a program file of S-records into the battery manager on the device and reports each stage
 * through one progress event. DownloadProgram stores the file name and runs the whole load on the
 * calling thread. The file is read into a list of byte records, the battery manager object is
 * fetched from the comm handler, each record is written to it in file order, and then its load
 * state is polled until loading ends. Progress and errors share the same event; errors arrive with
 * ProgressStatus.ERROR and zero counts. On success the call blocks for at least 3.5 seconds
 * because of the fixed waits at the end.
 */
using System;
using System.IO;
using System.Collections;
using System.Threading;

namespace VScanComm
{
	public class BatteryManagerLoader
	{
		#region local event
		/*********************************************************************************************/
		/******************************** local events ***********************************************/
		/*********************************************************************************************/

		// delegate type for event handling
		public delegate void BMDownloadProgressHandler(ProgressStatus status,DLProgramError error,int total,int current);

		// event
		public event BMDownloadProgressHandler OnDlProgramProgress;

		/*********************************************************************************************/
		/******************************** end local events *******************************************/
		/*********************************************************************************************/
		#endregion
	
		#region local constants
		/*********************************************************************************************/
		/******************************** local constants ********************************************/
		/*********************************************************************************************/
		private const byte LS_EMPTY			= 0;
		/// <summary>
		/// Codes compared with the battery manager's LoadState. Only 1 (being loaded) and 3
		/// (active) are tested here, and every other value counts as a failed activation.
		/// </summary>
		private const byte LS_BEING_LOADED	= 1;
		private const byte LS_NOT_ACTIVE	= 2;
		private const byte LS_ACTIVE		= 3;
		private const byte LS_ERASED		= 4;
		/*********************************************************************************************/
		/******************************** end local constants ****************************************/
		/*********************************************************************************************/
		#endregion

		#region local variables
		/*********************************************************************************************/
		/******************************** local variables ********************************************/
		/*********************************************************************************************/
		private string					m_Filename;
		/// <summary>
		/// Source of the battery manager object, which is looked up by type on each download rather
		/// than kept.
		/// </summary>
		private P3eCommHandler				m_commHandler;
		/*********************************************************************************************/
		/******************************** end local variables ****************************************/
		/*********************************************************************************************/
		#endregion

		#region constructor and public methods
		/*********************************************************************************************/
		/******************************** constructor ************************************************/
		/*********************************************************************************************/
		public BatteryManagerLoader(P3eCommHandler commHandler)
		{
			m_commHandler = commHandler;
		}
		/*********************************************************************************************/
		/******************************** end constructor ********************************************/
		/*********************************************************************************************/

		/*********************************************************************************************/
		/******************************* public methods **********************************************/
		/*********************************************************************************************/
		public void DownloadProgram(string filename)
		{
			// The name is kept in a field because DLProgramStart takes no arguments. This method
			// returns only after a FINISHED or an ERROR event has been raised.
			m_Filename = filename;		
			DLProgramStart();
		}
		/*********************************************************************************************/
		/******************************* end public methods ******************************************/
		/*********************************************************************************************/
		#endregion

		#region private methods
		/*********************************************************************************************/
		/******************************* private methods *********************************************/
		/*********************************************************************************************/
		private void DLProgramStart()
		{
			// STARTING goes out before the file is opened, so a listener sees it even when the
			// file is missing; a missing file then ends in DOWNLOAD_ABORTED from the catch.
			FireOnDlProgramProgress(ProgressStatus.STARTING,0,0);
			try
			{
				// The whole file is parsed before anything is sent to the device, so a line that
				// fails to convert aborts the load before any record is written.
				ArrayList LoadData = new ArrayList();
				FileStream s = File.OpenRead(m_Filename);
				StreamReader sr = new StreamReader(s);
				string line=null;
				do
				{
					line=sr.ReadLine();
					if (line!=null)
					{
						// Keeps every line starting with "S" except S0 headers and S5 counts, so
						// data records and S7 to S9 termination records are all sent. Any other
						// line is skipped.
						if ((line.StartsWith("S")) && (!line.StartsWith("S0")) && (!line.StartsWith("S5")))
						{
							// Drops the first four characters (S, record type, two-digit byte
							// count) and the last two (checksum), leaving address and data for
							// conversion. A line shorter than six characters throws here and ends
							// in DOWNLOAD_ABORTED.
							LoadData.Add(Utils.ConvertToByteArray(line.Substring(4,line.Length-6)));
						}
					}
				}while (line!=null);
				sr.Close();
				// The cast throws if the handler returns an object of another type, which the
				// catch reports as DOWNLOAD_ABORTED. A null result instead gives
				// GALLATEC_OBJECT_NOT_FOUND.
				GallatecObjects.BattManagerObject BMObject  = (GallatecObjects.BattManagerObject)m_commHandler.GetGallatecObject(typeof(GallatecObjects.BattManagerObject));
				if (BMObject == null)
				{
					// object not found,so error
					FireOnDlProgramError(DLProgramError.GALLATEC_OBJECT_NOT_FOUND);
					return;
				}
				// The first INPROGRESS carries the record count as total and 0 as current, so
				// listeners can size a progress display before any record is written.
				FireOnDlProgramProgress(ProgressStatus.INPROGRESS,LoadData.Count,0);
				// Called once, before the first record is written.
				BMObject.ClearErrorState();
				for (int index=0; index< LoadData.Count;index++)
				{
					byte[] val = (byte[])LoadData[index];
					// Each assignment writes one record to the device. A throw stops the loop, and
					// no further records are sent.
					BMObject.LoadRecord = val;
					// current is index+1, so with 250 records the last event reports 250 of 250.
					FireOnDlProgramProgress(ProgressStatus.INPROGRESS,LoadData.Count,index+1);
				}
				// FINISHING and FINISHED report 100 of 100 rather than the record count.
				FireOnDlProgramProgress(ProgressStatus.FINISHING,100,100);
				// Polls about every 10 ms for as long as the object reports 1. The number of polls
				// has no limit, and the first value other than 1 ends the loop.
				byte loadstate=LS_BEING_LOADED;
				do
				{
					loadstate =BMObject.LoadState;
					Thread.Sleep(10);
				}
				while (loadstate == LS_BEING_LOADED);
				Thread.Sleep(500);
				// Any final state other than 3, including 0, 2 and 4, is reported as
				// LOADSTATE_NOT_ACTIVE, and FINISHED is not raised.
				if (loadstate != LS_ACTIVE)
				{
					FireOnDlProgramError(DLProgramError.LOADSTATE_NOT_ACTIVE);
					return;
				}
				Thread.Sleep(3000);
				FireOnDlProgramProgress(ProgressStatus.FINISHED,100,100);
			}
			catch (Exception )
			{
				// Every exception above, whether from the file, the parsing, the cast or the
				// device writes, is reported as DOWNLOAD_ABORTED, and the exception itself is
				// dropped.
				FireOnDlProgramError(DLProgramError.DOWNLOAD_ABORTED);
			}
		}
		/// <summary>
		/// Both helpers do nothing when no handler is attached, so a download still runs without
		/// listeners.
		/// </summary>
		private void FireOnDlProgramProgress(ProgressStatus status,int total,int current)
		{
			if (OnDlProgramProgress != null)
				OnDlProgramProgress(status,DLProgramError.NO_ERROR,total,current);
		}
		private void FireOnDlProgramError(DLProgramError error)
		{
			if (OnDlProgramProgress != null)
				OnDlProgramProgress(ProgressStatus.ERROR,error,0,0);
		}

		/*********************************************************************************************/
		/******************************** end private methods ****************************************/
		/*********************************************************************************************/
		#endregion
	}
}
