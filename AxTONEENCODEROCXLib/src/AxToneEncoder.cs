namespace AxTONEENCODEROCXLib
{
	/// <summary>
	/// Argument holder for a diagnostic message and its reference code.
	/// </summary>
	public class _IToneEncoderEvents_OnDebugEvent
	{
		public string sMsg;
		
		public int refCode;
		
		public _IToneEncoderEvents_OnDebugEvent(string sMsg, int refCode)
		{
			this.sMsg = sMsg;
			this.refCode = refCode;
		}
	}
	
	/// <summary>
	/// Argument holder for a finished request, carrying the request's ID.
	/// </summary>
	public class _IToneEncoderEvents_OnCompleteEvent
	{
		public int requestID;
		
		public _IToneEncoderEvents_OnCompleteEvent(int requestID)
		{
			this.requestID = requestID;
		}
	}
	
	public delegate void _IToneEncoderEvents_OnDebugEventHandler(object sender, _IToneEncoderEvents_OnDebugEvent e);
	
	public delegate void _IToneEncoderEvents_OnCompleteEventHandler(object sender, _IToneEncoderEvents_OnCompleteEvent e);
	
	/// <summary>
	/// The encoder control wrapper: the multicaster raises OnDebug and OnComplete through the
	/// RaiseOnOn methods, with the wrapper as sender.
	/// </summary>
	public class AxToneEncoder : System.Windows.Forms.Control
	{
		public event _IToneEncoderEvents_OnDebugEventHandler OnDebug;
		
		public event _IToneEncoderEvents_OnCompleteEventHandler OnComplete;
		
		internal void RaiseOnOnDebug(object sender, _IToneEncoderEvents_OnDebugEvent e)
		{
			if (OnDebug != null) OnDebug(sender, e);
		}
		
		internal void RaiseOnOnComplete(object sender, _IToneEncoderEvents_OnCompleteEvent e)
		{
			if (OnComplete != null) OnComplete(sender, e);
		}
	}
}
