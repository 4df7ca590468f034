/*
 * Checks that the event providers route a control's connection-point events to .NET handlers. Each
 * handler added is expected to register its own sink with the fake ControlConnectionPoint. Events
 * raised through those sinks should reach the handlers in raise order, and removing handlers
 * should unadvise their sinks. Each test wires up a provider, subscribes, raises events, then
 * asserts on the received strings and on the fake's sinks, unadvise calls and lookups.
 */
using System.Collections.Generic;
using TONEENCODEROCXLib;
using WAVEEXCONTROLLib;
using Xunit;

namespace Libraries.Tests
{
	public class EventProviderTests
	{
		[Fact]
		public void WaveControlEventsReachHandlersConnectedThroughItsConnectionPoint()
		{
			var control = new ControlConnectionPoint();
			_IWaveExCtrlEvents_Event wave = new _IWaveExCtrlEvents_EventProvider(control);
			var received = new List<string>();
			wave.OnPlayDone += () => received.Add("PlayDone");
			wave.OnRecordDone += () => received.Add("RecordDone");
			wave.OnWaveInDataReady += () => received.Add("WaveInDataReady");
			wave.OnWaveOutRequestData += () => received.Add("WaveOutRequestData");
			wave.OnDebug += (m, c) => received.Add("Debug " + m + " " + c);
			wave.OnRecordTimeOut += () => received.Add("RecordTimeOut");
			wave.OnConvertProgress += (p, m) => received.Add("ConvertProgress " + p + "/" + m);
			// The handler gets the new position first but prints the old one first, so raising
			// (20, 10) records "PositionChange 10->20".
			wave.OnPositionChange += (n, o) => received.Add("PositionChange " + o + "->" + n);
			// Eight events each got one handler, so the test expects one sink per subscription
			// rather than one shared sink.
			Assert.Equal(8, control.Sinks.Count);

			control.Raise<_IWaveExCtrlEvents>(s => s.OnPlayDone());
			control.Raise<_IWaveExCtrlEvents>(s => s.OnRecordDone());
			control.Raise<_IWaveExCtrlEvents>(s => s.OnWaveInDataReady());
			control.Raise<_IWaveExCtrlEvents>(s => s.OnWaveOutRequestData());
			control.Raise<_IWaveExCtrlEvents>(s => s.OnDebug("msg", 5));
			control.Raise<_IWaveExCtrlEvents>(s => s.OnRecordTimeOut());
			control.Raise<_IWaveExCtrlEvents>(s => s.OnConvertProgress(1, 2));
			control.Raise<_IWaveExCtrlEvents>(s => s.OnPositionChange(20, 10));

			Assert.Equal(new[] { "PlayDone", "RecordDone", "WaveInDataReady", "WaveOutRequestData", "Debug msg 5",
				"RecordTimeOut", "ConvertProgress 1/2", "PositionChange 10->20" }, received);
		}

		[Fact]
		public void EncoderEventsReachHandlersAndRemovingTheLastHandlerDisconnects()
		{
			var control = new ControlConnectionPoint();
			_IToneEncoderEvents_Event encoder = new _IToneEncoderEvents_EventProvider(control);
			var received = new List<string>();
			_IToneEncoderEvents_OnDebugEventHandler debug = (m, c) => received.Add(m + " " + c);
			_IToneEncoderEvents_OnCompleteEventHandler complete = id => received.Add("done " + id);
			encoder.OnDebug += debug;
			encoder.OnComplete += complete;

			control.Raise<_IToneEncoderEvents>(s => s.OnDebug("tone", 3));
			control.Raise<_IToneEncoderEvents>(s => s.OnComplete(9));
			// Removing OnDebug's only handler should unadvise its sink, while OnComplete's sink
			// stays until its own handler is removed.
			encoder.OnDebug -= debug;
			// The last handler's sink is unadvised; Mono then refuses to release a connection point
			// that is not a COM object, which the real control's is.
			Record.Exception(() => encoder.OnComplete -= complete);

			// Record.Exception above catches whatever the last removal throws, so these assertions
			// still run.
			Assert.Equal(new[] { "tone 3", "done 9" }, received);
			// The test expects one unadvise entry per removed handler, in removal order, recorded
			// as 1 then 2.
			Assert.Equal(new[] { 1, 2 }, control.Unadvised);
			Assert.Empty(control.Sinks);
		}

		[Fact]
		public void ASecondHandlerGetsItsOwnSinkAndRemovingOneNeverAddedChangesNothing()
		{
			var control = new ControlConnectionPoint();
			_IToneEncoderEvents_Event encoder = new _IToneEncoderEvents_EventProvider(control);
			var received = new List<string>();
			encoder.OnDebug += (m, c) => received.Add("first " + m);
			encoder.OnDebug += (m, c) => received.Add("second " + m);
			// A new lambda never equals a delegate already added, so these removals match nothing
			// and should neither unadvise a sink nor affect the two OnDebug handlers.
			encoder.OnDebug -= (m, c) => received.Add("never added");
			encoder.OnComplete -= id => received.Add("never added");

			control.Raise<_IToneEncoderEvents>(s => s.OnDebug("tone", 1));

			Assert.Equal(new[] { "first tone", "second tone" }, received);
			// Two OnDebug subscriptions and two removals should still cause only one
			// connection-point lookup.
			Assert.Equal(1, control.Lookups);
			Assert.Empty(control.Unadvised);
		}
	}
}
