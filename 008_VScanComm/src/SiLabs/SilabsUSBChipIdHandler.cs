/*
 * Finds a USB serial chip through the CP210x wrapper and maps it to a COM port name read from the
 * Windows registry. StartDetection runs a background loop that polls the device count every 200
 * ms. On the first hit it resolves the port through GetUSBPortNumberXP and raises OnDetectUSB
 * once, then stays quiet until ResetDetection clears m_isDetected. GetUSBChipInfo fills one shared
 * SilabSerUSBId with product string, serial, VID and PID, and the registry lookup uses that serial
 * to find PortName. AbortDetection ends the loop.
 */
using System;
using SilabUsbIdDllWrapper;
using VScanComm.UtilityFunctions;
using System.Threading;
using Microsoft.Win32;

namespace VScanComm.SiLabs
{
	/// <summary>
	/// Handling of silabs usb chips
	/// </summary>
    public class SilabsUSBChipIdHandler
    {

        /// <summary>
        /// Handlers run on the detection thread, not on the thread that called StartDetection.
        /// </summary>
        public delegate void DetectUSBHandler(String comport);
        public event DetectUSBHandler OnDetectUSB;

        /// <summary>
        /// Created once in the constructor and refilled in place by each GetUSBChipInfo call, so a
        /// caller holding the returned reference sees later updates.
        /// </summary>
        private SilabSerUSBId m_SilabSerUSBId;


        private System.Threading.Thread m_USBDetectionThread;

        /// <summary>
        /// Latch written by the detection thread and by ResetDetection; while it is true the loop
        /// skips polling, so the event fires once per detection.
        /// </summary>
        private bool m_isDetected;

        public SilabsUSBChipIdHandler()
        {
            m_isDetected = false;

            m_SilabSerUSBId = new SilabSerUSBId();
            
        }

        public void StartDetection()
        {
            // Each call starts a new thread; only the reference kept here is what AbortDetection
            // stops.
            m_USBDetectionThread = new Thread(new ThreadStart(SilabUSBDetectionThread));
            m_USBDetectionThread.Name = "Check USB connection check";
            m_USBDetectionThread.Start();
        }

        public void ResetDetection()
        {
            // Re-arms the loop: on its next pass, within about 200 ms, it queries the device count
            // again and may raise OnDetectUSB anew.
            m_isDetected = false;
        }
        public void AbortDetection()
        {
            if (m_USBDetectionThread != null)
            {
                // The abort surfaces as ThreadAbortException inside the loop, whose handler clears
                // m_isDetected and leaves the loop.
                m_USBDetectionThread.Abort();
                m_USBDetectionThread = null;
            }
        }


        public void SilabUSBDetectionThread()
        {
            while (true)
            {
                try
                {
                    if (!m_isDetected)
                    {

                        IntPtr numdev = IntPtr.Zero;
                        int retval = 0;
                        // A nonzero status means the query failed; the flag is then cleared rather
                        // than set.
                        retval = CP210xSIChipWrap.getNumDevices(ref numdev);

                        if (retval == 0)
                        {
                            if (numdev.ToInt32() > 0)
                            {
                                if (!m_isDetected)
                                {
                                    String comport = GetUSBPortNumberXP();

                                    // A counted device with no resolvable port is not latched, so
                                    // the next pass tries again.
                                    if (comport != null)
                                    {
                                        FireUSBDetection(comport);
                                        m_isDetected = true;
                                    }
                                }
                            }
                        }
                        else
                        {
                            m_isDetected = false;
                        }
                    }
                }

                catch (ThreadAbortException)
                {
                    m_isDetected = false;
                    break;
                }
                catch (DllNotFoundException)
                {
                    // A missing native library ends the loop; nothing polls again until
                    // StartDetection is called.
                    m_isDetected = false;
                    break;
                }

                System.Threading.Thread.Sleep(200);
            }
        }

        private void FireUSBDetection(String comport) 
        {
            if (OnDetectUSB != null)
            {
                OnDetectUSB(comport);
            }
        }


        private String GetUSBChipInfoFromRegistry(String SerialString)
        {
            String returnVal = null;
            RegistryKey rk = null;
            // Searches HKLM\SYSTEM\CurrentControlSet\Enum\USB and matches instance subkeys whose
            // names end with SerialString.
            rk = Registry.LocalMachine.OpenSubKey(@"SYSTEM\CurrentControlSet\");
            RegistryKey rkEnum = rk.OpenSubKey(@"Enum\USB\", false);

            String[] Subkeys = rkEnum.GetSubKeyNames();

            if (Subkeys == null)
            {
                return null;
            }
            for (int i = 0; i < Subkeys.Length; i++)
            {
                // Only the first device key matching both the prefix and the suffix is examined;
                // if none of its instances yields a COM port, null is returned without checking
                // further keys.
                if (Subkeys[i].StartsWith("Vid_10c4") &&
                    Subkeys[i].EndsWith("8334"))
                {
                    // found the entry for the vscan

                    RegistryKey rkVscan = rkEnum.OpenSubKey(Subkeys[i]);
                    // now find the serialstring and get the comport

                    String[] vscanSerial = rkVscan.GetSubKeyNames();
                    for (int j = 0; j < vscanSerial.Length; j++)
                    {
                        if (vscanSerial[j].EndsWith(SerialString))
                        {
                            RegistryKey  rkdev= rkVscan.OpenSubKey(vscanSerial[j]);
                            RegistryKey rkDevPara =  rkdev.OpenSubKey("Device Parameters");

                            // PortName is read from the instance's Device Parameters subkey; a
                            // value not starting with COM is skipped and the next instance is
                            // tried.
                            Object comObj = rkDevPara.GetValue("PortName");
                            String comport = comObj.ToString();

                            if (comport.StartsWith("COM"))
                            {
                                return comport;
                            }
                        }
                    }

                    return null;

                }
            }
            return null;
        }

        public SilabSerUSBId GetUSBChipInfo()
        {
            IntPtr handle = IntPtr.Zero;
            int retval = 0;

            IntPtr numdev = IntPtr.Zero;

            // A 64-bit process gets null here before the native wrapper is called.
            if (IntPtr.Size == 8)
            {
                return null;
            }
                    try
                    {
                            retval = CP210xSIChipWrap.getNumDevices(ref numdev);

                    if ((retval == 0) && (numdev.ToInt32() > 0))
                    {
                    
                        // Only device index 0 is opened, so with several chips attached the first
                        // one is described.
                        retval = CP210xSIChipWrap.open(0, ref handle);

                        if (retval == 0)
                        {
                            // no error
                            byte stringlen=0;
                            ushort vid = 0;
                            ushort pid = 0;

                            byte[] prodString = new byte[126];
                            byte[] serString = new byte[63];

                            // Each query runs only if the previous one returned 0; on a failure
                            // the later fields of the shared object keep their earlier values.
                            if ((retval = CP210xSIChipWrap.getDeviceProductString(handle, prodString,
                                ref stringlen, true)) == 0)
                            {
                                m_SilabSerUSBId.ProductString = prodString.ByteArrayToString();
                                if ((retval = CP210xSIChipWrap.getDeviceSerialNumber(handle, serString,
                                    ref stringlen, true)) == 0)
                                {

                                    m_SilabSerUSBId.SerialString = serString.ByteArrayToString();
                                    if ((retval = CP210xSIChipWrap.getDeviceVid(handle, ref vid)) == 0)
                                    {
                                        m_SilabSerUSBId.Vid = vid;
                                        if ((retval = CP210xSIChipWrap.getDevicePid(handle, ref pid)) == 0)
                                        {
                                            m_SilabSerUSBId.Pid = pid;

                                            
                                            // The serial just read selects the registry instance;
                                            // Comport becomes null when no COM port is found
                                            // there.
                                            String com = GetUSBChipInfoFromRegistry(m_SilabSerUSBId.SerialString);

                                            if (com != null)
                                            {
                                                m_SilabSerUSBId.Comport = com;
                                            }
                                            else
                                            {
                                                m_SilabSerUSBId.Comport = null;
                                            }
                                        }
                                    }


                                }
                            }

                            // Once the device was opened, the status of close becomes the returned
                            // status.
                            retval =  CP210xSIChipWrap.close(handle);

                        }

                    }

                    // With no device counted and no error, retval stays 0 and the shared object is
                    // returned without being refilled.
                    if (retval == 0)
                    {
                        return m_SilabSerUSBId;
                    }
                    else
                    {
                        return null;
                    }

                }
                catch(DllNotFoundException)
                {
                    return null;
                }
        }

        public String GetUSBPortNumberXP()
        {
            try
            {
                if (GetUSBChipInfo() != null)
                {
                    return m_SilabSerUSBId.Comport;
                }
                else
                {
                    // When the chip query returns null, the registry is searched with the fixed
                    // serial suffix shown instead.
                    return GetUSBChipInfoFromRegistry("0000");
                }
            }
            catch (Exception)
            {
                // Any exception, such as a NullReferenceException from a registry key that
                // OpenSubKey did not find, yields null, which the detection loop treats as not yet
                // found.
                return null;
            }
        }

        public SilabSerUSBId SilabSerUSBIdInfo
        {
            get
            {
                return m_SilabSerUSBId;
            }
            set
            {
                m_SilabSerUSBId = value;
            }
        }

    }
}
