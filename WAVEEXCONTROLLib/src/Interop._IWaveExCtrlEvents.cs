namespace WAVEEXCONTROLLib
{
	/// <summary>
	///    Event interface of the control
	/// </summary>
	[System.Runtime.InteropServices.ComImportAttribute()]
	[System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
	[System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4096)))]
	[System.Runtime.InteropServices.GuidAttribute("33247062-AA0F-4302-AA80-8B3C2210FA2B")]
	public interface _IWaveExCtrlEvents {
		
		/// <summary>
		///    Event handler called by the wave stream process module after complete or interrupted the playback process of a wave file or wave stream.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(1)]
		void OnPlayDone();
		/// <summary>
		///    Event handler called by the wave stream process module after complete or interrupted the record process of wave signals.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(2)]
		void OnRecordDone();
		/// <summary>
		///    Event handler called by the wave stream process module after a wave data block ready from wavein device.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(3)]
		void OnWaveInDataReady();
		/// <summary>
		///    Event handler called by the wave stream process module when requesting a new wave data block to play to waveout device.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(4)]
		void OnWaveOutRequestData();
		/// <summary>
		///    Event handler called by the wave stream process module when requesting debugging information, mainly for developers use.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(5)]
		void OnDebug([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Message, int lRefCode);
		/// <summary>
		///    Event handler called by the wave stream process module when recording process time out.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(6)]
		void OnRecordTimeOut();
		/// <summary>
		///    Event handler called by the wave stream process module when a wave file converting process progress.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(7)]
		void OnConvertProgress(int nProgress, int nProgressMax);
		/// <summary>
		///    Event handler called by the wave stream process module when playing process progress.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(8)]
		void OnPositionChange(int NewPosition, int OldPosition);
	}
}
