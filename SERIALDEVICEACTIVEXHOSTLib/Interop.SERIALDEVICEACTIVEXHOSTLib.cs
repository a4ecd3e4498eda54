#pragma warning disable 1591

namespace SERIALDEVICEACTIVEXHOSTLib
{
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// FHidden hides this class from type-library browsers. ClassInterfaceType.None means COM sees
    /// only the _ISerialDeviceAxHostEvents methods it implements, with no extra class interface.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class _ISerialDeviceAxHostEvents_SinkHelper : _ISerialDeviceAxHostEvents
    {
        
        /// <summary>
        /// Each event has one delegate field, and null means nobody is subscribed. The sink methods
        /// test for null before invoking, so a notification with no handler is dropped without
        /// error.
        /// </summary>
        public _ISerialDeviceAxHostEvents_ConnectedEventHandler m_ConnectedDelegate;
        
        public _ISerialDeviceAxHostEvents_DisconnectedEventHandler m_DisconnectedDelegate;
        
        public _ISerialDeviceAxHostEvents_CapturedImageEventHandler m_CapturedImageDelegate;
        
        public _ISerialDeviceAxHostEvents_CanceledCaptureEventHandler m_CanceledCaptureDelegate;
        
        public _ISerialDeviceAxHostEvents_MarkedFingerMissingEventHandler m_MarkedFingerMissingDelegate;
        
        /// <summary>
        /// The constructor sets this to 0. In the connection-point pattern this slot keeps the
        /// cookie that Advise returns, which Unadvise needs later to detach the sink.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// Called by the control with no arguments; it runs every handler combined in the delegate,
        /// in subscription order.
        /// </summary>
        public void Connected()
        {
            if ((this.m_ConnectedDelegate != null))
            {
                this.m_ConnectedDelegate();
            }
        }
        
        public void Disconnected()
        {
            if ((this.m_DisconnectedDelegate != null))
            {
                this.m_DisconnectedDelegate();
            }
        }
        
        /// <summary>
        /// Passes type, fileName and nCapturedNum to the handlers unchanged and in the same order.
        /// The type parameter is a short, the same type as the IMAGE_TYPE_BMP and IMAGE_TYPE_WSQ
        /// properties.
        /// </summary>
        public void CapturedImage(short type, string fileName, int nCapturedNum)
        {
            if ((this.m_CapturedImageDelegate != null))
            {
                this.m_CapturedImageDelegate(type, fileName, nCapturedNum);
            }
        }
        
        /// <summary>
        /// Same null-checked forwarding as Connected, with no data.
        /// </summary>
        public void CanceledCapture()
        {
            if ((this.m_CanceledCaptureDelegate != null))
            {
                this.m_CanceledCaptureDelegate();
            }
        }
        
        /// <summary>
        /// Forwards only the capture number. Unlike CapturedImage, it carries no file name or image
        /// type.
        /// </summary>
        public void MarkedFingerMissing(int nCapturedNum)
        {
            if ((this.m_MarkedFingerMissingDelegate != null))
            {
                this.m_MarkedFingerMissingDelegate(nCapturedNum);
            }
        }
        /// <summary>
        /// Being internal, the constructor can only be called from this assembly. A new helper
        /// starts with every delegate null and the cookie at 0, so it raises nothing until its
        /// fields are assigned.
        /// </summary>
        internal _ISerialDeviceAxHostEvents_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_ConnectedDelegate = null;
            this.m_DisconnectedDelegate = null;
            this.m_CapturedImageDelegate = null;
            this.m_CanceledCaptureDelegate = null;
            this.m_MarkedFingerMissingDelegate = null;
        }
    }
    
    /// <summary>
    /// The control's main interface, bound by GUID. Its DispIds must match those on
    /// SerialDeviceAxHostClass, because calls through either type reach the same dispatch entries.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("E399AE3D-828E-43DE-A597-399DFB42977D")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4160)))]
    public interface ISerialDeviceAxHost
    {
        
        /// <summary>
        /// InternalCall means the runtime supplies the body. BStr marshals the .NET string as a
        /// length-prefixed COM BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void OpenPort([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string port);

        /// <summary>
        /// Takes two port names, both marshalled as BSTR, instead of OpenPort's one.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        void OpenPort2([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string port, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string secondPort);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        void ClosePort();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        void ResetDeviceToIdle();

        /// <summary>
        /// dispText is passed as a BSTR. Results come back through the CapturedImage event, not
        /// through a return value, because every method here returns void.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        void CaptureWSQ([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string dispText);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        void DoLiveCaptureProcess();

        /// <summary>
        /// sConfigType is a 16-bit short and the finger mask is a BSTR.
        /// UpdateCaptureConfigAndImageType below takes the same two arguments plus an image-type
        /// short.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        void UpdateCaptureConfig(short sConfigType, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrFingerMask);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(22)]
        void UpdateCaptureConfigAndImageType(short sConfigType, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrFingerMask, short sImgType);

        /// <summary>
        /// nDuration and nBeeps are unsigned 32-bit values, so negative numbers cannot be passed
        /// without an explicit cast.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(23)]
        void LCDDisplay([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrString, uint nDuration, uint nBeeps);

        /// <summary>
        /// bRepeat and bToggleLED are declared int, not bool, so the marshaller passes the 4-byte
        /// integer as given. nLEDColor is a uint, the same type as the LED_COLOR_* properties.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(24)]
        void LCDDisplayX([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrDisplay, uint nDuration, uint nBeeps, int bRepeat, int bToggleLED, uint nLEDColor);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(31)]
        void RequestBlueCheckVersion();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(32)]
        void UpdateMaxSets(int nMaxSets);

        /// <summary>
        /// The buffer is passed as ref byte, so the caller hands over its first element and the
        /// callee reads nLength bytes from that address. For example, with a byte[] jpg of 2048
        /// bytes, the call is RequestSendJpg(interval, ref jpg[0], 2048). An empty array throws
        /// IndexOutOfRangeException at jpg[0] before any COM call. This declaration does not
        /// compare nLength with the array's length.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(34)]
        void RequestSendJpg([System.Runtime.InteropServices.InAttribute()] ushort nInterval, [System.Runtime.InteropServices.InAttribute()] ref byte ucJpgBuffer, uint nLength);

        /// <summary>
        /// Same buffer rule as RequestSendJpg, with an extra BSTR message placed before the buffer.
        /// Argument order matters because the marshaller maps parameters by position.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(35)]
        void RequestSendTextAndJpg([System.Runtime.InteropServices.InAttribute()] ushort nInterval, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string szMsg, [System.Runtime.InteropServices.InAttribute()] ref byte ucJpgBuffer, uint nLength);

        /// <summary>
        /// These members are read-only; no setter is declared anywhere in the interface.
        /// </summary>
        int ErrorCode { get; }

        string BlueCheckVersion { get; }

        string BlueCheckSerialNo { get; }

        /// <summary>
        /// The three LED colour values are uint, matching LCDDisplayX's nLEDColor parameter.
        /// </summary>
        uint LED_COLOR_GREEN { get; }

        uint LED_COLOR_RED { get; }

        uint LED_COLOR_YELLOW { get; }

        /// <summary>
        /// The two image-type values are short, matching sImgType and the type argument of
        /// CapturedImage.
        /// </summary>
        short IMAGE_TYPE_BMP { get; }

        short IMAGE_TYPE_WSQ { get; }
    }
    
    /// <summary>
    /// The ComSourceInterfaces string names the events interface and ends with a double NUL,
    /// because the attribute takes a NUL-separated list that ends with an empty entry. The class
    /// implements the main interface, the coclass interface and the managed event interface
    /// together.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(2)))]
    [System.Runtime.InteropServices.GuidAttribute("449A4D8F-62BB-402C-8682-18517432A2B7")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComSourceInterfacesAttribute("SERIALDEVICEACTIVEXHOSTLib._ISerialDeviceAxHostEvents\0\0")]
    public class SerialDeviceAxHostClass : ISerialDeviceAxHost, SerialDeviceAxHost, _ISerialDeviceAxHostEvents_Event
    {

        /// <summary>
        /// Declared virtual extern with InternalCall, so the runtime provides the body and the call
        /// goes to the COM object under DispId 1. The same pattern repeats for each method below.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        public virtual extern void OpenPort([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string port);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        public virtual extern void OpenPort2([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string port, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string secondPort);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        public virtual extern void ClosePort();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        public virtual extern void ResetDeviceToIdle();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        public virtual extern void CaptureWSQ([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string dispText);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        public virtual extern void DoLiveCaptureProcess();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        public virtual extern void UpdateCaptureConfig(short sConfigType, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrFingerMask);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(22)]
        public virtual extern void UpdateCaptureConfigAndImageType(short sConfigType, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrFingerMask, short sImgType);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(23)]
        public virtual extern void LCDDisplay([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrString, uint nDuration, uint nBeeps);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(24)]
        public virtual extern void LCDDisplayX([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrDisplay, uint nDuration, uint nBeeps, int bRepeat, int bToggleLED, uint nLEDColor);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(31)]
        public virtual extern void RequestBlueCheckVersion();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(32)]
        public virtual extern void UpdateMaxSets(int nMaxSets);

        /// <summary>
        /// Same ref-byte buffer rule as the interface method: the caller passes the first array
        /// element, and nLength gives the byte count.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(34)]
        public virtual extern void RequestSendJpg([System.Runtime.InteropServices.InAttribute()] ushort nInterval, [System.Runtime.InteropServices.InAttribute()] ref byte ucJpgBuffer, uint nLength);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(35)]
        public virtual extern void RequestSendTextAndJpg([System.Runtime.InteropServices.InAttribute()] ushort nInterval, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string szMsg, [System.Runtime.InteropServices.InAttribute()] ref byte ucJpgBuffer, uint nLength);

        /// <summary>
        /// Each getter is InternalCall, so reading a property makes a call into the COM object; the
        /// value is not stored in managed code.
        /// </summary>
        public virtual extern int ErrorCode { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }

        public virtual extern string BlueCheckVersion { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }

        public virtual extern string BlueCheckSerialNo { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }

        public virtual extern uint LED_COLOR_GREEN { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }

        public virtual extern uint LED_COLOR_RED { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }

        public virtual extern uint LED_COLOR_YELLOW { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }

        public virtual extern short IMAGE_TYPE_BMP { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }

        public virtual extern short IMAGE_TYPE_WSQ { [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }

        /// <summary>
        /// The extern events get their add and remove from the runtime. Adding a handler goes
        /// through the _ISerialDeviceAxHostEvents_Event route, not a managed field on this class.
        /// </summary>
        public virtual extern event _ISerialDeviceAxHostEvents_ConnectedEventHandler Connected;

        public virtual extern event _ISerialDeviceAxHostEvents_DisconnectedEventHandler Disconnected;

        public virtual extern event _ISerialDeviceAxHostEvents_CapturedImageEventHandler CapturedImage;

        public virtual extern event _ISerialDeviceAxHostEvents_CanceledCaptureEventHandler CanceledCapture;

        public virtual extern event _ISerialDeviceAxHostEvents_MarkedFingerMissingEventHandler MarkedFingerMissing;
    }
    
    /// <summary>
    /// Declared InterfaceIsIDispatch, so the control calls these methods through IDispatch by
    /// DispId 1 to 5. Those DispIds must match what the control sends, or its notifications never
    /// reach the sink helper's methods.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("0F0B6DF6-08B5-4639-BBA4-A948AAB68A3E")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4096)))]
    public interface _ISerialDeviceAxHostEvents
    {
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void Connected();

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        void Disconnected();

        /// <summary>
        /// The file name arrives as a BSTR and is turned into a .NET string before the sink helper
        /// sees it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        void CapturedImage(short type, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string fileName, int nCapturedNum);

        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        void CanceledCapture();

        /// <summary>
        /// DispId 5 here belongs to the events interface. It is separate from DispId 5
        /// (ResetDeviceToIdle) on the main interface, because each interface has its own DispIds.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        void MarkedFingerMissing(int nCapturedNum);
    }
    
    /// <summary>
    /// The coclass interface: New on it makes the CoClass named here. There is no COM on this
    /// machine, so that is the stand-in for the scanner and its control (stubs/BlueCheck).
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("E399AE3D-828E-43DE-A597-399DFB42977D")]
    [System.Runtime.InteropServices.CoClassAttribute(typeof(BlueCheckStandIn))]
    public interface SerialDeviceAxHost : ISerialDeviceAxHost, _ISerialDeviceAxHostEvents_Event
    {
    }
    
    /// <summary>
    /// The control's events as managed events. Subscribing goes through the event provider, which
    /// advises a sink helper on the control's connection point.
    /// </summary>
    [System.Runtime.InteropServices.ComEventInterfaceAttribute(typeof(_ISerialDeviceAxHostEvents), typeof(_ISerialDeviceAxHostEvents_EventProvider))]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(16)))]
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public interface _ISerialDeviceAxHostEvents_Event
    {
        
        /// <summary>
        /// The event names and delegate types match the sink helper's fields one to one. Renaming
        /// or retyping one side without the other breaks the link between a subscription and its
        /// dispatch.
        /// </summary>
        event _ISerialDeviceAxHostEvents_ConnectedEventHandler Connected;

        event _ISerialDeviceAxHostEvents_DisconnectedEventHandler Disconnected;

        event _ISerialDeviceAxHostEvents_CapturedImageEventHandler CapturedImage;

        event _ISerialDeviceAxHostEvents_CanceledCaptureEventHandler CanceledCapture;

        event _ISerialDeviceAxHostEvents_MarkedFingerMissingEventHandler MarkedFingerMissing;
    }
    
    /// <summary>
    /// The delegates are ComVisible(false), so they are not exported to COM. Each signature mirrors
    /// the sink method that invokes it, and a change here must be made in the events interface and
    /// the sink helper as well.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _ISerialDeviceAxHostEvents_CanceledCaptureEventHandler();
    
    /// <summary>
    /// The MarshalAs BStr on fileName keeps the delegate's parameter description in line with the
    /// CapturedImage method of the events interface.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _ISerialDeviceAxHostEvents_CapturedImageEventHandler(short type, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string fileName, int nCapturedNum);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _ISerialDeviceAxHostEvents_ConnectedEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _ISerialDeviceAxHostEvents_DisconnectedEventHandler();

    /// <summary>
    /// Carries only the capture number, matching the single int that the MarkedFingerMissing sink
    /// method receives.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _ISerialDeviceAxHostEvents_MarkedFingerMissingEventHandler(int nCapturedNum);
}
#pragma warning restore 1591
