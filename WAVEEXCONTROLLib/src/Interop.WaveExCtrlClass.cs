namespace WAVEEXCONTROLLib
{
	/// <summary>
	///    WAVEEXCONTROLLib.WaveExCtrlClass
	/// </summary>
	[System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(2)))]
	[System.Runtime.InteropServices.GuidAttribute("118060C4-995A-4033-8045-C3645F160F55")]
	[System.Runtime.InteropServices.ComImportAttribute()]
	[System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.ComSourceInterfacesAttribute("WAVEEXCONTROLLib._IWaveExCtrlEvents\0\0")]
	public class WaveExCtrlClass : IWaveExCtrl, WaveExCtrl, _IWaveExCtrlEvents_Event
	{
		
		/// <summary>
		///    Show the control's about box
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(-552)]
		public virtual extern void AboutBox();
		/// <summary>
		///    Retreive the device name for a wavein device identifier
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(9)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
		public virtual extern string WaveInGetDeviceName(int DeviceID);
		/// <summary>
		///    Retreive the device name for a waveout device identifier
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(10)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
		public virtual extern string WaveOutGetDeviceName(int DeviceID);
		/// <summary>
		///    Record the wave signal from the wavein device to a wave file or to the pipe.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(11)]
		public virtual extern bool Record([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string SaveFileName = "");
		/// <summary>
		///    Play a wave file on waveout device or play the wave signals from the pipe to a waveout device.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(12)]
		public virtual extern bool Play([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string OpenFileName = "");
		/// <summary>
		///    Stop playing the wave file or wave signals
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(13)]
		public virtual extern void PlayStop();
		/// <summary>
		///    Stop record the wave file or wave signals
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(14)]
		public virtual extern void RecordStop();
		/// <summary>
		///    Set the buffer address to hold the wave data will be played
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(28)]
		public virtual extern int SetWaveOutBuffer([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object BufferData, int BufferSize);
		/// <summary>
		///    Convert a wave file to another format of wave file
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(29)]
		public virtual extern bool Convert([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string InputFileName, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string OutputFileName);
		/// <summary>
		///    Set the redirect after retreive wave data.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
		[System.Runtime.InteropServices.DispIdAttribute(31)]
		public virtual extern void SetReDirect(int Receiver, int pCBFun);
		/// <summary>
		///    Set the destination to receive the control's notify.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
		[System.Runtime.InteropServices.DispIdAttribute(35)]
		public virtual extern void SetDestination(int Receiver, int pCBFun, ref int phWnd);
		
		public virtual extern event _IWaveExCtrlEvents_OnPlayDoneEventHandler OnPlayDone;
		
		public virtual extern event _IWaveExCtrlEvents_OnRecordDoneEventHandler OnRecordDone;
		
		public virtual extern event _IWaveExCtrlEvents_OnWaveInDataReadyEventHandler OnWaveInDataReady;
		
		public virtual extern event _IWaveExCtrlEvents_OnWaveOutRequestDataEventHandler OnWaveOutRequestData;
		
		public virtual extern event _IWaveExCtrlEvents_OnDebugEventHandler OnDebug;
		
		public virtual extern event _IWaveExCtrlEvents_OnRecordTimeOutEventHandler OnRecordTimeOut;
		
		public virtual extern event _IWaveExCtrlEvents_OnConvertProgressEventHandler OnConvertProgress;
		
		public virtual extern event _IWaveExCtrlEvents_OnPositionChangeEventHandler OnPositionChange;
	}
}
