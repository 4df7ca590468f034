namespace TONEENCODEROCXLib
{
	/// <summary>
	/// The events of _IToneEncoderEvents_Event, declared over the provider's add_ and remove_
	/// methods, which connect and disconnect a sink per handler.
	/// </summary>
	internal sealed partial class _IToneEncoderEvents_EventProvider
	{
		event _IToneEncoderEvents_OnDebugEventHandler _IToneEncoderEvents_Event.OnDebug
		{
			add { add_OnDebug(value); }
			remove { remove_OnDebug(value); }
		}

		event _IToneEncoderEvents_OnCompleteEventHandler _IToneEncoderEvents_Event.OnComplete
		{
			add { add_OnComplete(value); }
			remove { remove_OnComplete(value); }
		}
	}
}
