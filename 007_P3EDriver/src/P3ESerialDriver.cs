/*
 * Drives the master side of a polled serial link: it opens a port with 8 data bits, even parity
 * and one stop bit, then keeps polling a slave with two-byte tokens or framed messages and answers
 * the slave's frames with ACK or NACK. There are two entry points: a one-shot timer and the port's
 * data-received handler. Every write through SendData pushes the timer back by 500 ms, so
 * recTimeout polls only after that much silence, while slave ACK, NACK and token replies trigger
 * the next poll directly. Outgoing payloads wait in a three-entry queue or a single confirmed
 * slot; CreateMsg frames them and PollSlave resends them until an ACK clears them or five seconds
 * pass. Incoming bytes gather until VerifyMsg reports a complete frame, whose payload is raised
 * through DataReceived and optionally queued for Receive. A no-response counter turns replies and
 * timeouts into NodePresenceChanged events, and any Error log line closes the port and raises
 * FatalErrorReceived.
 */
using System;
using System.Linq;
using System.Collections;
using System.Text;
using System.Threading;
using System.IO.Ports;
using System.IO;

namespace P3EDriver
{
    /// <summary>
    /// One instance owns one port. The port's event thread and the timer's pool thread both run its
    /// methods. lock(this), lock(sendMsgQueue) and lock(receiveMsgQueue) guard the send slots and
    /// the two queues.
    /// </summary>
    public class P3ESerialDriver
    {
        //Private Enum
        private enum P3EMsgType
        {
            /// <summary>
            /// Each value is the second byte of the matching two-byte token below;
            /// eventDataReceived dispatches incoming buffers by casting byte 1 to this type.
            /// </summary>
            SlaveMsg = 0x4e,
            SlaveAck = 0x61,
            SlaveNack = 0x91,
            SlaveNts = 0x2e,
            MasterMsg = 0x31,
            MasterAck = 0x7e,
            MasterNack = 0xae,
            MasterNts = 0x11
        }

        //Public Enums
        public enum LogMsgType
        {
            Incoming,
            Outgoing,
            Token,
            Normal,
            Warning,
            Error
        }
        /// <summary>
        /// Log prints every line in any mode but Off. Error mode also repeats Error messages
        /// without a timestamp, and File additionally redirects the console to P3ELog.txt through
        /// setLogToFile.
        /// </summary>
        public enum LogMode
        {
            Off,
            Error,
            Info,
            Debug,
            File
        }
        /// <summary>
        /// Init holds until the first successful OpenComport sets Start; after that,
        /// updateNoResponseCounter moves the status between Connected and Lost through
        /// NotifyNodePresent.
        /// </summary>
        public enum ConnStatus
        {
            Init,
            Start,
            Connected,
            Lost
        }
        /// <summary>
        /// Records what was written last. Only the ACK handler reads it: an ACK settles the
        /// outstanding message only when the last write was MessageSend.
        /// </summary>
        private enum SendStatus
        {
            Closed,
            Idle,
            TokenSend,
            MessageSend,
            AckNackSend
        }

        //Public Event Expressions
        public delegate void DataReceivedEventHandler(byte[] message);
        public delegate void FatalErrorEventHandler(string msg);
        public delegate void NodePresenceChangedHandler(ConnStatus status);
        /// <summary>
        /// DataReceived is raised on the port's event thread with the verified payload, before the
        /// ACK for that frame is written.
        /// </summary>
        public event DataReceivedEventHandler DataReceived;
        public event FatalErrorEventHandler FatalErrorReceived;
        public event NodePresenceChangedHandler NodePresenceChanged;

        //Stored Event Expressions
        public event FatalErrorEventHandler tmpFatalErrorReceived;
        /// <summary>
        /// FreezeConnection copies the three live events into these fields, and UnFreezeConnection
        /// copies them back.
        /// </summary>
        public event NodePresenceChangedHandler tmpNodePresenceChanged;
        public event DataReceivedEventHandler tmpDataReceived;


        private const int MAX_MSG_LENGTH = 256;
        //Private MASTER tokens
        private byte[] masterNts = { 0x5c, 0x11 };
        /// <summary>
        /// Each token is the start byte 0x5c followed by a type byte from P3EMsgType; masterNts is
        /// the plain poll, and masterAck and masterNack answer slave frames.
        /// </summary>
        private byte[] masterMsg = { 0x5c, 0x31 };
        private byte[] masterAck = { 0x5c, 0x7e };
        private byte[] masterNack = { 0x5c, 0xae };
        //Private SLAVE token
        private byte[] slaveNts = { 0x5c, 0x2e };
        private byte[] slaveMsg = { 0x5c, 0x4e };
        private byte[] slaveAck = { 0x5c, 0x61 };
        private byte[] slaveNack = { 0x5c, 0x91 };

        //Private variables
        private SendStatus sendStatus = SendStatus.Idle;
        private SerialPort comport;
        private LogMode logMode = LogMode.Off;
        /// <summary>
        /// When true, verified incoming payloads are also kept in receiveMsgQueue for Receive;
        /// DataReceived fires either way.
        /// </summary>
        private bool m_QueueActive = false;
        private Queue receiveMsgQueue;
        private Queue sendMsgQueue;
        /// <summary>
        /// Framed bytes of the message in flight, resent by PollSlave on every poll until the ACK
        /// handler, releaseSendMsg or the five-second lifetime empties it. An empty array means
        /// nothing is in flight.
        /// </summary>
        private byte[] sendMsg = new byte[0];
        /// <summary>
        /// Raw payload slot used by SendConfirmed; an empty array marks it free. While it is
        /// filled, PollSlave frames and sends it ahead of the plain queue.
        /// </summary>
        private byte[] sendMsgConfirmed = new byte[0];
        /// <summary>
        /// Set to true only by the ACK handler when it clears the confirmed slot. SendConfirmed
        /// resets it when it fills the slot and returns it once the slot is empty again.
        /// </summary>
        private bool sendMsgAcked = false;
        // True while the message in flight (sendMsg) is the confirmed one, so only its ACK settles it.
        private bool sendMsgIsConfirmed = false;
        /// <summary>
        /// Once receiveMsgQueue holds this many payloads, every further slave frame is answered
        /// with NACK until Receive drains the queue.
        /// </summary>
        static int RECEIVE_MSG_QUEUE_SIZE = 10;
        /// <summary>
        /// Send gives up after about 2 s if the queue stays at this many entries.
        /// </summary>
        static int SEND_MSG_QUEUE_SIZE = 3;
        /// <summary>
        /// DateTime ticks are 100 ns, so 50,000,000 ticks is 5 s. The time counts from when
        /// PollSlave framed the message, not from its latest resend.
        /// </summary>
        static long SEND_MSG_TIMEOUT_TICKS = 50000000;
        /// <summary>
        /// Reaching eight by timeouts reports the node Lost; each reply counts the same counter
        /// back down by one.
        /// </summary>
        static int MAX_NO_RESPONSE_COUNTER = 8;
        /// <summary>
        /// Milliseconds of silence after the last write before recTimeout polls again.
        /// </summary>
        static int TOKEN_TIMEOUT = 500;
        /// <summary>
        /// Starting value after open, Lost or Start. For example, from 4, four replies with no
        /// timeout between them bring the counter to 0 and report Connected.
        /// </summary>
        static int INIT_NORESPONSE_COUNTER = 4;
        private int noResponseCounter = 0;
        private ConnStatus connStatus = ConnStatus.Init;
        private bool p3eNetOpen = false;
        /// <summary>
        /// Token replies logged since the last printed line; Log prints this count ahead of the
        /// next non-token line instead of printing one line per token.
        /// </summary>
        private int tokenCount = 0;
        /// <summary>
        /// Raw bytes gathered from the port until a frame can be judged. msgReceivedIndex counts
        /// the valid bytes, and setting it to 0 discards them without shrinking the array.
        /// </summary>
        private byte[] msgReceived = new byte[0];
        private int msgReceivedIndex = 0;
        /// <summary>
        /// Console writer restored when file logging is switched off.
        /// </summary>
        private TextWriter defaultTextWriter = Console.Out;
        /// <summary>
        /// One-shot poll timer. OpenComport creates it, resetTimeout moves its due time and
        /// CloseComport disposes it.
        /// </summary>
        private System.Threading.Timer timer;
        private long sendMsgTime = 0;

        //Constructor
        public P3ESerialDriver()
        {
            try
            {
                comport = new SerialPort();
                receiveMsgQueue = new Queue();
                sendMsgQueue = new Queue();
                m_QueueActive = false;
                sendMsg = new byte[0];
                sendMsgConfirmed = new byte[0];
                msgReceived = new byte[0];
                msgReceivedIndex = 0;
                // The handlers are attached once here. OpenComport reuses the same SerialPort
                // object, so they stay attached across reopens.
                comport.DataReceived += new SerialDataReceivedEventHandler(eventDataReceived);
                comport.ErrorReceived += new SerialErrorReceivedEventHandler(eventComportError);
                comport.Disposed += new EventHandler(eventDisposedEventHandler);
                logMode = LogMode.Off;
                // With logging off nothing is redirected; this call just sets Console.Out back to
                // the writer saved at field initialisation.
                setLogToFile(false);
                p3eNetOpen = false;
            }
            catch (Exception e)
            {
                Console.WriteLine("P3ESerialDriver: " + e);
            }
        }


        //Public methods

        //Getting Available Ports 
        public static string[] GetAvailableComports()
        {
            // Returns the system's port names, or an empty array instead of an exception if the
            // query fails.
            try
            {
                string[] availablePorts = SerialPort.GetPortNames();
                return availablePorts;
            }
            catch (Exception e)
            {
                Console.WriteLine("GetAvailableComports: " + e);
                return new string[0];
            }
        }

        //Test The Availability of the Comport
        public bool IsComportAvailable(string comport)
        {
            try
            {
                // The parameter hides the comport field, so here comport is the requested name. A
                // null name, or one of three characters or fewer, is rejected without asking the
                // system.
                if (comport == null) { return false; }
                if (comport.Length <= 3) { return false; }

                string[] availablecomport = GetAvailableComports();
                foreach (string com in availablecomport)
                {
                    // The match is exact and case-sensitive against the names GetAvailableComports
                    // returns.
                    if (com.Equals(comport)) { return true; }
                }
                return false;
            }
            catch (Exception e)
            {
                Console.WriteLine("IsComportAvailable: " + e);
                return false;
            }
        }

        //Opening Comport
        public bool OpenComport(string comportName, int baudRate)
        {
            // Closing first disposes the timer of an open session and clears p3eNetOpen, so the
            // handlers ignore the port until the reset steps at the end have run.
            CloseComport();
            //Serial port parameters initialization
            try
            {
                comport.BaudRate = baudRate;

                //This will be inside try catch block since in mono its failing. Setting DataBits before PortName (2017)
                comport.DataBits = 8;

                // Parsing "1" selects StopBits.One and "Even" selects Parity.Even; together with 8
                // data bits this fixes the character format the slave must use.
                comport.StopBits = (StopBits)Enum.Parse(typeof(StopBits), "1");
                comport.Parity = (Parity)Enum.Parse(typeof(Parity), "Even");
                // Reads and writes fail after 500 ms. A failed write in SendData is logged as an
                // Error, which closes the port.
                comport.ReadTimeout = 500;
                comport.WriteTimeout = 500;

                // An empty name falls back to COM1; a null name throws here and ends in the catch,
                // which returns false.
                if (comportName.Length > 0)
                {
                    comport.PortName = comportName;
                }
                else
                {
                    comport.PortName = "COM1";
                }
                String oPortName = comport.PortName;
                Log(LogMsgType.Normal, "Portname  " + oPortName);

                comport.Open();
            }
            catch (Exception ex)
            {
                // An Error log also marks the node Lost and calls CloseComport, so a failed open
                // leaves the driver closed.
                Log(LogMsgType.Error, "eventDataReceived: " + ex);
                return false;
            }

            // The first poll fires 10 ms after opening. The period is infinite, so every later
            // tick is scheduled by resetTimeout.
            timer = new System.Threading.Timer(new System.Threading.TimerCallback(recTimeout), null, 10, Timeout.Infinite);

            //Clearing the Received Queue. 
            //So we will received the fresh otherwise it will have Data from the last Open
            lock (receiveMsgQueue)
            {
                try { receiveMsgQueue.Clear(); }
                finally { }
            }

            // Setting p3eNetOpen lets recTimeout and eventDataReceived act. The lines after it
            // restart the node search and empty both send slots, so a message pending from an
            // earlier session is dropped.
            p3eNetOpen = true;
            noResponseCounter = INIT_NORESPONSE_COUNTER;
            // connStatus is set directly, not through NotifyNodePresent, so no NodePresenceChanged
            // event is raised for Start.
            connStatus = ConnStatus.Start;
            tokenCount = 0;
            releaseSendMsg();
            sendStatus = SendStatus.Idle;
            sendMsgTime = 0;
            sendMsg = new byte[0];
            sendMsgConfirmed = new byte[0];
            return true;
        }

        public bool IsOpen()
        {
            try
            {
                // Both must hold, because p3eNetOpen is set only after the port opens and is
                // cleared by every CloseComport.
                return ((comport.IsOpen) && (p3eNetOpen));
            }
            catch (Exception ex)
            {
                Console.WriteLine("IsOpen exception: " + ex);
                return false;
            }
        }

        public bool IsNodePresent()
        {
            // Only Connected counts; Init, Start and Lost all read as absent.
            return connStatus.Equals(ConnStatus.Connected);
        }

        //Closing Comport
        public void CloseComport()
        {
            
            // With the port already closed, only p3eNetOpen and sendStatus change.
            Log(LogMsgType.Normal, "Closing COMPORT " + comport + "....");
            try
            {
                if (comport.IsOpen)
                {
                    Log(LogMsgType.Normal, "COMPORT is open");
                    // Disposing the timer stops further recTimeout polls. A later resetTimeout
                    // then throws ObjectDisposedException, which is logged as an Error.
                    timer.Dispose();
                    Log(LogMsgType.Normal, "Dispose called");
                    comport.Dispose();
                    Log(LogMsgType.Normal, "Close called");
                    comport.Close();
                    Log(LogMsgType.Normal, "Close ended");
                }
            }
            catch (Exception ex)
            {
                Log(LogMsgType.Error, "Close comport: " + ex);
            }
            // With p3eNetOpen cleared, recTimeout, PollSlave and eventDataReceived return at once
            // until the next OpenComport.
            p3eNetOpen = false;
            sendStatus = SendStatus.Closed;
            
            

        }

        //receiving the data
        public byte[] Receive()
        {
            // Never waits: it returns the oldest queued payload, or null when the queue is empty.
            // Payloads are queued only while EnableQueue is in effect.
            lock (receiveMsgQueue)
            {
                byte[] message = null;
                try
                {
                    if (receiveMsgQueue.Count > 0)
                    {
                        message = (byte[])receiveMsgQueue.Dequeue();
                        return (message);
                    }
                }
                finally
                {
                }
                return null;
            }
        }

        public bool Send(byte[] msg)
        {
            // Retries 400 times with 5 ms sleeps, so the caller waits up to about 2 s for room in
            // the three-entry queue. True means queued, not delivered. The array is queued by
            // reference and framed only when PollSlave dequeues it, so changes made to it before
            // then are sent.
            int times = 400;
            while (times > 0)
            {
                if (SendQueued(msg))
                {
                    return (true);
                }
                Thread.Sleep(5);
                times--;
            }
            return (false);
        }

        /// <summary>
        /// The first loop claims the single confirmed slot, waiting up to about 2 s for an earlier
        /// confirmed message to leave it. Because msg is copied, later changes to the caller's
        /// array do not affect what is sent.
        /// </summary>
        public bool SendConfirmed(byte[] msg)
        {
            int times = 400;
            while (times > 0)
            {
                lock (this)
                {
                    if (sendMsgConfirmed.Length == 0)
                    {
                        sendMsgConfirmed = new byte[msg.Length];
                        Array.Copy(msg, sendMsgConfirmed, msg.Length);
                        sendMsgAcked = false;
                        break;
                    }
                }
                Thread.Sleep(5);
                times--;
            }
            // Reaching zero means msg was never copied into the slot; only this log line records
            // that before the second wait begins.
            if (times == 0)
            {
                Log(LogMsgType.Normal, "sendMsgConfirmed previous message wait timeout " + ByteArrayToHexString(msg));
            }
            times = 400;
            // Waits up to 2 s for the slot to clear: confirmed when the ACK handler cleared it, not
            // when a reconnect released it.
            while (times > 0)
            {
                lock (this)
                {
                    if (sendMsgConfirmed.Length == 0)
                    {
                        return (sendMsgAcked);
                    }
                }
                Thread.Sleep(5);
                times--;
            }
            //Releasing the message if it lives in the Sendmessagebuffer too long
            Log(LogMsgType.Normal, "Send timeout: Message released ");
            // releaseSendMsg empties both slots, so a plain queued message in flight at this
            // moment is dropped too, and sendMsgAcked stays false.
            releaseSendMsg();
            return (false);
        }

        /// <summary>
        /// Write-only. Every assignment also switches file redirection on or off, so setting any
        /// mode other than File closes an open log file.
        /// </summary>
        public LogMode SetLogMode
        {
            set
            {
                logMode = value;
                if (logMode.Equals(LogMode.File))
                {
                    setLogToFile(true);
                }
                else
                {
                    setLogToFile(false);
                }
            }
        }

        /// <summary>
        /// While frozen, the driver keeps polling, ACKing and queuing frames; only the three events
        /// go unraised. Presence changes still update connStatus.
        /// </summary>
        public void FreezeConnection()
        {
            tmpFatalErrorReceived = FatalErrorReceived;
            tmpNodePresenceChanged = NodePresenceChanged;
            tmpDataReceived = DataReceived;
            DataReceived = null;
            FatalErrorReceived = null;
            NodePresenceChanged = null;
        }

        public void UnFreezeConnection()
        {
            // Restores what FreezeConnection stored. Without an earlier freeze, the stored fields
            // are null and all three events end up with no handlers.
            FatalErrorReceived = tmpFatalErrorReceived;
            NodePresenceChanged = tmpNodePresenceChanged;
            DataReceived = tmpDataReceived;
            // send events to re-establish the presence of the node, but only if the 
            // connection is really established
            if (connStatus.Equals(ConnStatus.Connected))
            {
                // NotifyNodePresent ignores a status equal to the current one, so Lost is sent
                // first to make Connected a change that reaches the restored handler. With a
                // handler present, the Lost step also resets noResponseCounter to 4.
                NotifyNodePresent(ConnStatus.Lost);
                NotifyNodePresent(ConnStatus.Connected);
            }
        }


        /// <summary>
        /// Clearing first means Receive only returns payloads verified after this call.
        /// </summary>
        public void EnableQueue()
        {
            lock (receiveMsgQueue)
            {
                try { receiveMsgQueue.Clear(); }
                finally { }
            }
            m_QueueActive = true;
        }

        public void DisableQueue()
        {
            // Payloads already queued stay available to Receive; only new ones stop being added.
            m_QueueActive = false;
        }

        //Private Methods
        private void releaseSendMsg()
        {
            // Empties both slots under the same lock that PollSlave and the ACK handler use. It
            // does not set sendMsgAcked, so a SendConfirmed waiting on the slot then returns
            // false.
            lock (this)
            {
                sendMsg = new byte[0];
                Log(LogMsgType.Normal, "Msg released in releaseSendMsg.." + ByteArrayToHexString(sendMsgConfirmed));
                sendMsgConfirmed = new byte[0];
            }
        }

        //Converting the Hex String to the ByteArray
        private byte[] HexStringToByteArray(string s)
        {
            //Remove the spaces
            s = s.Replace(" ", "");

            // Spaces are removed and each pair of hex digits becomes one byte, so "5C 31" gives
            // {0x5C, 0x31}. An odd digit count makes the last Substring call throw.
            byte[] buffer = new byte[s.Length / 2];

            for (int i = 0; i < s.Length; i += 2)
                buffer[i / 2] = Convert.ToByte(s.Substring(i, 2), 16);

            return buffer;
        }

        //Converting the ByteArray to  Hex string
        private string ByteArrayToHexString(byte[] data)
        {
            //Return if no data is available
            if (data == null)
            {
                return null;
            }
            else
            {
                // Each byte becomes two digits plus a space, uppercased at the end. For example,
                // {0x5C, 0x0A} yields "5C 0A " with a trailing space, and an empty array yields an
                // empty string.
                StringBuilder output = new StringBuilder(data.Length * 3);

                foreach (byte _byte in data)
                {
                    output.Append(Convert.ToString(_byte, 16).PadLeft(2, '0').PadRight(3, ' '));
                }
                return output.ToString().ToUpper();
            }
        }

        /// <summary>
        /// Console.SetOut redirects every Console.WriteLine in the process, not only this driver's.
        /// P3ELog.txt is opened in the working directory and overwritten each time file logging is
        /// enabled.
        /// </summary>
        private void setLogToFile(bool enable)
        {
            if (enable)
            {
                defaultTextWriter = Console.Out;
                StreamWriter flt = new StreamWriter("P3ELog" + ".txt");
                Console.SetOut(flt);
            }
            else
            {
                // Closes the log file writer, if Console holds one, before restoring the saved one.
                if (Console.Out != defaultTextWriter) Console.Out.Close();
                Console.SetOut(defaultTextWriter);
                System.IO.Stream stdout = Console.OpenStandardOutput();
            }
        }

        /// <summary>
        /// Besides printing, an Error message triggers actions in every log mode: it reports the
        /// node Lost, raises FatalErrorReceived if the network was open, and closes the port.
        /// </summary>
        private void Log(LogMsgType msgtype, string msg)
        {
            if (logMode != LogMode.Off)
            {
                DateTime currentTime = DateTime.Now;
                String stime = String.Format("{0:d2}:{1:d2}:{2:d2}.{3:d3} ",
                  currentTime.Hour, currentTime.Minute, currentTime.Second, currentTime.Millisecond);
                // Token lines are only counted; the count appears ahead of the next non-token
                // line, so a steady poll loop shows as one "tokens: N" line.
                if (msgtype.Equals(LogMsgType.Token))
                {
                    tokenCount++;
                }
                else
                {
                    if (tokenCount > 0)
                    {
                        Console.WriteLine(stime + "   tokens: " + tokenCount);
                        tokenCount = 0;
                    }
                    if (msgtype == LogMsgType.Outgoing)
                    {
                        int msgsize = msg.Length;
                        // Hex text has three characters per byte, so 15 characters means at least
                        // five bytes. Two-byte tokens never get here, because SendData logs only
                        // writes longer than two bytes.
                        if (msgsize >= 15)
                        {
                            Console.WriteLine(stime + ">  " + msg);
                        }
                    }
                    else
                    {
                        Console.WriteLine(stime + msg);
                    }
                }
            }
            if (msgtype.Equals(LogMsgType.Error))
            {
                if (logMode.Equals(LogMode.Error))
                {
                    Console.WriteLine(msg);
                }
                // FatalErrorReceived is skipped when p3eNetOpen is already false, as during a
                // failed OpenComport, which closed the port first.
                NotifyNodePresent(ConnStatus.Lost);
                if ((p3eNetOpen) && (FatalErrorReceived != null))
                {
                    FatalErrorReceived(msg);
                }
                CloseComport();
            }
        }

        private void NotifyNodePresent(ConnStatus stat)
        {
            Log(LogMsgType.Normal, "Notify node status ...");

            // Only a change is acted on. The handler runs before connStatus is updated, so
            // IsNodePresent called inside it returns the previous state. The counter resets to 4
            // on Lost or Start happen only when a handler is subscribed.
            if (!stat.Equals(connStatus))
            //tillstndet har ndrats
            {
                if (NodePresenceChanged != null)
                {
                    //Invoker!!!
                    NodePresenceChanged(stat);

                    if (stat.Equals(ConnStatus.Connected))
                    {
                        Log(LogMsgType.Warning, "Node found");
                    }
                    else if (stat.Equals(ConnStatus.Lost))
                    {
                        noResponseCounter = INIT_NORESPONSE_COUNTER;
                        Log(LogMsgType.Warning, "Node lost");
                    }
                    else if (stat.Equals(ConnStatus.Start))
                    {
                        noResponseCounter = INIT_NORESPONSE_COUNTER;
                        Log(LogMsgType.Warning, "Node search");
                    }
                }
                else
                {
                    Log(LogMsgType.Normal, "NodePresenceChanged not true: " + "status=" + stat);
                }

                connStatus = stat;
            }
            else
            {
                Log(LogMsgType.Normal, "Notify status not changed and ignored.");
            }
        }

        /// <summary>
        /// Never waits: it queues the caller's array only while fewer than three entries are
        /// waiting and returns false otherwise, leaving retries to Send.
        /// </summary>
        private bool SendQueued(byte[] msg)
        {
            lock (sendMsgQueue)
            {
                if (sendMsgQueue.Count < SEND_MSG_QUEUE_SIZE)
                {
                    sendMsgQueue.Enqueue(msg);
                    return (true);
                }
                return (false);
            }
        }

        private void SendData(byte[] data)
        {
            try
            {
                if (comport.IsOpen && data != null)
                {
                    comport.Write(data, 0, data.Length);
                    if (data.Length > 2)
                    {
                        Log(LogMsgType.Outgoing, ByteArrayToHexString(data));
                    }
                    // Every successful write, whether token or frame, moves the poll timer 500 ms
                    // ahead, so recTimeout fires only after that much silence from this side.
                    resetTimeout(TOKEN_TIMEOUT);
                }
            }
            catch (Exception ex)
            {
                // Any exception, including a write timeout, goes through Log as an Error and
                // closes the port.
                Log(LogMsgType.Error, "SendData: " + ex);
            }
        }

        /// <summary>
        /// Every reported serial error is fatal: the Error log closes the port and raises
        /// FatalErrorReceived.
        /// </summary>
        private void eventComportError(object sender, SerialErrorReceivedEventArgs e)
        {
            Log(LogMsgType.Error, "comport error " + e.ToString());
        }

        private void eventDisposedEventHandler(object sender, EventArgs e)
        {
            // Logged as a Warning, so the disposal done in CloseComport is not itself a fatal
            // error.
            Log(P3ESerialDriver.LogMsgType.Warning, "comport disposed  " + e.ToString());
        }

        /// <summary>
        /// Writes one thing per call, in fixed priority: the message in flight, else the framed
        /// confirmed slot, else the next framed queued message, else the poll token.
        /// </summary>
        private void PollSlave()
        {
            if (!p3eNetOpen)
            {
                return;
            }
            try
            {
                byte[] msgInstance;
                lock (this)
                {
                    if (sendMsg.Length > 0)
                    {
                        //Timeout for sending messages a mssage will live for time specified in SEND_MSG_TIMEOUT_TICKS
                        DateTime now = DateTime.Now;
                        // Resends keep the original sendMsgTime, so a message that is never ACKed
                        // is dropped 5 s after it was first framed. A confirmed payload is then
                        // framed again just below with a fresh time, while a queued one is gone.
                        if (now.Ticks > sendMsgTime + SEND_MSG_TIMEOUT_TICKS)
                        {
                            sendMsg = new byte[0];
                        }
                        else
                        {
                            SendData(sendMsg);
                            sendStatus = SendStatus.MessageSend;
                            return;
                        }
                    }

                    ////Confirmed message start
                    msgInstance = null;
                    if (sendMsgConfirmed.Length > 0)
                    {
                        msgInstance = CreateMsg(sendMsgConfirmed);
                    }
                    if (msgInstance != null)
                    {
                        sendMsg = msgInstance;
                        // This flag tells the ACK handler that the message in flight is the
                        // confirmed one, so its ACK may clear the slot.
                        sendMsgIsConfirmed = true;
                        sendMsgTime = DateTime.Now.Ticks;
                        sendStatus = SendStatus.MessageSend;
                        SendData(sendMsg);
                        return;
                    }
                }
                ////Confirmed end

                lock (sendMsgQueue)
                {
                    // With nothing to send, the token is written. The slave's token reply lowers
                    // the no-response counter and triggers the next poll.
                    if (sendMsgQueue.Count == 0)
                    {
                        sendStatus = SendStatus.TokenSend;
                        SendData(masterNts);
                    }
                    else
                    {
                        // If CreateMsg returns null for a dequeued message (an empty array), that
                        // message is discarded and nothing is written on this call.
                        msgInstance = CreateMsg((byte[])sendMsgQueue.Dequeue());
                        if (msgInstance != null)
                        {
                            lock (this)
                            {
                                sendMsg = msgInstance;
                                sendMsgIsConfirmed = false;
                                sendMsgTime = DateTime.Now.Ticks;
                                sendStatus = SendStatus.MessageSend;
                                SendData(sendMsg);
                            }
                        }
                    }
                }
            }
            catch (System.TimeoutException ex)
            {
                // Only TimeoutException is caught here; SendData handles its own write failures.
                Log(LogMsgType.Error, "Polling slave Timeout exception: " + ex);
            }
        }

        //Poll timeout handling. This is a failure because slave has silent data in clear air
        //ska ske varje gng timern lper ur, 0,5 sekunder
        private void recTimeout(object state)
        {
            // Runs on the timer thread 10 ms after opening, and later only after 500 ms without a
            // write. A silent slave is therefore polled twice a second, and each such tick counts
            // one no-response. Returning while closed leaves the timer unscheduled.
            if (!p3eNetOpen)
            {
                return;
            }
            //Serial message slave anlaggning svarar inte.

            //Dennas anrop ska enbart ske i de fall polling inte fungerar alls. Irl ska inga timeouts ske nr anlggningen pollas.
            Log(LogMsgType.Normal, "rec timeout !! ");
            Log(LogMsgType.Normal, "Start poll..");
            PollSlave();
            Log(LogMsgType.Normal, "End poll..");
            updateNoResponseCounter(false);
            resetTimeout(TOKEN_TIMEOUT);
        }

        /// <summary>
        /// The counter goes down by one per reply, floored at 0, and up by one per timeout, capped
        /// at 8. For example, from 0, eight timeouts without replies report Lost; after open it is
        /// 4, so four net replies report Connected.
        /// </summary>
        private void updateNoResponseCounter(bool response)
        {
            if (response)
            {
                //Vi fick ett svar. Vi minskar nu v en eventuell rkning av inte-svar (*).
                if (noResponseCounter > 0)
                {
                    // Connected is reported only on the step from 1 to 0; further replies at 0
                    // change nothing.
                    if (--noResponseCounter == 0)
                    {
                        //(*) allting vlfungerande nu - Then notify this is so, to the user of this class.
                        NotifyNodePresent(ConnStatus.Connected);
                    }
                }
            }
            else
            {
                //Vi fick inget svar. Vi kar rkningen av inte-svar.
                Log(LogMsgType.Normal, "No response counter = " + noResponseCounter);

                if (noResponseCounter < MAX_NO_RESPONSE_COUNTER)
                {
                    noResponseCounter++;
                    // Lost is reported only on reaching 8; at 8, further timeouts leave the
                    // counter unchanged.
                    if (noResponseCounter == MAX_NO_RESPONSE_COUNTER)
                    {
                        //frfrgat eller fr mnga upprepningar av inte-svar: notify this is so, to the user of this class.
                        NotifyNodePresent(ConnStatus.Lost);
                        //inget komisch hr pga att en timeout p COMPORT orsakat token error,
                        //I s fall ska vi INTE sluta skicka tokens till nod.
                    }
                }
            }
        }

        /// <summary>
        /// Reschedules the single one-shot tick. After CloseComport has disposed the timer, this
        /// throws ObjectDisposedException, which is logged as an Error and runs CloseComport again.
        /// </summary>
        private void resetTimeout(long timeout)
        {
            try
            {
                timer.Change(timeout, Timeout.Infinite);
            }
            catch (ObjectDisposedException ex)
            {
                Log(LogMsgType.Error, "resetTimeout: " + ex);
            }
        }

        //////////////////////////
        //
        // Skapa data frame
        //

        private byte[] CreateMsg(byte[] msgdata)
        {
            // In the worst case every byte after the first two is 0x5c and doubled, so twice the
            // unescaped length always fits in buffer2.
            byte[] buffer1 = new byte[msgdata.Length + 3 + 2];
            byte[] buffer2 = new byte[buffer1.Length * 2];
            short aux = 0;
            short checksum = 0;

            // An empty payload produces null, which PollSlave treats as nothing to send.
            if (msgdata.Length > 0)
            {
                //Setting the first 3 bytes of the Raw data
                buffer1[0] = (byte)0x5c;
                buffer1[1] = (byte)P3EMsgType.MasterMsg;
                // The length byte holds payload length minus one, so payloads of 1 to 256 bytes
                // can be represented.
                buffer1[2] = (byte)(msgdata.Length - 1);

                //Createing copy byte array for checksum creation
                Array.Copy(msgdata, 0, buffer1, 3, msgdata.Length);

                //Calculating the checksum
                for (int i = 0; i < buffer1.Length - 2; i++)
                {
                    //Updating the checksum
                    checksum += buffer1[i];

                    //we do not check the 1-st and 2-nd bytes. 
                    if (i > 1 && buffer1[i] == 0x5c)
                    {
                        //It needs to be validated with END and SPECIAL bytes
                        //In this case it is a SPECIAL byte
                        //Hence this byte needs to be duplicated
                        checksum += 0x5c;
                    }
                }

                //Appending the checksum
                buffer1[buffer1.Length - 2] = (byte)((checksum >> 8) & 0xff);
                // The sum covers the start, type, length and payload bytes, counting each 0x5c
                // from index 2 on twice, as it will appear on the wire. It wraps at 16 bits and is
                // stored high byte first. The checksum bytes are escaped below but never summed.
                buffer1[buffer1.Length - 1] = (byte)(checksum & 0xff);

                // Example: payload {0x01, 0x5C} gives 5C 31 01 01 5C plus checksum
                // 0x5C+0x31+0x01+0x01+0x5C+0x5C = 0x0147, so the wire bytes are 5C 31 01 01 5C 5C
                // 01 47. The first two bytes are never doubled, which keeps the start marker
                // single.
                for (int i = 0; i < buffer1.Length; i++)
                {
                    //duplicating the byte if it is a SPECIAL byte
                    buffer2[aux++] = buffer1[i];

                    //we do not check the 1-st and 2-nd bytes.
                    if (i > 1 && buffer1[i] == 0x5c)
                    {
                        //its a reserved byte, we need to duplicate that
                        buffer2[aux++] = 0x5c;
                    }
                }
                // aux is the escaped length; copying into an exact-size array drops the unused
                // tail of buffer2.
                byte[] buffer3 = new byte[aux];

                //Createing the copy of the resultant message
                Array.Copy(buffer2, 0, buffer3, 0, buffer3.Length);

                return buffer3;
            }
            return null;
        }


        //////////////////////////
        //
        // Validera mottagen struktur/data frame
        //
        //skda MSG buffern utan duplicat

        private byte[] VerifyMsg(byte[] buffer, ref bool complete)
        {
            // Removes the escaping from a raw frame in buffer and checks its checksum. complete
            // turns true only once the payload and both checksum bytes are present. Null with
            // complete false means more bytes are needed; null with complete true means a checksum
            // mismatch.
            byte[] data = new byte[buffer.Length];
            int realchecksum = 0;
            int receivedIndex = 0;
            bool specialchar = false;

            // Shorter buffers are treated as incomplete without scanning.
            if (buffer.Length >= 5)
            {
                // The length byte is the count minus one, matching CreateMsg, so len is the
                // payload size.
                int len = buffer[2] + 1;
                // The scan stops at the frame's end, so bytes read after it are left out.
                for (int i = 0; i < (buffer.Length) && receivedIndex < len + 2; i++)
                {
                    //For byte index 0 and 1 we do not perform any validation
                    if (i >= 2)
                    {
                        //For byte index 2 we do not perform any scanning for Duplicate bytes
                        if (i == 2)
                        {
                            //For the length byte we need to  check whether its a Special byte
                            //If its a special byte we need to handle accordingly
                            if (buffer[i] == 0x5c)
                            {
                                // A 0x5c length byte is followed by its duplicate, which the next
                                // iteration skips.
                                specialchar = true;
                            }
                            realchecksum += buffer[i];
                        }
                        else
                        {
                            if (specialchar == true)
                            {
                                //This byte need not be added, hence not incrementing receivedIndex
                                specialchar = false;
                            }
                            else
                            {
                                if (buffer[i] == 0x5c)
                                {
                                    specialchar = true;
                                }
                                data[receivedIndex] = buffer[i];
                                receivedIndex++;
                            }
                            // Bytes are summed while receivedIndex is at most len. Payload bytes
                            // and their skipped duplicates count, mirroring CreateMsg; the two
                            // checksum bytes and any duplicate after them do not.
                            if (receivedIndex <= len)
                            {
                                realchecksum += buffer[i];
                            }
                        }
                    }
                    else
                    {
                        realchecksum += buffer[i];
                    }
                }

                // Example: for 5C 31 01 01 5C 5C 01 47, len is 2 and data gets 01 5C 01 47 with
                // the doubled 0x5c skipped. realchecksum is 0x0147, which matches, so {0x01, 0x5C}
                // is returned.
                if (receivedIndex == len + 2)
                {
                    complete = true;

                    // realchecksum is an int, but masking both bytes compares it as the 16-bit
                    // wrapped sum that CreateMsg produces.
                    if ((((realchecksum >> 8) & 0xff) == data[receivedIndex - 2]) &&
                        ((realchecksum & 0xff) == data[receivedIndex - 1]))
                    {
                        byte[] validData = new byte[len];
                        Array.Copy(data, validData, len);
                        //Createing the copy of the resultant message alone without the checksum
                        return validData;
                    }
                    else
                    {
                        Log(LogMsgType.Warning, "Checksum failed");
                    }
                }
            }
            return null;
        }


        private void eventDataReceived(object sender, SerialDataReceivedEventArgs e)
        {
            // While closed, arrived bytes are left unread in the port.
            if (!p3eNetOpen)
            {
                return;
            }
            byte[] newMessage;
            int receivedLength;
            try
            {
                //Read the data if any in the comport
                receivedLength = comport.BytesToRead;
                newMessage = new byte[receivedLength];
                comport.Read(newMessage, 0, receivedLength);
            }
            catch (Exception ex)
            {
                // A read failure is fatal through the Error log.
                Log(LogMsgType.Error, "eventDataReceived: " + ex);
                return;
            }
            if (newMessage == null || newMessage.Length == 0)
            {
                return;
            }
            // Appends the new bytes after the msgReceivedIndex bytes still held. A batch may carry
            // part of a frame or more than one, and judging always starts from the first byte.
            byte[] tempBuffer = new byte[msgReceivedIndex];
            Array.Copy(msgReceived, tempBuffer, msgReceivedIndex);
            msgReceived = new byte[msgReceivedIndex + newMessage.Length];
            Array.Copy(tempBuffer, msgReceived, msgReceivedIndex);
            Array.Copy(newMessage, 0, msgReceived, msgReceivedIndex, newMessage.Length);
            msgReceivedIndex += newMessage.Length;
            // Two bytes are enough to see the start and type bytes; with only one, the else branch
            // just drops a lone byte that is not 0x5c.
            if (msgReceivedIndex >= 2)
            {
                bool complete;
                byte[] validMsg, temp1, temp3;

                if (msgReceived[0] == 0x5c)
                {
                    // Every case returns, so the code after the switch runs only when byte 0 is
                    // not 0x5c. The token cases reset msgReceivedIndex, so bytes arriving after
                    // the two token bytes in the same batch are dropped.
                    switch ((P3EMsgType)msgReceived[1])
                    {
                        case P3EMsgType.SlaveAck:
                            // Any ACK counts as a reply for presence, even one that arrives when
                            // no message was sent.
                            updateNoResponseCounter(true);
                            msgReceivedIndex = 0;
                            Log(LogMsgType.Incoming, "A  ");
                            // An ACK only settles the outstanding message after a message was
                            // sent. Clearing sendMsgConfirmed here, when the message acknowledged
                            // is the confirmed one, is what lets SendConfirmed return true.
                            if (sendStatus == SendStatus.MessageSend)
                            {
                                // Need to sync access to sendMsgConfirmed
                                lock (this)
                                {
                                    sendMsg = new byte[0];
                                    if (sendMsgIsConfirmed && sendMsgConfirmed.Length > 0)
                                    {
                                        sendMsgConfirmed = new byte[0]; 
                                        sendMsgAcked = true;
                                    }
                                }
                                
                            }
                            else
                            {
                                Log(LogMsgType.Incoming, "UNEXPECTED ACK: " + ByteArrayToHexString(msgReceived));
                            }
                            // Polling straight after the reply avoids waiting for the timer, and
                            // the write pushes the timer back again.
                            PollSlave();
                            return;

                        // sendMsg is still set after a NACK, so the PollSlave below resends the
                        // same frame unless its five seconds are over. The sleep blocks the port's
                        // event thread meanwhile.
                        case P3EMsgType.SlaveNack:
                            updateNoResponseCounter(true);
                            msgReceivedIndex = 0;
                            Log(LogMsgType.Incoming, "N  ");
                            //
                            //WAIT !!!
                            //
                            Thread.Sleep(50); //This seems to be the border for when the aythentication gets timeouted.
                            PollSlave();
                            return;

                        //Upphov till onmedelbar ACK i retur

                        //Upphov till direkt Answer (String) CONTENT in retur
                        case P3EMsgType.SlaveMsg:
                            // Counted as a reply on every batch, partial ones included, so a frame
                            // spread over three reads lowers the counter three times.
                            updateNoResponseCounter(true);

                            lock (receiveMsgQueue)
                            {
                                if (receiveMsgQueue.Count < RECEIVE_MSG_QUEUE_SIZE)
                                {
                                    complete = false;
                                    // An incomplete frame leaves msgReceivedIndex unchanged, so
                                    // the next batch is appended and the whole buffer is verified
                                    // again.
                                    validMsg = VerifyMsg(msgReceived, ref complete);
                                    if (complete)
                                    {
                                        if (validMsg == null)
                                        {
                                            //Felaktig BCC coderingen skickar NACK in retur/
                                            //2012-12-12: detta loggas om upprepade gnger vlkommandet fr en ny slavinstans, slavinstansen behver i efterskt inte reagera p NACK mer n s att vi nollstller "received buffer" 
                                            Log(LogMsgType.Incoming, "<msgIndex " + msgReceivedIndex);
                                            temp1 = new byte[msgReceivedIndex];
                                            Array.Copy(msgReceived, temp1, msgReceivedIndex);
                                            Log(LogMsgType.Incoming, "<! " + ByteArrayToHexString(temp1));
                                            sendStatus = SendStatus.AckNackSend;
                                            //Opereera
                                            SendData(masterNack);
                                        }
                                        else
                                        {
                                            Log(LogMsgType.Incoming, "<  " + ByteArrayToHexString(validMsg));

                                            // The handler runs on this thread while
                                            // receiveMsgQueue is locked and before the ACK is
                                            // written, so a slow handler delays the ACK and blocks
                                            // Receive callers on other threads.
                                            if (DataReceived != null)
                                            {
                                                DataReceived(validMsg);//Invoker!!!
                                            }
                                            //Korrekt BCC coderingen skickar ACK in retur/
                                            sendStatus = SendStatus.AckNackSend;
                                            Log(LogMsgType.Normal, "A> ");
                                            //Opereera
                                            SendData(masterAck);
                                            // A payload is queued only after its ACK is written,
                                            // and only while EnableQueue is in effect.
                                            if (m_QueueActive)
                                            {
                                                receiveMsgQueue.Enqueue(validMsg);
                                            }
                                        }
                                        // No PollSlave follows the ACK or NACK of a slave frame.
                                        // The next poll comes from recTimeout 500 ms after this
                                        // write, unless another reply triggers one first, and that
                                        // tick counts one no-response.
                                        msgReceivedIndex = 0;

                                    }
                                }
                                // Discard the message if the receive buffer is full. Slave will send
                                // the message again.
                                else
                                {
                                    // The frame is NACKed without being verified, even if only
                                    // part of it has arrived.
                                    msgReceivedIndex = 0;
                                    Log(LogMsgType.Incoming, "<! Receive buffer full");
                                    sendStatus = SendStatus.AckNackSend;
                                    //Opereera
                                    Log(LogMsgType.Normal, "N> ");
                                    SendData(masterNack);
                                }
                            }
                            return;

                        case P3EMsgType.SlaveNts:
                            //Upphov till slavens NoTokenToSlave Nts meddelande in retur.
                            updateNoResponseCounter(true);
                            // A token reply is logged only as a token count and is answered at
                            // once with the next poll.
                            msgReceivedIndex = 0;
                            Log(LogMsgType.Token, "OK");
                            PollSlave();
                            return;

                        default:
                            // An unknown type byte discards the buffer without a NACK, and no
                            // reply is counted.
                            msgReceivedIndex = 0;
                            Log(LogMsgType.Incoming, "Wrong data (byte[1] invalid): " + ByteArrayToHexString(msgReceived));
                            return;

                    }
                }

                //Clear buffer if buffer does not start with 0x5c

                temp3 = new byte[msgReceivedIndex];
                // Nothing is kept: bytes after the leading junk in the same batch, including any
                // 0x5c, are dropped with it.
                Array.Copy(msgReceived, temp3, msgReceivedIndex);
                Log(LogMsgType.Incoming, "Wrong data (byte[0] != 5C): " + ByteArrayToHexString(temp3));
                msgReceivedIndex = 0;
            }
            else
            {
                // A single 0x5c is kept to wait for its type byte; any other single byte is
                // dropped.
                if (msgReceived[0] != 0x5c)
                {
                    //Det kommer skrp utanfr ram. Troligtvis efter MSGACK.
                    //Har skrpet kommer in en (?) byte i taget. msgReceived ackumuleras.
                    //Nr sedan ett komplett meddelandeb#rjar inkommer rensas msgReceived.
                    msgReceivedIndex = 0;
                    Log(LogMsgType.Incoming, " (..) " + ByteArrayToHexString(msgReceived));
                }
            }
        }
    }
}
