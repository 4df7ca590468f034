/*
 * COM interop declarations for a wave audio control: a managed sink that receives the control's
 * events, the dispatch interfaces for the control and its format object, and a table of format
 * indexes. The sink implements _IWaveExCtrlEvents, so the control calls its methods. Each method
 * forwards the event to a delegate held in a public field, or drops the event when that field is
 * null. The control's methods have no managed bodies, so each call goes through the runtime's COM
 * dispatch. Warning CS1591, for missing XML documentation on public members, is off for this file
 * and restored at its end.
 */
#pragma warning disable CS1591

namespace WAVEEXCONTROLLib
{
    /// <summary>
    /// ClassInterfaceType.None stops the runtime from generating a class interface, so COM sees
    /// this object only through the event interface it implements.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class _IWaveExCtrlEvents_SinkHelper : _IWaveExCtrlEvents
    {
        /// <summary>
        /// Set to zero at construction and never read or changed by this class; whatever registers
        /// the sink owns its value.
        /// </summary>
        public int m_dwCookie;

        // The event handler delegate needed to be stored to avoid GC problems
        public _IWaveExCtrlEvents_OnPositionChangeEventHandler m_OnPositionChangeDelegate;

        /// <summary>
        /// Every handler field below follows one rule: it is null until assigned from outside, and
        /// while it is null the matching callback does nothing.
        /// </summary>
        public _IWaveExCtrlEvents_OnConvertProgressEventHandler m_OnConvertProgressDelegate;

        public _IWaveExCtrlEvents_OnRecordTimeOutEventHandler m_OnRecordTimeOutDelegate;

        public _IWaveExCtrlEvents_OnDebugEventHandler m_OnDebugDelegate;

        /// <summary>
        /// This handler and the other parameterless ones get no arguments, so they must query the
        /// control for any state they need.
        /// </summary>
        public _IWaveExCtrlEvents_OnWaveOutRequestDataEventHandler m_OnWaveOutRequestDataDelegate;

        public _IWaveExCtrlEvents_OnWaveInDataReadyEventHandler m_OnWaveInDataReadyDelegate;

        public _IWaveExCtrlEvents_OnRecordDoneEventHandler m_OnRecordDoneDelegate;

        public _IWaveExCtrlEvents_OnPlayDoneEventHandler m_OnPlayDoneDelegate;

        /// <summary>
        /// Internal, so only code in this assembly can create a sink. The explicit zero and null
        /// assignments match the field defaults, which means a new sink ignores every event until
        /// handlers are attached.
        /// </summary>
        internal _IWaveExCtrlEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_OnPositionChangeDelegate = null;
            m_OnConvertProgressDelegate = null;
            m_OnRecordTimeOutDelegate = null;
            m_OnDebugDelegate = null;
            m_OnWaveOutRequestDataDelegate = null;
            m_OnWaveInDataReadyDelegate = null;
            m_OnRecordDoneDelegate = null;
            m_OnPlayDoneDelegate = null;
        }

        /// <summary>
        /// Forwards both integers to the handler unchanged. What they mean is up to the event
        /// source, not to this class.
        /// </summary>
        public void OnPositionChange(int a, int b)
        {
            if ((m_OnPositionChangeDelegate != null))
            {
                m_OnPositionChangeDelegate(a, b);
            }
        }

        /// <summary>
        /// Same pattern as OnPositionChange: two integers passed through, and the event is dropped
        /// when no handler is set.
        /// </summary>
        public void OnConvertProgress(int a, int b)
        {
            if ((m_OnConvertProgressDelegate != null))
            {
                m_OnConvertProgressDelegate(a, b);
            }
        }

        /// <summary>
        /// A handler attached after the event fires never sees it, because nothing is queued.
        /// </summary>
        public void OnRecordTimeOut()
        {
            if ((m_OnRecordTimeOutDelegate != null))
            {
                m_OnRecordTimeOutDelegate();
            }
        }

        /// <summary>
        /// Passes the string and the integer through as received, with no check on the string.
        /// </summary>
        public void OnDebug(string a, int b)
        {
            if ((m_OnDebugDelegate != null))
            {
                m_OnDebugDelegate(a, b);
            }
        }

        /// <summary>
        /// Parameterless, so any data for the wave-out side has to be supplied by the handler
        /// through another call to the control.
        /// </summary>
        public void OnWaveOutRequestData()
        {
            if ((m_OnWaveOutRequestDataDelegate != null))
            {
                m_OnWaveOutRequestDataDelegate();
            }
        }

        /// <summary>
        /// Signals only that data is ready; the handler gets no buffer through this call.
        /// </summary>
        public void OnWaveInDataReady()
        {
            if ((m_OnWaveInDataReadyDelegate != null))
            {
                m_OnWaveInDataReadyDelegate();
            }
        }

        /// <summary>
        /// Forwards the end-of-recording event with no arguments.
        /// </summary>
        public void OnRecordDone()
        {
            if ((m_OnRecordDoneDelegate != null))
            {
                m_OnRecordDoneDelegate();
            }
        }

        /// <summary>
        /// Forwards the end-of-playback event with no arguments.
        /// </summary>
        public void OnPlayDone()
        {
            if ((m_OnPlayDoneDelegate != null))
            {
                m_OnPlayDoneDelegate();
            }
        }
    }
}

namespace WAVEEXCONTROLLib
{
    /// <summary>
    /// IWaveExCtrl, WaveExCtrl Control Interface - used by API clients.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((System.Int16)(4160)))]
    [System.Runtime.InteropServices.GuidAttribute("A56B53BD-C9A3-4C28-AF2A-7BB9DA97D2CF")]
    public interface IWaveExCtrl
    {
        /// <summary>
        /// Display version info about this control.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-552)]
        void AboutBox();

        /// <summary>
        /// Returns the device name of wave-in devices on the system.
        /// </summary>
        /// <param name="DeviceID">an argument that specifies wave in deivce number which would get device name.</param>
        /// <returns>A BSTR which has device name.</returns>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        string WaveInGetDeviceName(int DeviceID);

        /// <summary>
        /// Returns the device name of wave-out devices on the system.
        /// </summary>
        /// <param name="DeviceID">an argument that specifies wave out deivce number which would get device name.</param>
        /// <returns>A BSTR which has device name.</returns>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        string WaveOutGetDeviceName(int DeviceID);

        /// <summary>
        /// The default empty string is compiled into each call site that leaves out the argument,
        /// so the control gets an empty BSTR rather than a missing parameter. The bool result comes
        /// straight from the control.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        bool Record([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string SaveFileName = "");

        /// <summary>
        /// Mirrors Record: the file name is optional, it defaults to an empty BSTR, and the bool
        /// result comes from the control.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        bool Play([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string OpenFileName = "");

        /// <summary>
        /// Takes no arguments and returns nothing, so the caller gets no result from this call that
        /// shows whether playback stopped.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        void PlayStop();

        /// <summary>
        /// Like PlayStop, this returns nothing to the caller.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        void RecordStop();

        /// <summary>
        /// UnmanagedType.Struct on an object parameter marshals it as a VARIANT. The size is passed
        /// separately, so it has to agree with the data the caller passes.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(28)]
        int SetWaveOutBuffer([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object BufferData, int BufferSize);

        /// <summary>
        /// Both file names are marshaled as BSTRs, and the bool result comes from the control.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(29)]
        bool Convert([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string InputFileName, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string OutputFileName);

        /// <summary>
        /// TypeLibFunc value 64 is TypeLibFuncFlags.FHidden, which hides the method from
        /// type-library browsers; it can still be called. Both arguments are plain 32-bit integers.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
        [System.Runtime.InteropServices.DispIdAttribute(31)]
        void SetReDirect(int Receiver, int pCBFun);

        /// <summary>
        /// Also hidden, with flag 64. Because phWnd is passed by reference, the control can write a
        /// value back into the caller's variable.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
        [System.Runtime.InteropServices.DispIdAttribute(35)]
        void SetDestination(int Receiver, int pCBFun, ref int phWnd);
    }
}

namespace WAVEEXCONTROLLib
{
    /// <summary>
    /// The control's coclass interface: `new WaveExCtrl()` creates a WaveExCtrlClass.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.GuidAttribute("A56B53BD-C9A3-4C28-AF2A-7BB9DA97D2CF")]
    [System.Runtime.InteropServices.CoClassAttribute(typeof(WaveExCtrlClass))]
    public interface WaveExCtrl : IWaveExCtrl, _IWaveExCtrlEvents_Event
    {
    }

    /// <summary>
    /// The format object's coclass interface: `new WaveFormat()` creates a WaveFormatClass.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.GuidAttribute("C83CA30F-9258-4AC6-B163-CBD48E8348AD")]
    [System.Runtime.InteropServices.CoClassAttribute(typeof(WaveFormatClass))]
    public interface WaveFormat : IWaveFormat
    {
    }
}

namespace WAVEEXCONTROLLib
{
    /// <summary>
    /// IWaveFormat, WaveFormat API for using API clients.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((System.Int16)(4160)))]
    [System.Runtime.InteropServices.GuidAttribute("C83CA30F-9258-4AC6-B163-CBD48E8348AD")]
    public interface IWaveFormat
    {
        /// <summary>
        /// Takes no arguments; the object's format is reset inside the control, and nothing comes
        /// back to the caller.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        void ResetDefault();

        /// <summary>
        /// Select WaveFormat of Control.
        /// </summary>
        /// <param name="Caption">an argument that Specifies Caption name for WaveFormat select combo box.</param>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        bool ShowSelectionDialog([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Caption = "Wave format selection");
    }

    /// <summary>
    /// Values are implicit after the first member, and each member is one more than the one before
    /// it. Inserting or reordering members therefore shifts every later value. In the PCM block,
    /// value = 4 + 4 × rate slot + 2 if 16-bit + 1 if stereo, where the rate slots run 8, 11, 12,
    /// 16, 22, 24, 32, 44, 48 kHz from 0. For example, 44 kHz is slot 7, so WF_PCM_44kHz16BitStereo
    /// is 4 + 28 + 2 + 1 = 35.
    /// </summary>
    public enum WAVEFORMAT_INDEX
    {
        /// <summary>
        /// The first member is pinned at 4, so no member has a value below 4.
        /// </summary>
        WF_PCM_8kHz8BitMono = 4,

        WF_PCM_8kHz8BitStereo,

        WF_PCM_8kHz16BitMono,

        WF_PCM_8kHz16BitStereo,

        WF_PCM_11kHz8BitMono,

        WF_PCM_11kHz8BitStereo,

        WF_PCM_11kHz16BitMono,

        WF_PCM_11kHz16BitStereo,

        WF_PCM_12kHz8BitMono,

        WF_PCM_12kHz8BitStereo,

        WF_PCM_12kHz16BitMono,

        WF_PCM_12kHz16BitStereo,

        WF_PCM_16kHz8BitMono,

        WF_PCM_16kHz8BitStereo,

        WF_PCM_16kHz16BitMono,

        WF_PCM_16kHz16BitStereo,

        WF_PCM_22kHz8BitMono,

        WF_PCM_22kHz8BitStereo,

        WF_PCM_22kHz16BitMono,

        WF_PCM_22kHz16BitStereo,

        WF_PCM_24kHz8BitMono,

        WF_PCM_24kHz8BitStereo,

        WF_PCM_24kHz16BitMono,

        WF_PCM_24kHz16BitStereo,

        WF_PCM_32kHz8BitMono,

        WF_PCM_32kHz8BitStereo,

        WF_PCM_32kHz16BitMono,

        WF_PCM_32kHz16BitStereo,

        WF_PCM_44kHz8BitMono,

        WF_PCM_44kHz8BitStereo,

        WF_PCM_44kHz16BitMono,

        WF_PCM_44kHz16BitStereo,

        WF_PCM_48kHz8BitMono,

        WF_PCM_48kHz8BitStereo,

        WF_PCM_48kHz16BitMono,

        WF_PCM_48kHz16BitStereo,

        /// <summary>
        /// The 36 PCM members take 4 through 39, which puts this member at 40.
        /// </summary>
        WF_TrueSpeech_8kHz1BitMono,

        /// <summary>
        /// The A-law block takes 41 through 48: four rates, with mono before stereo at each rate.
        /// </summary>
        WF_CCITT_ALaw_8kHzMono,

        WF_CCITT_ALaw_8kHzStereo,

        WF_CCITT_ALaw_11kHzMono,

        WF_CCITT_ALaw_11kHzStereo,

        WF_CCITT_ALaw_22kHzMono,

        WF_CCITT_ALaw_22kHzStereo,

        WF_CCITT_ALaw_44kHzMono,

        WF_CCITT_ALaw_44kHzStereo,

        /// <summary>
        /// The µ-law block mirrors A-law and takes 49 through 56.
        /// </summary>
        WF_CCITT_uLaw_8kHzMono,

        WF_CCITT_uLaw_8kHzStereo,

        WF_CCITT_uLaw_11kHzMono,

        WF_CCITT_uLaw_11kHzStereo,

        WF_CCITT_uLaw_22kHzMono,

        WF_CCITT_uLaw_22kHzStereo,

        WF_CCITT_uLaw_44kHzMono,

        WF_CCITT_uLaw_44kHzStereo,

        /// <summary>
        /// The ADPCM block takes 57 through 64 in the same rate and channel order.
        /// </summary>
        WF_ADPCM_8kHzMono,

        WF_ADPCM_8kHzStereo,

        WF_ADPCM_11kHzMono,

        WF_ADPCM_11kHzStereo,

        WF_ADPCM_22kHzMono,

        WF_ADPCM_22kHzStereo,

        WF_ADPCM_44kHzMono,

        WF_ADPCM_44kHzStereo,

        /// <summary>
        /// GSM 6.10 members are mono only, so this block takes 65 through 68, and
        /// WF_GSM610_44kHzMono at 68 is the largest value.
        /// </summary>
        WF_GSM610_8kHzMono,

        WF_GSM610_11kHzMono,

        WF_GSM610_22kHzMono,

        WF_GSM610_44kHzMono,
    }
}
#pragma warning restore CS1591
