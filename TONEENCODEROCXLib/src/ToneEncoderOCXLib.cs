#pragma warning disable 1591

namespace TONEENCODEROCXLib
{
    using System.Reflection;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Hidden from type library browsers. It implements the source interface, so native callbacks
    /// arrive as ordinary method calls, and each is forwarded only when its delegate field is set.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _IToneEncoderEvents_SinkHelper : _IToneEncoderEvents
    {
        public _IToneEncoderEvents_OnDebugEventHandler m_OnDebugDelegate;
        
        public _IToneEncoderEvents_OnCompleteEventHandler m_OnCompleteDelegate;
        
        /// <summary>
        /// Set to zero by the constructor, and nothing else in this class reads or changes it.
        /// </summary>
        public int m_dwCookie;

        // Methods
        public void OnDebug(string sMsg, int RefCode)
        {
            // A callback with no subscriber is dropped instead of throwing a
            // NullReferenceException back into the native caller.
            if (this.m_OnDebugDelegate != null)
            {
                this.m_OnDebugDelegate(sMsg, RefCode);
            }
        }
        
        public void OnComplete(int RequestID)
        {
            if (this.m_OnCompleteDelegate != null)
            {
                this.m_OnCompleteDelegate(RequestID);
            }
        }
        
        /// <summary>
        /// Internal, so only this assembly can create a sink, and each one starts with no delegates
        /// and a zero cookie.
        /// </summary>
        internal _IToneEncoderEvents_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_OnDebugDelegate = null;
            this.m_OnCompleteDelegate = null;
        }
    }

    // Enums
    public enum BAUDOT_RATE
    {
        /// <summary>
        /// These reach the control as plain integers, so the order is fixed: BR_45_45_Baud is 0 and
        /// BR_110_Baud is 5.
        /// </summary>
        BR_45_45_Baud = 0,
        BR_50_Baud = 1,
        BR_56_92_Baud = 2,
        BR_74_20_Baud = 3,
        BR_100_Baud = 4,
        BR_110_Baud = 5,
    }

    public enum CID_FORMAT
    {
        CID_SDMF = 0,
        CID_MDMF = 1,
        CID_RAW = 2,
    }

    /// <summary>
    /// ToneEncoder carries the same GUID, so both name one COM interface. ToneEncoder adds the
    /// events, and through CoClass, `new ToneEncoder()` creates a ToneEncoderClass.
    /// </summary>
    [Guid("8610D963-D82D-4490-89BC-78D11747C2CE")]
    [TypeLibType(4160)]
    [ComImport]
    public interface IToneEncoder
    {
        // Methods
        [DispId(-552)]
        void AboutBox();
        [DispId(1)]
        void GenerateBegin([In, MarshalAs(UnmanagedType.BStr)] string OutFileName = "");
        [DispId(2)]
        void GenerateEnd();
        [DispId(3)]
        int GenerateDTMFs([MarshalAs(UnmanagedType.BStr)] string Keys);
        [DispId(4)]
        int GenerateCallerID([MarshalAs(UnmanagedType.BStr)] string Number, [In, MarshalAs(UnmanagedType.BStr)] string Name = "", [In, MarshalAs(UnmanagedType.BStr)] string DateTime = "");
        /// <summary>
        /// pBuffer is a VARIANT passed in both directions, so the control can replace the caller's
        /// object with the one it returns.
        /// </summary>
        [DispId(5)]
        int FetchWaveStream([In, Out, MarshalAs(UnmanagedType.Struct)] ref object pBuffer);
        [DispId(20)]
        int GenerateSilence(float Duration);
        /// <summary>
        /// Frequency2 and Frequency3 default to 0, so a caller may pass only Frequency1.
        /// </summary>
        [DispId(21)]
        int GenerateTone(int OnTime, int OffTime, float Frequency1, [In] float Frequency2 = 0f, [In] float Frequency3 = 0f);
        [DispId(22)]
        int GenerateTTY([MarshalAs(UnmanagedType.BStr)] string Text);
        [DispId(23)]
        int GenerateTTYEx([MarshalAs(UnmanagedType.Struct)] object Data);
    }

    public enum TTY_MODE
    {
        Baudot_Mode = 0,
        ASCII7_Mode = 1,
        ASCII8_Mode = 2,
    }

    [CoClass(typeof(ToneEncoderClass))]
    [Guid("8610D963-D82D-4490-89BC-78D11747C2CE")]
    [ComImport]
    public interface ToneEncoder : IToneEncoder, _IToneEncoderEvents_Event
    {
    }

    /// <summary>
    /// Each method is extern and dispatched by its DispId, so changing a DispId changes which
    /// native method runs.
    /// </summary>
    [TypeLibType(2)]
    [Guid("131FE04C-1D39-4205-AB75-5F9834E754A7")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("TONEENCODEROCXLib._IToneEncoderEvents\0\0")]
    [ComImport]
    public class ToneEncoderClass : IToneEncoder, ToneEncoder, _IToneEncoderEvents_Event
    {
        // Methods
        [DispId(1)]
        public virtual extern void GenerateBegin([In, MarshalAs(UnmanagedType.BStr)] string OutFileName = "");

        [DispId(2)]
        public virtual extern void GenerateEnd();
        
        [DispId(-552)]
        public virtual extern void AboutBox();

        [DispId(3)]
        public virtual extern int GenerateDTMFs([MarshalAs(UnmanagedType.BStr)] string Keys);

        [DispId(4)]
        public virtual extern int GenerateCallerID([MarshalAs(UnmanagedType.BStr)] string Number, [In, MarshalAs(UnmanagedType.BStr)] string Name = "", 
            [In, MarshalAs(UnmanagedType.BStr)] string DateTime = "");

        [DispId(5)]
        public virtual extern int FetchWaveStream([In, Out, MarshalAs(UnmanagedType.Struct)] ref object pBuffer);

        [DispId(20)]
        public virtual extern int GenerateSilence(float Duration);

        [DispId(21)]
        public virtual extern int GenerateTone(int OnTime, int OffTime, float Frequency1, [In] float Frequency2 = 0f, [In] float Frequency3 = 0f);

        [DispId(22)]
        public virtual extern int GenerateTTY([MarshalAs(UnmanagedType.BStr)] string Text);

        [DispId(23)]
        public virtual extern int GenerateTTYEx([MarshalAs(UnmanagedType.Struct)] object Data);

        // Events
        public virtual extern event _IToneEncoderEvents_OnDebugEventHandler OnDebug;

        /// <summary>
        /// Adding or removing a handler goes through the event provider named by ComEventInterface
        /// on _IToneEncoderEvents_Event.
        /// </summary>
        public virtual extern event _IToneEncoderEvents_OnCompleteEventHandler OnComplete;
    }

    /// <summary>
    /// A dispatch-only source interface, so the sink's methods are reached only through DispId 0
    /// and 1.
    /// </summary>
    [ComImport]
    [TypeLibType(4096)]
    [DefaultMember("OnDebug")]
    [Guid("DFA48805-F792-42E1-A405-091C68E5214F")]
    [InterfaceType(2)]
    public interface _IToneEncoderEvents
    {
        // Methods
        [DispId(0)]
        void OnDebug([MarshalAs(UnmanagedType.BStr)] string sMsg, int RefCode);
        [DispId(1)]
        void OnComplete(int RequestID);
    }

    /// <summary>
    /// Hidden from COM, because these .NET events exist only on the managed side; ComEventInterface
    /// pairs them with the source interface and the provider type.
    /// </summary>
    [ComVisible(false)]
    [ComEventInterface(typeof(_IToneEncoderEvents), typeof(_IToneEncoderEvents_EventProvider))]
    public interface _IToneEncoderEvents_Event
    {
        // Events
        event _IToneEncoderEvents_OnDebugEventHandler OnDebug;
        event _IToneEncoderEvents_OnCompleteEventHandler OnComplete;
    }

    [ComVisible(false)]
    public delegate void _IToneEncoderEvents_OnCompleteEventHandler(int RequestID);

    [ComVisible(false)]
    public delegate void _IToneEncoderEvents_OnDebugEventHandler([MarshalAs(UnmanagedType.BStr)] string sMsg, int RefCode);

    /// <summary>
    /// This enum and the next two match CID_FORMAT, BAUDOT_RATE and TTY_MODE member for member.
    /// </summary>
    public enum __MIDL___MIDL_itf_ToneEncoderOcx_0000_0001
    {
        CID_SDMF = 0,
        CID_MDMF = 1,
        CID_RAW = 2,
    }

    public enum __MIDL___MIDL_itf_ToneEncoderOcx_0000_0002
    {
        BR_45_45_Baud = 0,
        BR_50_Baud = 1,
        BR_56_92_Baud = 2,
        BR_74_20_Baud = 3,
        BR_100_Baud = 4,
        BR_110_Baud = 5,
    }

    public enum __MIDL___MIDL_itf_ToneEncoderOcx_0000_0003
    {
        Baudot_Mode = 0,
        ASCII7_Mode = 1,
        ASCII8_Mode = 2,
    }
}
