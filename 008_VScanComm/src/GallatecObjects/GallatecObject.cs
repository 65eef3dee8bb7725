using System;
using System.Threading;

namespace VScanComm.GallatecObjects
{
    /// <summary>
    /// abstract class of a general GallatecObject
    /// </summary>
    public abstract class GallatecObject
    {
        private static byte NO_PROPERTY = 100;

        public const int OBJECTID_IDENTITY = 0x00;
        public const int OBJECTID_LOGICAL_ADDRESS = 0x01;
        public const int OBJECTID_APPLICATION_FIRMWARE = 0x02;
        public const int OBJECTID_BOOT_FIRMWARE = 0x03;
        public const int OBJECTID_DIAGNOSIS = 0x06;
        public const int OBJECTID_ANTENNA = 0x2713;
        public const int OBJECTID_TAGREADER = 0x2714;
        public const int OBJECTID_LCD_CONTROLLER = 0x2719;
        public const int OBJECTID_BATTERY_MANAGER = 0x271A;
        public const int OBJECTID_CLOCK = 0x271B;
        public const int OBJECTID_DATABASE = 0x271C;
        public const int OBJECTID_ANALOGUE_SAMPLE_INPUT = 0x271D;
        public const int OBJECTID_SETTINGS = 0x271E;
        public const int OBJECTID_LCDDISPLAY = 0x2720;
        public const int OBJECTID_KEYBOARD = 0x2721;

        protected int m_ObjectID;
        protected byte m_ObjectAddress;

        protected bool m_ErrorFlag;

        protected P3eCommHandler m_commHandler;

        private byte[] m_requestedBytes;
        private byte m_requestedProperty;

        private System.Threading.Thread thread;

        private bool m_messageHandled;


        public GallatecObject(int objectId, byte objectAddress, P3eCommHandler commHandler)
        {
            m_commHandler = commHandler;
            m_ObjectID = objectId;
            m_ObjectAddress = objectAddress;
            m_ErrorFlag = false;
            m_requestedProperty = NO_PROPERTY;
        }


        /// <summary>
        /// checks if the error flag is set
        /// </summary>
        public bool IsErrorSet
        {
            get
            {
                return m_ErrorFlag;
            }
        }


        /// <summary>
        /// clear the error flag
        /// </summary>
        public void ClearErrorState()
        {
            m_ErrorFlag = false;
        }


        /// <summary>
        /// send a Getproperty cmd and wait for an answer
        /// </summary>
        /// <param name="propertyNr">property number</param>
        /// <returns>returns asked properties</returns>
        protected byte[] GetProperty(byte propertyNr)
        {
            return GetProperty(propertyNr, false);
        }


        /// <summary>
        /// send a Getproperty cmd and wait for an answer
        /// </summary>
        /// <param name="propertyNr">property number</param>
        /// <param name="multimessage">true, if you want to recevice more messages
        /// after this property</param>
        /// <returns>returns asked properties</returns>
        protected byte[] GetProperty(byte propertyNr, bool multimessage)
        {
            return GetProperty(propertyNr, multimessage, new byte[0]);
        }


        /// <summary>
        /// send a Getproperty cmd and wait for an answer
        /// </summary>
        /// <param name="propertyNr">property number</param>
        /// <param name="param">argument for the get property cmd</param>
        /// <returns>returns asked properties</returns>
        protected byte[] GetProperty(byte propertyNr, byte[] param)
        {
            return GetProperty(propertyNr, false, param);
        }



        /// <summary>
        /// send a Getproperty cmd and wait for an answer
        /// </summary>
        /// <param name="propertyNr">property number</param>
        /// <param name="param">argument for the get property cmd</param>
        /// <param name="multimessage">true, if you want to recevice more messages
        /// after this property</param>
        /// <returns>returns asked properties</returns>
        protected byte[] GetProperty(byte propertyNr, bool multimessage,
            byte[] param)
        {
            // The request is the object address, then the property number with bit 0x40 set to
            // mark a get; any parameter bytes follow.
            byte[] request = new byte[2 + param.Length];
            request[0] = m_ObjectAddress;
            request[1] = (byte)(propertyNr | 0x40);
            Array.Copy(param, 0, request, 2, param.Length);

            // This expected-response header (property with bit 0x80) is built but never compared;
            // the receive thread matches on the low six bits of byte 1 instead.
            byte[] response = new byte[2];
            response[0] = m_ObjectAddress;
            response[1] = (byte)(propertyNr | 0x80);

            // check if a property is already requested
            if (m_requestedProperty != NO_PROPERTY)
            {
                // dont send more requests
                return null;
            }


            // The requested property is set before the receiver thread starts so the thread can
            // match the first answer that arrives.
            m_requestedProperty = propertyNr;
            m_requestedBytes = null;

            // Receiving starts before the send so an answer arriving right after the confirmation
            // is not lost.
            this.StartReceivingMessage();

            try
            {
                // send get property cmd
                if (m_commHandler.SendConfirmed(request))
                {
                    // Poll budget of 2000 one-millisecond sleeps, so a get waits roughly two seconds
                    // at most, and less if the node disappears.
                    int i = 2000;

                    while (i > 0 && m_commHandler.IsNodePresent())
                    {
                        i--;
                        if (m_requestedBytes != null)
                        {
                            // yep got it
                            break;
                        }
                        System.Threading.Thread.Sleep(1);
                    }
                }
                else
                {
                    // no confirmation received
                    P3eFskComm_ErrorReceived();
                }
            }
            finally
            {
                // Also on an aborted read. With multimessage the receiver thread keeps running
                // after an answer; the caller must end it with EndMultiMessageListener. A read
                // that got no answer has nothing more to receive, so its thread stops here.
                if (!multimessage || m_requestedBytes == null)
                {
                    this.StopReceivingmessage();
                }

                // Cleared on every path, so a timed-out request does not block the next one.
                m_requestedProperty = NO_PROPERTY;
            }

            // Null when the send was not confirmed, the wait ran out or the node vanished;
            // otherwise the whole message including the two header bytes.
            return m_requestedBytes;
        }

        private void StartReceivingMessage()
        {
            thread = new System.Threading.Thread(new System.Threading.ThreadStart(ReceiveAnswerForProperty));
            thread.Name = "Receiving an answer for requested property";
            thread.Start();

            m_commHandler.EnableQueue();
        }

        private void StopReceivingmessage()
        {
            m_commHandler.DisableQueue();

            // Thread.Abort is the only way the receive loop ends, because it loops forever.
            thread.Abort();
        }

        /// <summary>
        /// called when an event message is handled. needed e.g. in getting properties while sync
        /// or stopping the scan process.
        /// </summary>
        public void SetMessageHandled()
        {
            m_messageHandled = true;
        }

        /// <summary>
        /// receive a message needed to return a request property
        /// </summary>
        private void ReceiveAnswerForProperty()
        {
            byte[] msg = null;
            bool msgHandled = false;
            m_messageHandled = true;

            while (true)        			// loop as long as we are waiting for this answer
            {
                if (m_messageHandled)
                {
                    msg = m_commHandler.Receive();
                    if (msg == null)
                    {
                        System.Threading.Thread.Sleep(1);
                    }
                    else if (msg[0] == m_ObjectAddress)
                    {
                        // msg handled
                        m_messageHandled = false;
                        msgHandled = false;
                        // The low six bits of byte 1 hold the property number, so the get/answer
                        // flag bits are ignored when matching.
                        if ((msg[1] & 0x3F) == m_requestedProperty)
                        {
                            m_requestedBytes = msg;
                            // requested property found
                            msgHandled = true;
                        }
                    }
                } // message was handled...
                else
                {
                    // waiting for the message to be handled
                    if (msg == null)
                    {
                        System.Threading.Thread.Sleep(1);
                        // This branch is reached only when the previous receive was null, so
                        // reading simply resumes.
                        m_messageHandled = true;
                    }
                    else
                    {
                        if (!msgHandled)
                        {
                            // not wanted message, call the event message receiver
                            OnEventMessageReceived(msg);
                            // After the event handler returns, the message counts as handled
                            // without a SetMessageHandled call.
                            m_messageHandled = true;
                        }

                        // A matched answer leaves m_messageHandled false, so this thread stops
                        // reading until SetMessageHandled is called.
                        if (!m_messageHandled)    			// user didnt call SetMessageHandled
                        {
                            System.Threading.Thread.Sleep(1);
                        }
                    }

                }
            }    // end while(true)
        }


        /// <summary>
        /// Set a properties
        /// </summary>
        /// <param name="PropertyNr">Number of the property to be set</param>
        /// <param name="val">value to be set</param>
        /// <returns>true, if everything was ok</returns>
        protected bool SetProperty(byte PropertyNr, byte[] val)
        {
            byte[] outputbuf = new byte[val.Length + 2];
            outputbuf[0] = m_ObjectAddress;
            // Masking to six bits clears the flag bits, so a set is sent with bits 0x40 and 0x80
            // clear.
            outputbuf[1] = (byte)(PropertyNr & 0x3F);

            for (int i = 0; i < val.Length; i++)
            {
                outputbuf[i + 2] = val[i];
            }

            if (!m_commHandler.SendConfirmed(outputbuf))
            {
                P3eFskComm_ErrorReceived();
                return false;
            }

            // Also fails if the error flag was already set by an earlier call, even when this send
            // was confirmed; callers clear it with ClearErrorState.
            if (m_ErrorFlag)
            {
                return false;
            }

            return true;
        }


        /// <summary>
        /// Exit this object if a multimessage was received
        /// </summary>
        protected void EndMultiMessageListener()
        {
            StopReceivingmessage();
        }


        /// <summary>
        /// a fsk transmission error occured
        /// </summary>
        private void P3eFskComm_ErrorReceived()
        {
            m_ErrorFlag = true;
        }

        #region peventMessages
        /// <summary>
        /// received an event message
        /// </summary>
        /// <param name="msg">event message</param>
        protected abstract void OnEventMessageReceived(byte[] msg);

        #endregion

    }
}
