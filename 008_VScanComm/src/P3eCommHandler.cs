/*
 * Extends the P3E serial driver with a connection manager that finds the VScan on a COM port,
 * tracks a connection status, and builds the device objects that other classes look up. Open
 * subscribes to the driver's presence and fatal-error events and starts CheckComportThread, a loop
 * that acts on m_connectionStatus every 200 ms. In that loop, SEARCHING scans ports, OPENING and
 * CONNECTING open the locked port, and INITIALISING reads the device capabilities before moving to
 * CONNECTED. Driver events, OpenConnection, searches and CancelSearch all write the same status
 * through UpdateConnectionStatus, which raises OnConnectionStatusChanged. Close undoes Open.
 */
using System;
using System.Threading;
using P3EDriver;

using VScanComm.GallatecObjects;
using VScanComm.SiLabs;

namespace VScanComm
{
    public class P3eCommHandler : P3ESerialDriver
    {
        private const byte NR_OF_BUFFERS = 1;
        private const UInt16 BUFFERSIZE = 256;
        private const byte NODE = 61;
        private const byte CHANNEL = 1;
        private const Int32 MAX_MSG_LENGTH = 256;
        private const byte DEST_ADDRESS = 1;
        private const Int32 MAX_LOSS_COUNT_MAX = 50;
        private const Int32 NUMBER_OF_COMPORTS = 20;
        private const Int32 MAX_RETRIES_STATUS = 50;
        private const Int32 BAUD_RATE = 38400;

        /// <summary>
        /// Thread started by StartSearchVScan for a single search outside the connection loop.
        /// </summary>
        private Thread m_SearchVScanThread;
        private Boolean m_AreListenersSet;
        /// <summary>
        /// m_SetComport is the port reported once CONNECTED; m_TmpComport is the last port
        /// OpenConnection tried, which is what Comport returns before that.
        /// </summary>
        private String m_SetComport;
        private String m_TmpComport;
        private GallatecObjects.SettingsObject.CommunicationType m_CommType;
        private SilabsUSBChipIdHandler m_SilabsHandler;
        private SilabSerUSBId m_SilabSerUSBId;
        /// <summary>
        /// When non-null, scanning is skipped and only this port is opened.
        /// </summary>
        private String m_OneAndOnlyComport;

        /// <summary>
        /// Written by the connection thread, search threads and driver event handlers; starts as
        /// IDLE, the enum's first value.
        /// </summary>
        private ConnectionStatus m_connectionStatus;
        private Boolean m_AutoSetClockAtConnection;

        private Thread m_CommunicationThread;
        private Boolean m_CommOpened;

        private Int32 m_BaudRate;

        /// <summary>
        /// Filled by CreateGallatecObjects, with one slot for each reported capability; slots for
        /// capabilities without a wrapper stay null.
        /// </summary>
        private GallatecObjects.GallatecObject[] m_GallatecObjects;

        /// <summary>
        /// OpenConnection opens ports at m_BaudRate, which stays 115200 until StartSearchVScan sets
        /// another value.
        /// </summary>
        public P3eCommHandler()
            : base()
        {
            // Set the default Baudrate
            m_BaudRate = 115200;

            //Checked if communication is signaled as Closed.
            m_CommOpened = false;

            m_SilabsHandler = new SilabsUSBChipIdHandler();
        }


        /// <summary>
        /// Reads the capability list through a temporary IdentityObject and creates one wrapper per
        /// known capability, stored at the same position, with that position passed as the object's
        /// byte index. Returns false on timeout or when no capabilities come back;
        /// CheckComportThread then stays in INITIALISING and calls again on its next pass.
        /// </summary>
        public Boolean CreateGallatecObjects()
        {
            GallatecObjects.IdentityObject idObject = new GallatecObjects.IdentityObject(this);


            Int32[] capabilities = null;

            // Wait until connection state has gone through connecting, those are done
            // internaly it is depentant on a Node Present even has been received.
            int counter = 0;

            // Polls up to 200 times at 10 ms, about 2 s in total. When called from
            // CheckComportThread the status is normally already INITIALISING, so the loop ends on
            // its first check.
            for (; counter < 200; counter++)
            {
                if ((m_connectionStatus == ConnectionStatus.INITIALISING) ||
                    (m_connectionStatus == ConnectionStatus.CONNECTED))
                    break;

                Thread.Sleep(10);
            }

            if (counter >= 200) return false;


            capabilities = idObject.Capabilities;

            if (capabilities == null) return false;

            // Example: capabilities {IDENTITY, CLOCK, APPL_VER} give a three-slot array holding an
            // IdentityObject at 0, a ClockObject built with index 1, and null at 2.
            m_GallatecObjects = new GallatecObjects.GallatecObject[capabilities.Length];

            for (int c = 0; c < capabilities.Length; c++)
            {
                switch (capabilities[c])
                {
                    // Version, build and measurement capabilities, and any value not listed, leave
                    // their slot null, which GetGallatecObject skips.
                    case (int)ProtocolObject.AN_MEAS:
                        break;

                    case (int)ProtocolObject.APPL_BUILD:
                        break;

                    case (int)ProtocolObject.APPL_VER:
                        break;
                    case (int)ProtocolObject.APPL_COMPATIBLE:
                        break;
                    case (int)ProtocolObject.APPL_RELEASE:
                        break;
                    case (int)ProtocolObject.APPL_OPTIONS:
                        break;
                    case (int)ProtocolObject.APPL_TYPE:
                        break;
                    case (int)ProtocolObject.APPL_OPTIMISED:
                        break;
                    case (int)ProtocolObject.APPL_DESTINATION:
                        break;


                    case (int)ProtocolObject.ANTENNA:
                        m_GallatecObjects[c] = new GallatecObjects.AntennaObject((byte)c, this);
                        break;

                    case (int)ProtocolObject.APPLICATION:
                        m_GallatecObjects[c] = new GallatecObjects.ApplFirmwareObject((byte)c, this);
                        break;

                    case (int)ProtocolObject.BATTMANAGER:
                        m_GallatecObjects[c] = new GallatecObjects.BattManagerObject((byte)c, this);
                        break;

                    case (int)ProtocolObject.BOOTLOADER:
                        m_GallatecObjects[c] = new GallatecObjects.BootFirmwareObject((byte)c, this);
                        break;

                    case (int)ProtocolObject.CLOCK:
                        m_GallatecObjects[c] = new GallatecObjects.ClockObject((byte)c, this);
                        break;

                    case (int)ProtocolObject.DATABASE:
                        m_GallatecObjects[c] = new GallatecObjects.DatabaseObject((byte)c, this);
                        break;

                    case (int)ProtocolObject.DIAGNOSTIC:
                        m_GallatecObjects[c] = new GallatecObjects.DiagnosisObject((byte)c, this);
                        break;

                    case (int)ProtocolObject.IDENTITY:
                        // Built without an index, like the temporary identity object above.
                        m_GallatecObjects[c] = new GallatecObjects.IdentityObject(this);
                        break;

                    case (int)ProtocolObject.TAGREADER:
                        m_GallatecObjects[c] = new GallatecObjects.TagReaderObject((byte)c, this);
                        break;

                    case (int)ProtocolObject.SETTINGS:
                        m_GallatecObjects[c] = new GallatecObjects.SettingsObject((byte)c, this);
                        break;

                    case (int)ProtocolObject.LCD_FRAME:
                        m_GallatecObjects[c] = new GallatecObjects.LcdDisplayObject((byte)c, this);
                        break;

                    case (int)ProtocolObject.KEYBOARD:
                        m_GallatecObjects[c] = new GallatecObjects.KeyboardObject((byte)c, this);
                        break;
                }
            }
            return true;
        }

        /// <summary>
        /// Returns the first object of exactly this runtime type, so subclasses do not match; null
        /// before CreateGallatecObjects has run or when the device lacks it.
        /// </summary>
        public GallatecObjects.GallatecObject GetGallatecObject(Type velostype)
        {
            if (m_GallatecObjects != null)
            {
                foreach (GallatecObjects.GallatecObject vObject in m_GallatecObjects)
                {
                    if (vObject != null &&
                        vObject.GetType().Equals(velostype))
                    {
                        return vObject;
                    }
                }
            }

            return null;
        }

        public Boolean AutoSetClockAtConnection
        {
            get { return m_AutoSetClockAtConnection; }
            set { m_AutoSetClockAtConnection = value; }
        }

        /// <summary>
        /// Listeners are removed first so driver events stop changing the status.
        /// StopVScanConnectionThread then sets CLOSED and aborts the loop before the port is
        /// closed. Clearing m_CommOpened lets a later Open start again.
        /// </summary>
        public void Close()
        {

            m_SilabsHandler.AbortDetection();

            RemoveListeners();
            StopVScanConnectionThread();
            base.CloseComport();

            m_CommOpened = false;
        }

        public void Open()
        {
            // Open has no effect while already open, so this path never subscribes the listeners
            // twice.
            if (m_CommOpened == false)
            {
                m_CommOpened = true;
                SetListeners();

                StartVscanConnectionThread();
            }
        }

        public void ReOpen()
        {
            // Goes through the fatal-error path: detection is reset and the status becomes OPENING
            // or SEARCHING, which the running connection loop then acts on.
            P3eDriver_FatalErrorOccurred("Reopen by user");
        }

        public String Comport
        {
            // Before CONNECTED this is the port currently being tried, or null if none has been
            // tried yet.
            get
            {
                if (m_connectionStatus == ConnectionStatus.CONNECTED)
                    return m_SetComport;

                return m_TmpComport;
            }
            set
            {
                m_SetComport = value;
            }
        }

        public void LockComport(String comport)
        {
            // Passing null removes the lock, and the connection loop can search all ports again.
            m_OneAndOnlyComport = comport;
        }

        public void LockComport()
        {
            // Locks onto the port that was last set or found; if there is none, the current lock
            // is left unchanged.
            if (m_SetComport != null)
                m_OneAndOnlyComport = m_SetComport;
        }
        /// <summary>
        /// Gets the type of the communication.
        /// </summary>
        /// <value>The type of the communication.</value>
        public GallatecObjects.SettingsObject.CommunicationType getCommType
        {
            get
            {
                // Reports CT_NO_COMM whenever the status is not CONNECTED, even if a type was read
                // earlier.
                if (m_connectionStatus == ConnectionStatus.CONNECTED)
                    return m_CommType;

                return GallatecObjects.SettingsObject.CommunicationType.CT_NO_COMM;
            }
        }


        public SilabSerUSBId SilabSerUSBId
        {
            // Asks the USB chip handler on every read.
            get { return m_SilabsHandler.GetUSBChipInfo(); }
        }

        /// <summary>
        /// The new delegate instances match those added by SetListeners, because delegates compare
        /// by target and method. m_AreListenersSet lets SearchVScan decide whether it has to
        /// subscribe for its own run.
        /// </summary>
        private void RemoveListeners()
        {
            NodePresenceChanged -= new NodePresenceChangedHandler(P3eDriver_NodePresenceChanged);
            FatalErrorReceived -= new FatalErrorEventHandler(P3eDriver_FatalErrorOccurred);
            m_AreListenersSet = false;
        }

        private void SetListeners()
        {
            NodePresenceChanged += new NodePresenceChangedHandler(P3eDriver_NodePresenceChanged);
            FatalErrorReceived += new FatalErrorEventHandler(P3eDriver_FatalErrorOccurred);

            m_AreListenersSet = true;
        }

        /// <summary>
        /// A Connected report moves the status to INITIALISING, which ends OpenConnection's wait
        /// with success. Any other report moves it to CONNECTING, which the loop handles by
        /// reopening the locked port or by searching.
        /// </summary>
        private void P3eDriver_NodePresenceChanged(ConnStatus status)
        {
            m_SilabsHandler.ResetDetection();

            if (status.Equals(ConnStatus.Connected) == true)
            {
                UpdateConnectionStatus(ConnectionStatus.INITIALISING);
            }
            else
            {
                UpdateConnectionStatus(ConnectionStatus.CONNECTING);
            }
        }

        /// <summary>
        /// Restarts connecting: OPENING retries the locked port, and SEARCHING scans all ports
        /// again.
        /// </summary>
        private void P3eDriver_FatalErrorOccurred(String msg)
        {
            m_SilabsHandler.ResetDetection();

            if (m_OneAndOnlyComport != null)
            {
                UpdateConnectionStatus(ConnectionStatus.OPENING);                
            }
            else
            {
                UpdateConnectionStatus(ConnectionStatus.SEARCHING);
            }
        }

        public void CancelSearch()
        {
            // CLOSED stops SearchVScan after its current attempt, makes OpenConnection's wait
            // return false, and leaves the connection loop idle.
            UpdateConnectionStatus(ConnectionStatus.CLOSED);
        }

        public void StartSearchVScan(Int32 BaudRate)
        {
            // The rate persists and is used by every later OpenConnection call, including those
            // made by the connection loop.
            m_BaudRate = BaudRate;

            m_SearchVScanThread = new Thread(SearchVScanThread);
            m_SearchVScanThread.Name = "SearchVScanThread";
            m_SearchVScanThread.Start();            
        }

        /// <summary>
        /// Scans the available ports once and returns the port where the device answered, or null.
        /// It runs either on its own thread or inside CheckComportThread, and reports through
        /// OnSearchComportProgress.
        /// </summary>
        private String SearchVScan()
        {
            String ret = null;

            Int32 total;
            Int32 current;

            // True when no listeners were set on entry. The search then subscribes for its own run
            // and unsubscribes at the end, because without the presence event OpenConnection's
            // wait cannot see INITIALISING.
            Boolean bListenersAtStart = !m_AreListenersSet;


            UpdateConnectionStatus(ConnectionStatus.SEARCHING);

            CloseComport();

            String[] comports = GetAvailableComports();

            if (comports.Length == 0)
            {
                // Unless the status is CLOSED, it is set back to SEARCHING at the end of this
                // method, so subscribers see NO_COMPORT_AVAILABLE only briefly.
                UpdateConnectionStatus(ConnectionStatus.NO_COMPORT_AVAILABLE);
            }
            else
            {
                current = 1;
                total = comports.Length;

                if (bListenersAtStart)
                {
                    SetListeners();
                }

                FireSearchProgress(ProgressStatus.STARTING, 0, 0, null);

                // Fills tmpComports from the end to reverse the list. For {COM1, COM3, COM4} the
                // counter goes 2, 1, 0 and the result is {COM4, COM3, COM1}; the counter stays at
                // 0 for the last item, which is written there.
                String[] tmpComports = new String[comports.Length];
                int tmpComportsCounter = tmpComports.Length - 1;
                foreach (String comport in comports)
                {
                    tmpComports[tmpComportsCounter] = comport;
                    if (tmpComportsCounter > 0)
                    {
                        --tmpComportsCounter;
                    }
                }

                foreach (String comp in tmpComports)
                {
                    // If set to communicate with specified comport - only try that one
                    if (m_OneAndOnlyComport != null)
                    {
                        // With a lock, no port is tried and the search returns null; the
                        // connection loop then opens the locked port.
                        break;
                    }

                    FireSearchProgress(ProgressStatus.INPROGRESS, total, current, comp);


                    // Each pass first tries the port reported by the Silabs USB handler, if there
                    // is one, so that port may be tried again on every pass.
                    String silabsHandlingCase = CheckSilabComport();

                    if (silabsHandlingCase != null)
                    {
                        if (OpenConnection(silabsHandlingCase))
                        {
                            ret = silabsHandlingCase;
                            break;
                        }
                    }

                    if (OpenConnection(comp))
                    {
                        ret = comp;
                        break;
                    }
                    else if (m_connectionStatus == ConnectionStatus.CLOSED)
                    {
                        // OpenConnection ends with CLOSED only after CancelSearch, so the
                        // remaining ports are skipped.
                        break;
                    }

                    ++current;
                }

                if (bListenersAtStart)
                {
                    RemoveListeners();
                }

                // FINISHED is sent with current = total + 1, for example 4 for three ports,
                // whether or not a port was found.
                FireSearchProgress(ProgressStatus.FINISHED, total, total + 1, ret);
            }

            // After a failed search the status returns to SEARCHING, so the connection loop scans
            // again; a cancelled search stays CLOSED.
            if (ret == null && m_connectionStatus != ConnectionStatus.CLOSED)
            {
                UpdateConnectionStatus(ConnectionStatus.SEARCHING);
            }

            return ret;
        }

        #region Split search in threads
        private void SearchVScanThread()
        {
            SearchVScan();
        }

        private void FireSearchProgress(ProgressStatus status, Int32 total, Int32 current, String comport)
        {
            if (OnSearchComportProgress != null)
            {
                OnSearchComportProgress(status, SearchVScanError.NO_ERROR, total, current, comport);
            }
        }
        #endregion

        private void StartVscanConnectionThread()
        {            
            // The starting status is set before the thread exists, so its first pass already knows
            // whether to open the locked port or to search.
            if (m_OneAndOnlyComport != null)
            {
                m_SetComport = m_OneAndOnlyComport;
                UpdateConnectionStatus(ConnectionStatus.OPENING);  
            }
            else
            {
                UpdateConnectionStatus(ConnectionStatus.SEARCHING);
            }

            m_CommunicationThread = new Thread(CheckComportThread);
            m_CommunicationThread.Name = "Check comport check";
            m_CommunicationThread.Start();
        }

        private void StopVScanConnectionThread()
        {
            // CLOSED makes any search or open wait in progress stop; the thread is then aborted
            // and dropped, so the next Open creates a new one.
            CancelSearch();

            if (m_CommunicationThread != null)
            {
                m_CommunicationThread.Abort();

                m_CommunicationThread = null;
            }
        }

        /// <summary>
        /// IDLE is the value m_connectionStatus holds before Open is first called.
        /// </summary>
        public enum ConnectionStatus
        {
            IDLE,
            SEARCHING,
            OPENING,
            CONNECTING,
            INITIALISING,
            CONNECTED,
            NO_COMPORT_AVAILABLE,
            CLOSED
        }

        public delegate void ConnectionStatusChangedHandler(ConnectionStatus status);
        public event ConnectionStatusChangedHandler OnConnectionStatusChanged;

        private void UpdateConnectionStatus(ConnectionStatus status)
        {
            // Setting the current status again changes nothing and raises no event.
            if (m_connectionStatus != status)
            {
                m_connectionStatus = status;

                if (OnConnectionStatusChanged != null)
                {
                    OnConnectionStatusChanged(status);
                }
            }
        }

        /// <summary>
        /// Progress includes the port being tried; FireSearchProgress always passes NO_ERROR.
        /// </summary>
        public delegate void SearchProgressHandler(ProgressStatus status, SearchVScanError error, Int32 total, Int32 current, String comport);
        public event SearchProgressHandler OnSearchComportProgress;

        /// <summary>
        /// Takes the type from the device's SettingsObject; a device without one is treated as USB.
        /// </summary>
        private void CheckComType()
        {
            //Check if the communication type is  connected..
            GallatecObjects.SettingsObject setObj = (GallatecObjects.SettingsObject)GetGallatecObject(typeof(GallatecObjects.SettingsObject));
            if (setObj != null)
            {
                m_CommType = setObj.CommType;
                return;
            }

            m_CommType = GallatecObjects.SettingsObject.CommunicationType.CT_USB;

            return;

        }

        /// <summary>
        /// Runs until aborted. It sleeps 200 ms between passes, plus 300 ms while CONNECTED, so a
        /// connected device is checked about every half second. Each pass handles one status, and a
        /// search or open attempt blocks the loop until it returns.
        /// </summary>
        private void CheckComportThread()
        {
            while (true)
            {
                try
                {
                    switch (m_connectionStatus)
                    {
                        case ConnectionStatus.SEARCHING:
                            if (m_OneAndOnlyComport != null)
                            {
                                UpdateConnectionStatus(ConnectionStatus.OPENING);
                            }
                            else
                            {
                                String ret = SearchVScan();
                                if (ret != null)
                                    m_SetComport = ret;
                            }
                            break;

                        case ConnectionStatus.OPENING:
                        case ConnectionStatus.CONNECTING:
                            // Without a lock, OPENING falls back to searching. With a lock,
                            // OpenConnection retries that port: success leaves INITIALISING for
                            // the next pass, and failure leaves a status that retries again.
                            if (m_OneAndOnlyComport == null)
                                UpdateConnectionStatus(ConnectionStatus.SEARCHING);
                            else if (OpenConnection(m_OneAndOnlyComport))
                                m_SetComport = m_OneAndOnlyComport;
                            break;

                        case ConnectionStatus.INITIALISING:
                            // Used for initializing VScan when first connected (reading objects etc)
                            if (CreateGallatecObjects())
                            {
                                // Clock sync and the comm-type read use the objects just created,
                                // so they run before CONNECTED is announced. On failure the status
                                // stays INITIALISING and the next pass retries.
                                SynchClock();
                                CheckComType();
                                UpdateConnectionStatus(ConnectionStatus.CONNECTED);
                            }
                            break;

                        case ConnectionStatus.CONNECTED:
                            Thread.Sleep(300);
                            break;

                        // These statuses do nothing until an outside call, such as ReOpen or
                        // CancelSearch, or a driver event changes the status.
                        case ConnectionStatus.IDLE:
                            break;

                        case ConnectionStatus.NO_COMPORT_AVAILABLE:
                            break;

                        case ConnectionStatus.CLOSED:
                            break;
                    }
                    
                }
                catch (ThreadAbortException)
                {
                    // Ends the loop when StopVScanConnectionThread aborts the thread during a
                    // pass.
                    break;
                }

                Thread.Sleep(200);
            }            
        }


        /// <summary>
        /// Returns the port name reported by the Silabs USB handler, or null when it reports none.
        /// </summary>
        private String CheckSilabComport()
        {
            String portName = m_SilabsHandler.GetUSBPortNumberXP();

            if (portName != null)
            {
                return portName;
            }

            return null;
       }

        /// <summary>
        /// Returns true only when the port opens and the driver reports the node within about 1 s
        /// (100 polls of 10 ms), which moves the status to INITIALISING. An unavailable port, a
        /// failed open, a timeout, or any other status change such as CLOSED returns false.
        /// </summary>
        private Boolean OpenConnection(String comport)
        {
            UpdateConnectionStatus(ConnectionStatus.OPENING);

            if (IsComportAvailable(comport))
            {
                // Recorded before opening, so Comport shows the port being tried.
                m_TmpComport = comport;

                if (OpenComport(comport, m_BaudRate))
                {

                    UpdateConnectionStatus(ConnectionStatus.CONNECTING);

                    // Wait until connected
                    for (int counter = 0; counter < 100; counter++)
                    {
                        Thread.Sleep(10);
                        if (m_connectionStatus != ConnectionStatus.CONNECTING)
                        {
                            if (m_connectionStatus == ConnectionStatus.INITIALISING)
                                return true;
                            else
                                return false;
                        }
                    }

                }

                

            }

            return false;
        }

        /// <summary>
        /// Runs only when AutoSetClockAtConnection is set and the device has a ClockObject. It
        /// sends the PC's local date, hours and minutes, without seconds; for example, 15 March is
        /// sent as Day 14 and Month 2.
        /// </summary>
        private void SynchClock()
        {
            // Syncronize clock
            if (m_AutoSetClockAtConnection)
            {
                GallatecObjects.ClockObject velClock = (GallatecObjects.ClockObject)GetGallatecObject(typeof(GallatecObjects.ClockObject));
                if (velClock != null)
                {
                    DateTime now = DateTime.Now;
                    VScanDate velDate = new VScanDate();
                    velDate.Day = now.Day-1;            // VScan day counter start from 0
                    velDate.Month = now.Month-1;        // VScan month counter start from 0
                    velDate.Year = now.Year;
                    velClock.CurrentDate = velDate;

                    VScanTime velTime = new VScanTime();
                    velTime.Minutes = now.Minute;
                    velTime.Hours = now.Hour;
                    velClock.CurrentTime = velTime;
                }
            }
        }
    }

}
