/*
 * Subscribes console handlers to five of the decoder wrapper's events, then builds a multicaster
 * on that same wrapper and calls its event methods with sample values, taking the place of the
 * control reporting tones, caller data and silence.
 */
using System;
using AxTONEDECODERLib;

/// <summary>
/// Plays the decoder control raising its events on the wrapper's multicaster and prints what the
/// wrapper's handlers receive.
/// </summary>
static class Program
{
	static void Main()
	{
		AxPhoneToneDecoder decoder = new AxPhoneToneDecoder();
		// key arrives as an int, so the cast turns it back into a character; the '5' sent below
		// travels as 53 and prints as 5.
		decoder.OnDTMF += (sender, e) => Console.WriteLine("OnDTMF: key " + (char)e.key + " at " + e.position);
		decoder.OnCallerID += (sender, e) => Console.WriteLine("OnCallerID: " + e.name + ", " + e.number + ", " + e.dateTime);
		decoder.OnSilenceEnd += (sender, e) => Console.WriteLine("OnSilenceEnd: at " + e.endPos + " after " + e.duration);
		decoder.OnFrequencyDetected += (sender, e) => Console.WriteLine("OnFrequencyDetected: " + e.frequency + " Hz and " + e.secondFreq + " Hz");
		decoder.OnSpectrumData += (sender, e) => Console.WriteLine("OnSpectrumData from " + (sender == decoder ? "the decoder" : "?"));

		AxPhoneToneDecoderEventMulticaster control = new AxPhoneToneDecoderEventMulticaster(decoder);
		control.OnDTMF('5', 8000);
		control.OnCallerID("Ann Smith", "5550100", "12151030", 16000);
		control.OnSilenceEnd(24000, 4000);
		control.OnFrequencyDetected(697, 1209, 40, 32000);
		control.OnSpectrumData();
	}
}
