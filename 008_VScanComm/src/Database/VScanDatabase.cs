/*
 * Wraps the device's database object so callers can download and upload record tables and
 * templates, and turns its progress callbacks into four public progress events. Each operation
 * looks up the DatabaseObject through the shared P3eCommHandler, subscribes one private handler to
 * the matching callback, raises a STARTING event, then reads or writes a DatabaseObject property.
 * The private handlers map each callback to INPROGRESS or FINISHED and detach themselves on
 * FINISHED. Record uploads run on their own thread, while downloads and template uploads run on
 * the caller's thread. Failures are reported on the same events, with status ERROR and an error
 * code.
 */
using System;
using System.Threading;

using VScanComm.GallatecObjects;
using VScanComm.UtilityFunctions;

namespace VScanComm.Database
{
    public class VScanDatabase
    {
        #region public functions
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="commHandler"></param>
        public VScanDatabase(P3eCommHandler commHandler)
        {
            // The handler is only stored here; each lookup happens when an operation is called, so
            // this object can be built before the device is connected.
            m_commHandler = commHandler;
        }

        /// <summary>
        /// A missing database object makes the cast result null, and the event subscription then
        /// throws the NullReferenceException reported here as GALLATEC_OBJECT_NOT_FOUND.
        /// </summary>
        public void DownloadRecords(Boolean changedonly)
        {
            try
            {
                GallatecObjects.DatabaseObject dbObject = (GallatecObjects.DatabaseObject)m_commHandler.GetGallatecObject(typeof(GallatecObjects.DatabaseObject));

                // Subscribing before the property access means no callback raised during the
                // transfer is missed; dbObject_OnGetRecords removes itself once current equals
                // total.
                dbObject.OnGetRecords += dbObject_OnGetRecords;

                FireOnDlRecordsProgress(ProgressStatus.STARTING, 0, 0, null);

                // changedonly selects ChangedRecords instead of AllRecords; the received table
                // reaches subscribers through the table argument of dbObject_OnGetRecords.
                if (!changedonly)
                {
                    VScanTable table = dbObject.AllRecords;
                }
                else
                {
                    VScanTable table = dbObject.ChangedRecords;
                }

                // Checked only after the property access has returned, so a COMMUNICATION_ERROR
                // event always follows the STARTING event.
                if (dbObject.IsErrorSet)
                {
                    FireOnDlRecordsError(DlRecordsError.COMMUNICATION_ERROR);
                }
            }
            catch (NullReferenceException)
            {
                // Any NullReferenceException raised inside the try lands here and is reported as
                // not found, including one thrown by a progress subscriber.
                FireOnDlRecordsError(DlRecordsError.GALLATEC_OBJECT_NOT_FOUND);
            }
        }

        public void StopThreads()
        {
            // Only the most recent upload thread is tracked, because UploadRecords overwrites this
            // field on each call; the other operations start no thread.
            if (m_UploadRecordsThread != null)
            {
                m_UploadRecordsThread.Abort();
            }
        }

        public void UploadRecords(VScanTable table)
        {
            // ULThread reads m_Table when it runs rather than taking a parameter, so the table is
            // stored before Start; a second call replaces both the stored table and the tracked
            // thread.
            m_Table = table;
            m_UploadRecordsThread = new Thread(ULThread);
            m_UploadRecordsThread.Name = "Upload records thread";
            m_UploadRecordsThread.Start();
        }

        public void DownloadTemplates()
        {
            try
            {
                GallatecObjects.DatabaseObject dbObject = (GallatecObjects.DatabaseObject)m_commHandler.GetGallatecObject(typeof(GallatecObjects.DatabaseObject));

                dbObject.OnGetTemplates += dbObject_OnGetTemplates;

                FireOnDlTemplatesProgress(ProgressStatus.STARTING, 0, 0, null);

                // Each template reaches subscribers one at a time through the template argument of
                // dbObject_OnGetTemplates.
                VScanTemplate[] templates = dbObject.Templates;
            }
            catch (NullReferenceException)
            {
                FireOnDlTemplatesError(DlTemplatesError.GALLATEC_OBJECT_NOT_FOUND);
            }
        }

        public void UploadTemplates(VScanTemplate[] templates)
        {
            try
            {
                GallatecObjects.DatabaseObject dbObject = (GallatecObjects.DatabaseObject)m_commHandler.GetGallatecObject(typeof(GallatecObjects.DatabaseObject));

                dbObject.OnSetTemplates += dbObject_OnSetTemplates;

                FireOnUlTemplatesProgress(ProgressStatus.STARTING, 0, 0);

                // Runs synchronously on the caller's thread, unlike UploadRecords; callbacks
                // raised during this assignment go to dbObject_OnSetTemplates.
                dbObject.Templates = templates;

                if (dbObject.IsErrorSet)
                {
                    FireOnUlTemplatesError(UlTemplatesError.COMMUNICATION_ERROR);
                }
            }
            catch (NullReferenceException)
            {
                FireOnUlTemplatesError(UlTemplatesError.GALLATEC_OBJECT_NOT_FOUND);
            }
        }
        #endregion

        #region private functions
        private void ULThread()
        {
            try
            {
                // Same lookup, subscribe and STARTING sequence as the public methods, but here the
                // STARTING and error events are raised on the upload thread.
                GallatecObjects.DatabaseObject dbObject = (GallatecObjects.DatabaseObject)m_commHandler.GetGallatecObject(typeof(GallatecObjects.DatabaseObject));

                dbObject.OnSetRecords += dbObject_OnSetRecords;

                FireOnUlRecordsProgress(ProgressStatus.STARTING, 0, 0);

                dbObject.AllRecords = m_Table;

                if (dbObject.IsErrorSet)
                {
                    FireOnUlRecordsError(UlRecordsError.COMMUNICATION_ERROR);
                }
            }
            catch (NullReferenceException)
            {
                FireOnUlRecordsError(UlRecordsError.GALLATEC_OBJECT_NOT_FOUND);
            }
        }

        /// <summary>
        /// Every Fire helper raises its event only when someone is subscribed; the progress
        /// variants pass NO_ERROR, and the error variants pass ERROR with zero counts and no
        /// payload.
        /// </summary>
        private void FireOnDlRecordsProgress(ProgressStatus status, Int32 total, Int32 current, VScanTable table)
        {
            if (OnDlRecordsProgress != null)
            {
                OnDlRecordsProgress(status, DlRecordsError.NO_ERROR, total, current, table);
            }
        }

        private void FireOnDlRecordsError(DlRecordsError error)
        {
            if (OnDlRecordsProgress != null)
            {
                OnDlRecordsProgress(ProgressStatus.ERROR, error, 0, 0, null);
            }
        }

        private void FireOnUlRecordsProgress(ProgressStatus status, Int32 total, Int32 current)
        {
            if (OnUlRecordsProgress != null)
            {
                OnUlRecordsProgress(status, UlRecordsError.NO_ERROR, total, current);
            }
        }

        private void FireOnUlRecordsError(UlRecordsError error)
        {
            if (OnUlRecordsProgress != null)
            {
                OnUlRecordsProgress(ProgressStatus.ERROR, error, 0, 0);
            }
        }

        private void FireOnDlTemplatesProgress(ProgressStatus status, Int32 total, Int32 current, VScanTemplate template)
        {
            if (OnDlTemplatesProgress != null)
            {
                OnDlTemplatesProgress(status, DlTemplatesError.NO_ERROR, total, current, template);
            }
        }

        private void FireOnDlTemplatesError(DlTemplatesError error)
        {
            if (OnDlTemplatesProgress != null)
            {
                OnDlTemplatesProgress(ProgressStatus.ERROR, error, 0, 0, null);
            }
        }

        private void FireOnUlTemplatesProgress(ProgressStatus status, Int32 total, Int32 current)
        {
            if (OnUlTemplatesProgress != null)
            {
                OnUlTemplatesProgress(status, UlTemplatesError.NO_ERROR, total, current);
            }
        }

        private void FireOnUlTemplatesError(UlTemplatesError error)
        {
            if (OnUlTemplatesProgress != null)
            {
                OnUlTemplatesProgress(ProgressStatus.ERROR, error, 0, 0);
            }
        }

        #region Handlers for DatabaseObject events
        /// <summary>
        /// A callback where current equals total counts as the last one: with total 10, currents 1
        /// to 9 give INPROGRESS and 10 gives FINISHED, while total 0 with current 0 finishes at
        /// once. Removing through a new delegate instance works because delegates compare equal by
        /// target and method.
        /// </summary>
        private void dbObject_OnGetRecords(DatabaseObject sender, int total, int current, VScanTable table)
        {
            if (total != current)
            {
                FireOnDlRecordsProgress(ProgressStatus.INPROGRESS, total, current, table);
            }
            else
            {
                FireOnDlRecordsProgress(ProgressStatus.FINISHED, total, current, table);
                sender.OnGetRecords -= new GetRecordsHandler(dbObject_OnGetRecords);
            }
        }

        /// <summary>
        /// Same INPROGRESS and FINISHED rule as dbObject_OnGetRecords, with the template passed on
        /// at each step.
        /// </summary>
        private void dbObject_OnGetTemplates(DatabaseObject sender, int total, int current, VScanTemplate template)
        {
            if (total != current)
            {
                FireOnDlTemplatesProgress(ProgressStatus.INPROGRESS, total, current, template);
            }
            else
            {
                FireOnDlTemplatesProgress(ProgressStatus.FINISHED, total, current, template);
                sender.OnGetTemplates -= new GetTemplatesHandler(dbObject_OnGetTemplates);
            }
        }

        /// <summary>
        /// Same rule for record uploads; no payload is passed.
        /// </summary>
        private void dbObject_OnSetRecords(DatabaseObject sender, int total, int current)
        {
            if (total != current)
            {
                FireOnUlRecordsProgress(ProgressStatus.INPROGRESS, total, current);
            }
            else
            {
                FireOnUlRecordsProgress(ProgressStatus.FINISHED, total, current);
                sender.OnSetRecords -= new SetRecordsHandler(dbObject_OnSetRecords);
            }
        }

        /// <summary>
        /// Same rule for template uploads; the handler detaches itself at FINISHED.
        /// </summary>
        private void dbObject_OnSetTemplates(DatabaseObject sender, int total, int current)
        {
            if (total != current)
            {
                FireOnUlTemplatesProgress(ProgressStatus.INPROGRESS, total, current);
            }
            else
            {
                FireOnUlTemplatesProgress(ProgressStatus.FINISHED, total, current);
                sender.OnSetTemplates -= new SetTemplatesHandler(dbObject_OnSetTemplates);
            }
        }
        #endregion
        #endregion

        #region private data
        /// <summary>
        /// Table handed from UploadRecords to ULThread.
        /// </summary>
        private VScanTable m_Table;
        private Thread m_UploadRecordsThread;
        private P3eCommHandler m_commHandler;
        #endregion

        #region public event handling
        /// <summary>
        /// Each event carries a status, an error code, and total and current counts; the download
        /// events also carry the received table or template.
        /// </summary>
        public event DlRecordsProgress OnDlRecordsProgress;
        public event UlRecordsProgress OnUlRecordsProgress;
        public event DlTemplatesProgress OnDlTemplatesProgress;
        public event UlTemplatesProgress OnUlTemplatesProgress;
        #endregion
    }
}
