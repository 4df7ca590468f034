/*
 * Implements the tone encoder's COM event interface: each callback packs its arguments into an
 * event object and passes it to the owning AxToneEncoder's raise method, with that control as
 * sender.
 */
using System.Runtime.InteropServices;

namespace AxTONEENCODEROCXLib
{
	[ClassInterface(ClassInterfaceType.None)]
	public class AxToneEncoderEventMulticaster : TONEENCODEROCXLib._IToneEncoderEvents
	{
		private AxToneEncoder parent;
		
		public AxToneEncoderEventMulticaster(AxToneEncoder parent)
		{
			this.parent = parent;
		}
		
		public virtual void OnDebug(string sMsg, int refCode)
		{
			_IToneEncoderEvents_OnDebugEvent oDbgEvent = new _IToneEncoderEvents_OnDebugEvent(sMsg, refCode);
			// The debug message and its reference code travel together in one event object.
			parent.RaiseOnOnDebug(parent, oDbgEvent);
		} // OnDebug
		
		public virtual void OnComplete(int requestID)
		{
			_IToneEncoderEvents_OnCompleteEvent oCmplReqestIdEvent = new _IToneEncoderEvents_OnCompleteEvent(requestID);
			parent.RaiseOnOnComplete(parent, oCmplReqestIdEvent);
		} // OnComplete
	
	} // AxToneEncoderEventMulticaster
	
} // AxTONEENCODEROCXLib
