// Stand-in for the BlueCheck scanner and its ActiveX control (SerialDeviceAxHost), which need COM
// and the device. Compiled into the SERIALDEVICEACTIVEXHOSTLib interop assembly as SerialDeviceAxHost's CoClass. It is the
// control's connection-point container, so the interop's own event provider advises its sink
// helpers here, and it plays the scanner from a folder:
//   $BLUECHECK_DIR/COMn/           the port "COMn"; OpenPort fails while it is missing, and a
//                                  Windows Forms timer raises Connected when it is there and
//                                  Disconnected when it is removed
//   COMn/serial.txt, version.txt   the serial number and version the scanner reports
//   COMn/config.txt                the last capture configuration received: "type mask imagetype"
//   COMn/capture/                  after a configuration, each .bmp (with the .wsq of the same name,
//                                  if dropped first) is a capture and each "*.missing" file a
//                                  finger marked missing, taken in name order
//   COMn/display.txt, display.jpg  what the scanner is told to show: one line a call, the last image
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace SERIALDEVICEACTIVEXHOSTLib
{
    public class BlueCheckStandIn : SerialDeviceAxHost, IConnectionPointContainer, IConnectionPoint
    {
        private const int ERROR_NOT_OPEN = 1;
        private const int ERROR_NO_FILE = 2;
        private readonly _ISerialDeviceAxHostEvents_Event m_oEvents;
        private readonly System.Windows.Forms.Timer m_oTimer = new System.Windows.Forms.Timer();
        private readonly Dictionary<int, _ISerialDeviceAxHostEvents> m_oSinks = new Dictionary<int, _ISerialDeviceAxHostEvents>();
        private int m_iLastCookie = 0;
        private string m_sPortFolder = null;
        private bool m_bConnected = false;
        private bool m_bConfigured = false;
        private short m_iImageType = 0;
        private int m_iCapturedNum = 0;
        private int m_iErrorCode = 0;
        private string m_sVersion = "";

        public BlueCheckStandIn()
        {
            m_oEvents = new _ISerialDeviceAxHostEvents_EventProvider(this);
            m_oTimer.Interval = 100;
            m_oTimer.Tick += Poll;
        }

        public int ErrorCode { get { return m_iErrorCode; } }
        public string BlueCheckVersion { get { return m_sVersion; } }
        public string BlueCheckSerialNo { get { return ReadPortFile("serial.txt"); } }
        public uint LED_COLOR_RED { get { return 1; } }
        public uint LED_COLOR_YELLOW { get { return 2; } }
        public uint LED_COLOR_GREEN { get { return 3; } }
        public short IMAGE_TYPE_BMP { get { return 1; } }
        public short IMAGE_TYPE_WSQ { get { return 2; } }

        public void OpenPort(string port)
        {
            string sFolder = Path.Combine(Environment.GetEnvironmentVariable("BLUECHECK_DIR") ?? "", port);
            m_iErrorCode = Directory.Exists(sFolder) ? 0 : ERROR_NOT_OPEN;
            if (m_iErrorCode != 0) return;
            m_sPortFolder = sFolder;
            m_oTimer.Start();
        }

        public void OpenPort2(string port, string secondPort) { OpenPort(port); }

        public void ClosePort()
        {
            m_oTimer.Stop();
            m_sPortFolder = null;
            m_bConnected = false;
            m_iErrorCode = 0;
        }

        public void ResetDeviceToIdle()
        {
            if (!IsOpen()) return;
            string sCaptureFolder = Path.Combine(m_sPortFolder, "capture");
            if (Directory.Exists(sCaptureFolder))
                foreach (string sFile in Directory.GetFiles(sCaptureFolder)) File.Delete(sFile);
        }

        public void CaptureWSQ(string dispText) { IsOpen(); }
        public void DoLiveCaptureProcess() { IsOpen(); }
        public void UpdateMaxSets(int nMaxSets) { IsOpen(); }

        public void UpdateCaptureConfig(short sConfigType, string bstrFingerMask)
        {
            UpdateCaptureConfigAndImageType(sConfigType, bstrFingerMask, IMAGE_TYPE_BMP);
        }

        public void UpdateCaptureConfigAndImageType(short sConfigType, string bstrFingerMask, short sImgType)
        {
            if (!IsOpen()) return;
            File.WriteAllText(Path.Combine(m_sPortFolder, "config.txt"), sConfigType + " " + bstrFingerMask + " " + sImgType + "\n");
            m_iImageType = sImgType;
            m_iCapturedNum = 0;
            m_bConfigured = true;
        }

        public void LCDDisplay(string bstrString, uint nDuration, uint nBeeps)
        {
            Show("text=\"" + bstrString + "\" duration=" + nDuration + " beeps=" + nBeeps);
        }

        public void LCDDisplayX(string bstrDisplay, uint nDuration, uint nBeeps, int bRepeat, int bToggleLED, uint nLEDColor)
        {
            string sColor = nLEDColor == LED_COLOR_GREEN ? "green" : nLEDColor == LED_COLOR_RED ? "red" : nLEDColor == LED_COLOR_YELLOW ? "yellow" : nLEDColor.ToString();
            Show("text=\"" + bstrDisplay + "\" duration=" + nDuration + " beeps=" + nBeeps + " repeat=" + bRepeat + " led=" + bToggleLED + " color=" + sColor);
        }

        public void RequestBlueCheckVersion() { m_sVersion = ReadPortFile("version.txt"); }

        public void RequestSendJpg(ushort nInterval, ref byte ucJpgBuffer, uint nLength)
        {
            if (ShowImage(ref ucJpgBuffer, nLength)) Show("image=display.jpg interval=" + nInterval);
        }

        public void RequestSendTextAndJpg(ushort nInterval, string szMsg, ref byte ucJpgBuffer, uint nLength)
        {
            if (ShowImage(ref ucJpgBuffer, nLength)) Show("text=\"" + szMsg + "\" image=display.jpg interval=" + nInterval);
        }

        private bool IsOpen()
        {
            m_iErrorCode = m_sPortFolder != null && Directory.Exists(m_sPortFolder) ? 0 : ERROR_NOT_OPEN;
            return m_iErrorCode == 0;
        }

        private string ReadPortFile(string sName)
        {
            if (!IsOpen()) return "";
            string sFile = Path.Combine(m_sPortFolder, sName);
            if (File.Exists(sFile)) return File.ReadAllText(sFile).Trim();
            m_iErrorCode = ERROR_NO_FILE;
            return "";
        }

        private void Show(string sLine)
        {
            if (IsOpen()) File.AppendAllText(Path.Combine(m_sPortFolder, "display.txt"), sLine + "\n");
        }

        private unsafe bool ShowImage(ref byte ucJpgBuffer, uint nLength)
        {
            if (!IsOpen()) return false;
            byte[] oJpg = new byte[nLength];
            fixed (byte* p = &ucJpgBuffer) Marshal.Copy((IntPtr)p, oJpg, 0, (int)nLength);
            File.WriteAllBytes(Path.Combine(m_sPortFolder, "display.jpg"), oJpg);
            return true;
        }

        // The scanner's side, on the UI thread: the link coming and going, then the captures.
        private void Poll(object sender, EventArgs e)
        {
            m_oTimer.Stop();
            try
            {
                if (Directory.Exists(m_sPortFolder) != m_bConnected)
                {
                    m_bConnected = !m_bConnected;
                    foreach (_ISerialDeviceAxHostEvents oSink in Sinks())
                        if (m_bConnected) oSink.Connected(); else oSink.Disconnected();
                }
                if (!m_bConnected || !m_bConfigured) return;
                string sCaptureFolder = Path.Combine(m_sPortFolder, "capture");
                if (!Directory.Exists(sCaptureFolder)) return;
                string[] sFiles = Directory.GetFiles(sCaptureFolder);
                Array.Sort(sFiles, StringComparer.Ordinal);
                foreach (string sFile in sFiles)
                {
                    if (!File.Exists(sFile)) continue;
                    if (sFile.EndsWith(".missing", StringComparison.OrdinalIgnoreCase))
                    {
                        File.Delete(sFile);
                        m_iCapturedNum++;
                        foreach (_ISerialDeviceAxHostEvents oSink in Sinks()) oSink.MarkedFingerMissing(m_iCapturedNum);
                    }
                    else if (sFile.EndsWith(".bmp", StringComparison.OrdinalIgnoreCase))
                    {
                        string sTemp = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".bmp");
                        string sWsq = Path.ChangeExtension(sFile, ".wsq");
                        if (File.Exists(sWsq)) File.Move(sWsq, Path.ChangeExtension(sTemp, ".wsq"));
                        File.Move(sFile, sTemp);
                        m_iCapturedNum++;
                        foreach (_ISerialDeviceAxHostEvents oSink in Sinks()) oSink.CapturedImage(m_iImageType, sTemp, m_iCapturedNum);
                    }
                }
            }
            finally
            {
                if (m_sPortFolder != null) m_oTimer.Start();
            }
        }

        private List<_ISerialDeviceAxHostEvents> Sinks() { return new List<_ISerialDeviceAxHostEvents>(m_oSinks.Values); }

        // The control's events go through the interop's event provider, which advises on this.
        event _ISerialDeviceAxHostEvents_ConnectedEventHandler _ISerialDeviceAxHostEvents_Event.Connected { add { m_oEvents.Connected += value; } remove { m_oEvents.Connected -= value; } }
        event _ISerialDeviceAxHostEvents_DisconnectedEventHandler _ISerialDeviceAxHostEvents_Event.Disconnected { add { m_oEvents.Disconnected += value; } remove { m_oEvents.Disconnected -= value; } }
        event _ISerialDeviceAxHostEvents_CapturedImageEventHandler _ISerialDeviceAxHostEvents_Event.CapturedImage { add { m_oEvents.CapturedImage += value; } remove { m_oEvents.CapturedImage -= value; } }
        event _ISerialDeviceAxHostEvents_CanceledCaptureEventHandler _ISerialDeviceAxHostEvents_Event.CanceledCapture { add { m_oEvents.CanceledCapture += value; } remove { m_oEvents.CanceledCapture -= value; } }
        event _ISerialDeviceAxHostEvents_MarkedFingerMissingEventHandler _ISerialDeviceAxHostEvents_Event.MarkedFingerMissing { add { m_oEvents.MarkedFingerMissing += value; } remove { m_oEvents.MarkedFingerMissing -= value; } }

        void IConnectionPointContainer.FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != typeof(_ISerialDeviceAxHostEvents).GUID) throw new COMException("No such connection point.", unchecked((int)0x80040200));
            ppCP = this;
        }

        void IConnectionPointContainer.EnumConnectionPoints(out IEnumConnectionPoints ppEnum) { throw new NotImplementedException(); }

        /// <summary>
        /// Cookies count up from 1 and are not reused. A COM connection point answers a sink that
        /// lacks the event interface with CONNECT_E_CANNOTCONNECT, but this stub's cast throws
        /// InvalidCastException instead.
        /// </summary>
        void IConnectionPoint.Advise(object pUnkSink, out int pdwCookie)
        {
            pdwCookie = ++m_iLastCookie;
            m_oSinks.Add(pdwCookie, (_ISerialDeviceAxHostEvents)pUnkSink);
        }

        /// <summary>
        /// An unknown cookie is silently ignored here, whereas a COM connection point returns
        /// CONNECT_E_NOCONNECTION for it.
        /// </summary>
        void IConnectionPoint.Unadvise(int dwCookie) { m_oSinks.Remove(dwCookie); }

        void IConnectionPoint.GetConnectionInterface(out Guid pIID) { pIID = typeof(_ISerialDeviceAxHostEvents).GUID; }

        void IConnectionPoint.GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { ppCPC = this; }

        void IConnectionPoint.EnumConnections(out IEnumConnections ppEnum) { throw new NotImplementedException(); }
    }
}
