using System;
using TONEENCODEROCXLib;

/// <summary>
/// Connects handlers to the tone encoder's events through its event provider, then plays the
/// control raising OnDebug and OnComplete on its connection point.
/// </summary>
static class Program
{
	static void Main()
	{
		ControlConnectionPoint control = new ControlConnectionPoint();
		_IToneEncoderEvents_Event encoder = new _IToneEncoderEvents_EventProvider(control);
		encoder.OnDebug += (sMsg, refCode) => Console.WriteLine("OnDebug: " + sMsg + " (" + refCode + ")");
		encoder.OnComplete += requestID => Console.WriteLine("OnComplete: request " + requestID);

		control.Raise<_IToneEncoderEvents>(sink => sink.OnDebug("generating DTMF 123", 7));
		control.Raise<_IToneEncoderEvents>(sink => sink.OnComplete(42));
	}
}
