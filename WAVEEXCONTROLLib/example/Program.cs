/*
 * Wires eight console handlers to the wave control's events through the event provider, which
 * advises one sink per handler on ControlConnectionPoint, then raises each event once from the
 * control's side.
 */
using System;
using WAVEEXCONTROLLib;

/// <summary>
/// Connects a handler to each of the wave control's events through its event provider, then plays
/// the control raising them on its connection point.
/// </summary>
static class Program
{
	static void Main()
	{
		ControlConnectionPoint control = new ControlConnectionPoint();
		_IWaveExCtrlEvents_Event wave = new _IWaveExCtrlEvents_EventProvider(control);
		// The first add finds the connection point (Lookups becomes 1) and advises a sink under
		// cookie 1; each later add advises another sink under the next cookie.
		wave.OnPlayDone += () => Console.WriteLine("OnPlayDone");
		wave.OnRecordDone += () => Console.WriteLine("OnRecordDone");
		wave.OnWaveInDataReady += () => Console.WriteLine("OnWaveInDataReady");
		wave.OnWaveOutRequestData += () => Console.WriteLine("OnWaveOutRequestData");
		wave.OnDebug += (message, refCode) => Console.WriteLine("OnDebug: " + message + " (" + refCode + ")");
		wave.OnRecordTimeOut += () => Console.WriteLine("OnRecordTimeOut");
		wave.OnConvertProgress += (progress, max) => Console.WriteLine("OnConvertProgress: " + progress + " of " + max);
		wave.OnPositionChange += (newPosition, oldPosition) => Console.WriteLine("OnPositionChange: " + oldPosition + " -> " + newPosition);

		// Raise calls all eight sinks; only the one holding the OnPositionChange handler prints,
		// so the line reads 1000 -> 2000, old position first.
		control.Raise<_IWaveExCtrlEvents>(sink => sink.OnPositionChange(2000, 1000));
		control.Raise<_IWaveExCtrlEvents>(sink => sink.OnConvertProgress(50, 100));
		control.Raise<_IWaveExCtrlEvents>(sink => sink.OnDebug("buffer ready", 3));
		control.Raise<_IWaveExCtrlEvents>(sink => sink.OnWaveInDataReady());
		control.Raise<_IWaveExCtrlEvents>(sink => sink.OnWaveOutRequestData());
		control.Raise<_IWaveExCtrlEvents>(sink => sink.OnRecordTimeOut());
		control.Raise<_IWaveExCtrlEvents>(sink => sink.OnRecordDone());
		control.Raise<_IWaveExCtrlEvents>(sink => sink.OnPlayDone());
	}
}
