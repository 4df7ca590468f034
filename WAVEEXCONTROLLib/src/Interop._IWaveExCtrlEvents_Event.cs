/*
 * Declares one delegate per method of the control's dispatch event interface, each with the same
 * parameters and marshalling, plus an interface that exposes those delegates as .NET events.
 * WaveExCtrlClass implements this interface, so managed code subscribes with += instead of
 * implementing _IWaveExCtrlEvents itself.
 */
namespace WAVEEXCONTROLLib
{
	/// <summary>
	/// ComVisible(false) keeps these delegates out of the COM-visible surface; only managed
	/// subscribers use them.
	/// </summary>
	[System.Runtime.InteropServices.ComVisibleAttribute(false)]
	public delegate void _IWaveExCtrlEvents_OnPlayDoneEventHandler();

	[System.Runtime.InteropServices.ComVisibleAttribute(false)]
	public delegate void _IWaveExCtrlEvents_OnRecordDoneEventHandler();

	[System.Runtime.InteropServices.ComVisibleAttribute(false)]
	public delegate void _IWaveExCtrlEvents_OnWaveInDataReadyEventHandler();

	[System.Runtime.InteropServices.ComVisibleAttribute(false)]
	public delegate void _IWaveExCtrlEvents_OnWaveOutRequestDataEventHandler();

	/// <summary>
	/// Message keeps the BStr marshalling of the matching OnDebug method, so the string arrives as
	/// a managed string.
	/// </summary>
	[System.Runtime.InteropServices.ComVisibleAttribute(false)]
	public delegate void _IWaveExCtrlEvents_OnDebugEventHandler([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Message, int lRefCode);

	[System.Runtime.InteropServices.ComVisibleAttribute(false)]
	public delegate void _IWaveExCtrlEvents_OnRecordTimeOutEventHandler();

	[System.Runtime.InteropServices.ComVisibleAttribute(false)]
	public delegate void _IWaveExCtrlEvents_OnConvertProgressEventHandler(int nProgress, int nProgressMax);

	[System.Runtime.InteropServices.ComVisibleAttribute(false)]
	public delegate void _IWaveExCtrlEvents_OnPositionChangeEventHandler(int NewPosition, int OldPosition);

	/// <summary>
	/// The control's events as .NET events. The provider registered here connects a sink to the
	/// control's connection point for each handler added.
	/// </summary>
	[System.Runtime.InteropServices.ComVisibleAttribute(false)]
	[System.Runtime.InteropServices.ComEventInterfaceAttribute(typeof(_IWaveExCtrlEvents), typeof(_IWaveExCtrlEvents_EventProvider))]
	public interface _IWaveExCtrlEvents_Event
	{
		/// <summary>
		/// The eight events follow the order of DispIds 1 to 8 in _IWaveExCtrlEvents, and each uses
		/// the delegate of the same name so its parameters line up with the callback it mirrors.
		/// </summary>
		event _IWaveExCtrlEvents_OnPlayDoneEventHandler OnPlayDone;
		event _IWaveExCtrlEvents_OnRecordDoneEventHandler OnRecordDone;
		event _IWaveExCtrlEvents_OnWaveInDataReadyEventHandler OnWaveInDataReady;
		event _IWaveExCtrlEvents_OnWaveOutRequestDataEventHandler OnWaveOutRequestData;
		event _IWaveExCtrlEvents_OnDebugEventHandler OnDebug;
		event _IWaveExCtrlEvents_OnRecordTimeOutEventHandler OnRecordTimeOut;
		event _IWaveExCtrlEvents_OnConvertProgressEventHandler OnConvertProgress;
		event _IWaveExCtrlEvents_OnPositionChangeEventHandler OnPositionChange;
	}

}
