/*
 * Holds one USB device's identity (vendor and product ids, serial and product strings) along with
 * a COM port name, and formats the identity as one text key.
 */
using System;

namespace VScanComm.SiLabs
{
    public class SilabSerUSBId
    {
        private string m_SerialString;
        private string m_ProductString;
        private int m_Pid;
        private int m_Vid;
        private string m_Comport;
        public SilabSerUSBId()
        {
            Clear();
        }
        /// <summary>
        /// Resets the ids to zero and the strings to empty; Comport is left unchanged, so it stays
        /// null until set.
        /// </summary>
        public void Clear()
        {
            m_ProductString = "";
            m_SerialString = "";
            m_Pid = 0;
            m_Vid = 0;
        }
        public string SerialString
        {
            get { return m_SerialString; }
            set { m_SerialString = value; }
        }
        public string ProductString
        {
            get { return m_ProductString; }
            set { m_ProductString = value; }
        }
        public Int32 Pid
        {
            get { return m_Pid; }
            set { m_Pid = value; }
        }
        public Int32 Vid
        {
            get { return m_Vid; }
            set { m_Vid = value; }
        }
        public string Comport
        {
            get { return m_Comport; }
            set { m_Comport = value; }
        }
        /// <summary>
        /// The ids print as uppercase hex without padding, so Vid 255, Pid 10, serial "S1" and
        /// product "P" give "FF-A-S1-P"; Comport is not part of the result.
        /// </summary>
        public override string ToString()
        {
            return String.Format("{0:X}-{1:X}-", m_Vid, m_Pid) + m_SerialString + "-" + m_ProductString;
        }
    }
}
