/*
 * Checks that the ActiveX wrapper classes pass control events on to their .NET event handlers with
 * the right arguments. Each test subscribes to the wrapper, then calls the matching methods on an
 * event multicaster built around it, as the control would, and compares the recorded strings.
 */
using System.Collections.Generic;
using Xunit;

namespace Libraries.Tests
{
	public class ToneControlTests
	{
		[Fact]
		public void DecoderEventsReachTheWrappersHandlersWithTheirArguments()
		{
			var decoder = new AxTONEDECODERLib.AxPhoneToneDecoder();
			var received = new List<string>();
			// (s == decoder) prints "True" when the sender is the wrapper itself.
			decoder.OnDTMF += (s, e) => received.Add((s == decoder) + " DTMF " + e.key + "@" + e.position);
			decoder.OnCallerID += (s, e) => received.Add("CallerID " + e.name + "/" + e.number + "/" + e.dateTime + "@" + e.position);
			decoder.OnVMWI += (s, e) => received.Add("VMWI " + (int)e.status + "/" + e.paramsData + "@" + e.position);
			decoder.OnSpectrumData += (s, e) => received.Add((s == decoder) + " Spectrum");

			var control = new AxTONEDECODERLib.AxPhoneToneDecoderEventMulticaster(decoder);
			control.OnDTMF(5, 100);
			control.OnCallerID("Ann", "5550100", "1215", 200);
			control.OnVMWI((TONEDECODERLib.VMWI_STATUS)1, 3, 300);
			control.OnSpectrumData();
			// No handler is attached for silence start, so this call should add nothing and not
			// throw, leaving four entries in received.
			control.OnSilenceStart(400);

			Assert.Equal(new[] { "True DTMF 5@100", "CallerID Ann/5550100/1215@200", "VMWI 1/3@300", "True Spectrum" }, received);
		}

		[Fact]
		public void EncoderDebugAndCompleteReachTheWrappersHandlers()
		{
			var encoder = new AxTONEENCODEROCXLib.AxToneEncoder();
			var received = new List<string>();
			encoder.OnDebug += (s, e) => received.Add((s == encoder) + " " + e.sMsg + " " + e.refCode);
			encoder.OnComplete += (s, e) => received.Add((s == encoder) + " done " + e.requestID);

			var control = new AxTONEENCODEROCXLib.AxToneEncoderEventMulticaster(encoder);
			control.OnDebug("tone", 7);
			control.OnComplete(42);

			Assert.Equal(new[] { "True tone 7", "True done 42" }, received);
		}
	}
}
