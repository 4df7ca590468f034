using System;
using AxTONEENCODEROCXLib;

/// <summary>
/// Plays the encoder control raising OnDebug and OnComplete on the wrapper's multicaster and
/// prints what the wrapper's handlers receive.
/// </summary>
static class Program
{
	static void Main()
	{
		AxToneEncoder encoder = new AxToneEncoder();
		encoder.OnDebug += (sender, e) => Console.WriteLine("OnDebug: " + e.sMsg + " (" + e.refCode + ")");
		encoder.OnComplete += (sender, e) => Console.WriteLine("OnComplete: request " + e.requestID);

		AxToneEncoderEventMulticaster control = new AxToneEncoderEventMulticaster(encoder);
		control.OnDebug("generating tone 697 Hz", 2);
		control.OnComplete(17);
	}
}
