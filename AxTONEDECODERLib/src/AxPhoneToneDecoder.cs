/*
 * Turns callbacks from the tone decoder control's event interface into ordinary .NET events on a
 * Windows Forms control. An AxPhoneToneDecoderEventMulticaster implements
 * TONEDECODERLib._IPhoneToneDecoderEvents. Each of its methods copies the callback arguments into
 * a small argument object and hands it to the matching internal RaiseOnOn method of the
 * AxPhoneToneDecoder it was built with. That method invokes the subscribers of the corresponding
 * public event, or does nothing when none are attached. The only state involved is the parent
 * reference held by the multicaster and the delegate lists held by the control's events, so a
 * multicaster must be given its parent before any callback arrives.
 */
namespace AxTONEDECODERLib
{
    using System;
    using System.Windows.Forms;
    using System.Drawing.Design;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Argument object for the DTMF callback. Like the other argument classes here, it exposes
    /// plain public fields rather than properties and does not derive from EventArgs, so handlers
    /// read, and may overwrite, the values directly.
    /// </summary>
    public class _IPhoneToneDecoderEvents_OnDTMFEvent {
        
        /// <summary>
        /// Key value exactly as the callback passed it; nothing here maps it to a character.
        /// </summary>
        public int key;
        
        public int position;
        
        /// <summary>
        /// Stores both arguments unchanged with no range check, so negative or out-of-range values
        /// reach handlers as they are.
        /// </summary>
        public _IPhoneToneDecoderEvents_OnDTMFEvent(int key, int position) {
            this.key = key;
            this.position = position;
        }
    }
    
    /// <summary>
    /// Carries only the position where silence started; the end position and the length arrive
    /// later, in a separate silence-end argument object.
    /// </summary>
    public class _IPhoneToneDecoderEvents_OnSilenceStartEvent {
        
        public int startPos;
        
        public _IPhoneToneDecoderEvents_OnSilenceStartEvent(int startPos) {
            this.startPos = startPos;
        }
    }
    
    /// <summary>
    /// End position and duration are separate values, and nothing here checks that they agree with
    /// an earlier silence-start position.
    /// </summary>
    public class _IPhoneToneDecoderEvents_OnSilenceEndEvent {
        
        public int endPos;
        
        public int duration;
        
        public _IPhoneToneDecoderEvents_OnSilenceEndEvent(int endPos, int duration) {
            this.endPos = endPos;
            this.duration = duration;
        }
    }
    
    /// <summary>
    /// The two frequencies are doubles while duration and start position are ints, and a handler
    /// receives both frequency values for every detection.
    /// </summary>
    public class _IPhoneToneDecoderEvents_OnFrequencyDetectedEvent {
        
        public double frequency;
        
        public double secondFreq;
        
        public int duration;
        
        public int startPos;
        
        /// <summary>
        /// Parameter order is frequency, second frequency, duration, start position, matching the
        /// callback's order; swapping the two int arguments would still compile.
        /// </summary>
        public _IPhoneToneDecoderEvents_OnFrequencyDetectedEvent(double frequency, double secondFreq, int duration, int startPos) {
            this.frequency = frequency;
            this.secondFreq = secondFreq;
            this.duration = duration;
            this.startPos = startPos;
        }
    }
    
    /// <summary>
    /// recvChar is delivered as an int, not a char, so handlers that want text must convert it
    /// themselves.
    /// </summary>
    public class _IPhoneToneDecoderEvents_OnTTYEvent {
        
        public int recvChar;
        
        public int position;
        
        public _IPhoneToneDecoderEvents_OnTTYEvent(int recvChar, int position) {
            this.recvChar = recvChar;
            this.position = position;
        }
    }
    
    /// <summary>
    /// The three strings are stored exactly as received, so any of them may be null or empty, and
    /// dateTime stays a string rather than being parsed into a DateTime.
    /// </summary>
    public class _IPhoneToneDecoderEvents_OnCallerIDEvent {
        
        public string name;
        
        public string number;
        
        public string dateTime;
        
        public int position;
        
        public _IPhoneToneDecoderEvents_OnCallerIDEvent(string name, string number, string dateTime, int position) {
            this.name = name;
            this.number = number;
            this.dateTime = dateTime;
            this.position = position;
        }
    }
    
    /// <summary>
    /// The message text and refCode travel together unchanged from the callback to handlers.
    /// </summary>
    public class _IPhoneToneDecoderEvents_OnDebugEvent {
        
        public string sMsg;
        
        public int refCode;
        
        public _IPhoneToneDecoderEvents_OnDebugEvent(string sMsg, int refCode) {
            this.sMsg = sMsg;
            this.refCode = refCode;
        }
    }
    
    /// <summary>
    /// appSpecific is an int passed through untouched from the callback to handlers.
    /// </summary>
    public class _IPhoneToneDecoderEvents_OnToneDetectedEvent {
        
        public int appSpecific;
        
        public int position;
        
        public _IPhoneToneDecoderEvents_OnToneDetectedEvent(int appSpecific, int position) {
            this.appSpecific = appSpecific;
            this.position = position;
        }
    }
    
    /// <summary>
    /// Same shape as the DTMF arguments but a distinct type, so an MF handler cannot be attached to
    /// the DTMF event or the reverse.
    /// </summary>
    public class _IPhoneToneDecoderEvents_OnMFEvent {
        
        public int key;
        
        public int position;
        
        public _IPhoneToneDecoderEvents_OnMFEvent(int key, int position) {
            this.key = key;
            this.position = position;
        }
    }
    
    /// <summary>
    /// Also shaped like the DTMF arguments, and kept as its own type for the same reason.
    /// </summary>
    public class _IPhoneToneDecoderEvents_OnPagingEvent {
        
        public int key;
        
        public int position;
        
        public _IPhoneToneDecoderEvents_OnPagingEvent(int key, int position) {
            this.key = key;
            this.position = position;
        }
    }
    
    /// <summary>
    /// recvData is kept as a single string exactly as received, with no splitting or parsing.
    /// </summary>
    public class _IPhoneToneDecoderEvents_OnSAMEEvent {
        
        public string recvData;
        
        public int position;
        
        public _IPhoneToneDecoderEvents_OnSAMEEvent(string recvData, int position) {
            this.recvData = recvData;
            this.position = position;
        }
    }
    
    /// <summary>
    /// status uses the library's VMWI_STATUS enum directly, so handlers need a reference to
    /// TONEDECODERLib; paramsData is an int passed through unchanged.
    /// </summary>
    public class _IPhoneToneDecoderEvents_OnVMWIEvent {
        
        public TONEDECODERLib.VMWI_STATUS status;
        
        public int paramsData;
        
        public int position;
        
        public _IPhoneToneDecoderEvents_OnVMWIEvent(TONEDECODERLib.VMWI_STATUS status, int paramsData, int position) {
            this.status = status;
            this.paramsData = paramsData;
            this.position = position;
        }
    }
    
    /// <summary>
    /// ClassInterfaceType.None exposes no class interface for this type, so COM callers reach the
    /// object only through the implemented _IPhoneToneDecoderEvents interface.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxPhoneToneDecoderEventMulticaster : TONEDECODERLib._IPhoneToneDecoderEvents {
        
        /// <summary>
        /// The control that receives every forwarded event. It is also passed as the sender, so
        /// subscribers see the control rather than this multicaster.
        /// </summary>
        private AxPhoneToneDecoder parent;
        
        /// <summary>
        /// There is no null check, so a multicaster built with a null parent throws
        /// NullReferenceException on its first callback.
        /// </summary>
        public AxPhoneToneDecoderEventMulticaster(AxPhoneToneDecoder parent) {
            this.parent = parent;
        }
        
        /// <summary>
        /// Every callback follows the same pattern: build one argument object, then call the
        /// parent's matching raise method synchronously. Handlers therefore run on the calling
        /// thread, and any exception they throw propagates back to the caller of this method.
        /// </summary>
        public virtual void OnDTMF(int key, int position) {
            _IPhoneToneDecoderEvents_OnDTMFEvent e = new _IPhoneToneDecoderEvents_OnDTMFEvent(key, position);
            this.parent.RaiseOnOnDTMF(parent, e);
        }
        
        public virtual void OnSilenceStart(int startPos) {
            _IPhoneToneDecoderEvents_OnSilenceStartEvent e = new _IPhoneToneDecoderEvents_OnSilenceStartEvent(startPos);
            this.parent.RaiseOnOnSilenceStart(parent, e);
        }
        
        public virtual void OnSilenceEnd(int endPos, int duration) {
            _IPhoneToneDecoderEvents_OnSilenceEndEvent e = new _IPhoneToneDecoderEvents_OnSilenceEndEvent(endPos, duration);
            this.parent.RaiseOnOnSilenceEnd(parent, e);
        }
        
        public virtual void OnFrequencyDetected(double frequency, double secondFreq, int duration, int startPos) {
            _IPhoneToneDecoderEvents_OnFrequencyDetectedEvent e = new _IPhoneToneDecoderEvents_OnFrequencyDetectedEvent(frequency, secondFreq, duration, startPos);
            this.parent.RaiseOnOnFrequencyDetected(parent, e);
        }
        
        /// <summary>
        /// The only callback with no parameters; it passes a fresh EventArgs instead of a custom
        /// argument class.
        /// </summary>
        public virtual void OnSpectrumData() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnSpectrumData(parent, e);
        }
        
        public virtual void OnTTY(int recvChar, int position) {
            _IPhoneToneDecoderEvents_OnTTYEvent e = new _IPhoneToneDecoderEvents_OnTTYEvent(recvChar, position);
            this.parent.RaiseOnOnTTY(parent, e);
        }
        
        public virtual void OnCallerID(string name, string number, string dateTime, int position) {
            _IPhoneToneDecoderEvents_OnCallerIDEvent e = new _IPhoneToneDecoderEvents_OnCallerIDEvent(name, number, dateTime, position);
            this.parent.RaiseOnOnCallerID(parent, e);
        }
        
        public virtual void OnDebug(string sMsg, int refCode) {
            _IPhoneToneDecoderEvents_OnDebugEvent e = new _IPhoneToneDecoderEvents_OnDebugEvent(sMsg, refCode);
            this.parent.RaiseOnOnDebug(parent, e);
        }
        
        public virtual void OnToneDetected(int appSpecific, int position) {
            _IPhoneToneDecoderEvents_OnToneDetectedEvent e = new _IPhoneToneDecoderEvents_OnToneDetectedEvent(appSpecific, position);
            this.parent.RaiseOnOnToneDetected(parent, e);
        }
        
        public virtual void OnMF(int key, int position) {
            _IPhoneToneDecoderEvents_OnMFEvent e = new _IPhoneToneDecoderEvents_OnMFEvent(key, position);
            this.parent.RaiseOnOnMF(parent, e);
        }
        
        public virtual void OnPaging(int key, int position) {
            _IPhoneToneDecoderEvents_OnPagingEvent e = new _IPhoneToneDecoderEvents_OnPagingEvent(key, position);
            this.parent.RaiseOnOnPaging(parent, e);
        }
        
        public virtual void OnSAME(string recvData, int position) {
            _IPhoneToneDecoderEvents_OnSAMEEvent e = new _IPhoneToneDecoderEvents_OnSAMEEvent(recvData, position);
            this.parent.RaiseOnOnSAME(parent, e);
        }
        
        /// <summary>
        /// This is the last of the thirteen callbacks. Each one has an argument class, a delegate,
        /// an event and a raise method that follow the same per-event pattern, so a change to one
        /// callback's parameters has to be carried through all of them.
        /// </summary>
        public virtual void OnVMWI(TONEDECODERLib.VMWI_STATUS status, int paramsData, int position) {
            _IPhoneToneDecoderEvents_OnVMWIEvent e = new _IPhoneToneDecoderEvents_OnVMWIEvent(status, paramsData, position);
            this.parent.RaiseOnOnVMWI(parent, e);
        }
    }
    
    /// <summary>
    /// One delegate per event that carries typed arguments; the spectrum event has no delegate here
    /// because it uses System.EventHandler.
    /// </summary>
    public delegate void _IPhoneToneDecoderEvents_OnCallerIDEventHandler(object sender, _IPhoneToneDecoderEvents_OnCallerIDEvent e);
    
    public delegate void _IPhoneToneDecoderEvents_OnDTMFEventHandler(object sender, _IPhoneToneDecoderEvents_OnDTMFEvent e);
    
    public delegate void _IPhoneToneDecoderEvents_OnDebugEventHandler(object sender, _IPhoneToneDecoderEvents_OnDebugEvent e);
    
    public delegate void _IPhoneToneDecoderEvents_OnFrequencyDetectedEventHandler(object sender, _IPhoneToneDecoderEvents_OnFrequencyDetectedEvent e);
    
    public delegate void _IPhoneToneDecoderEvents_OnMFEventHandler(object sender, _IPhoneToneDecoderEvents_OnMFEvent e);
    
    public delegate void _IPhoneToneDecoderEvents_OnPagingEventHandler(object sender, _IPhoneToneDecoderEvents_OnPagingEvent e);
    
    public delegate void _IPhoneToneDecoderEvents_OnSAMEEventHandler(object sender, _IPhoneToneDecoderEvents_OnSAMEEvent e);
    
    public delegate void _IPhoneToneDecoderEvents_OnSilenceEndEventHandler(object sender, _IPhoneToneDecoderEvents_OnSilenceEndEvent e);
    
    public delegate void _IPhoneToneDecoderEvents_OnSilenceStartEventHandler(object sender, _IPhoneToneDecoderEvents_OnSilenceStartEvent e);
    
    public delegate void _IPhoneToneDecoderEvents_OnTTYEventHandler(object sender, _IPhoneToneDecoderEvents_OnTTYEvent e);
    
    public delegate void _IPhoneToneDecoderEvents_OnToneDetectedEventHandler(object sender, _IPhoneToneDecoderEvents_OnToneDetectedEvent e);
    
    public delegate void _IPhoneToneDecoderEvents_OnVMWIEventHandler(object sender, _IPhoneToneDecoderEvents_OnVMWIEvent e);

    /// <summary>
    /// The control wrapper: each control event is a .NET event, raised by the multicaster through
    /// the matching RaiseOnOn method with the wrapper as sender.
    /// </summary>
    public class AxPhoneToneDecoder : System.Windows.Forms.Control {
        
        /// <summary>
        /// Field-like events: subscriptions are stored on this control, and the raise methods below
        /// read and invoke them directly.
        /// </summary>
        public event _IPhoneToneDecoderEvents_OnDTMFEventHandler OnDTMF;
        
        public event _IPhoneToneDecoderEvents_OnSilenceStartEventHandler OnSilenceStart;
        
        public event _IPhoneToneDecoderEvents_OnSilenceEndEventHandler OnSilenceEnd;
        
        public event _IPhoneToneDecoderEvents_OnFrequencyDetectedEventHandler OnFrequencyDetected;
        
        /// <summary>
        /// Declared with the standard EventHandler, so handlers receive an empty EventArgs and no
        /// data.
        /// </summary>
        public event System.EventHandler OnSpectrumData;
        
        public event _IPhoneToneDecoderEvents_OnTTYEventHandler OnTTY;
        
        public event _IPhoneToneDecoderEvents_OnCallerIDEventHandler OnCallerID;
        
        public event _IPhoneToneDecoderEvents_OnDebugEventHandler OnDebug;
        
        public event _IPhoneToneDecoderEvents_OnToneDetectedEventHandler OnToneDetected;
        
        public event _IPhoneToneDecoderEvents_OnMFEventHandler OnMF;
        
        public event _IPhoneToneDecoderEvents_OnPagingEventHandler OnPaging;
        
        public event _IPhoneToneDecoderEvents_OnSAMEEventHandler OnSAME;
        
        public event _IPhoneToneDecoderEvents_OnVMWIEventHandler OnVMWI;
        
        /// <summary>
        /// Internal, so only code in this assembly, such as the multicaster, can raise the event.
        /// With no subscribers the null check makes the call do nothing. The sender is whatever the
        /// caller passes, and the multicaster passes this control.
        /// </summary>
        internal void RaiseOnOnDTMF(object sender, _IPhoneToneDecoderEvents_OnDTMFEvent e) {
            if (this.OnDTMF != null) this.OnDTMF(sender, e);
        }
        
        internal void RaiseOnOnSilenceStart(object sender, _IPhoneToneDecoderEvents_OnSilenceStartEvent e) {
            if (this.OnSilenceStart != null) this.OnSilenceStart(sender, e);
        }
        
        internal void RaiseOnOnSilenceEnd(object sender, _IPhoneToneDecoderEvents_OnSilenceEndEvent e) {
            if (this.OnSilenceEnd != null) this.OnSilenceEnd(sender, e);
        }
        
        internal void RaiseOnOnFrequencyDetected(object sender, _IPhoneToneDecoderEvents_OnFrequencyDetectedEvent e) {
            if (this.OnFrequencyDetected != null) this.OnFrequencyDetected(sender, e);
        }
        
        /// <summary>
        /// Same pattern as the typed raise methods, but it forwards a plain EventArgs.
        /// </summary>
        internal void RaiseOnOnSpectrumData(object sender, System.EventArgs e) {
            if (this.OnSpectrumData != null) this.OnSpectrumData(sender, e);
        }
        
        internal void RaiseOnOnTTY(object sender, _IPhoneToneDecoderEvents_OnTTYEvent e) {
            if (this.OnTTY != null) this.OnTTY(sender, e);
        }
        
        internal void RaiseOnOnCallerID(object sender, _IPhoneToneDecoderEvents_OnCallerIDEvent e) {
            if (this.OnCallerID != null) this.OnCallerID(sender, e);
        }
        
        internal void RaiseOnOnDebug(object sender, _IPhoneToneDecoderEvents_OnDebugEvent e) {
            if (this.OnDebug != null) this.OnDebug(sender, e);
        }
        
        internal void RaiseOnOnToneDetected(object sender, _IPhoneToneDecoderEvents_OnToneDetectedEvent e) {
            if (this.OnToneDetected != null) this.OnToneDetected(sender, e);
        }
        
        internal void RaiseOnOnMF(object sender, _IPhoneToneDecoderEvents_OnMFEvent e) {
            if (this.OnMF != null) this.OnMF(sender, e);
        }
        
        internal void RaiseOnOnPaging(object sender, _IPhoneToneDecoderEvents_OnPagingEvent e) {
            if (this.OnPaging != null) this.OnPaging(sender, e);
        }
        
        internal void RaiseOnOnSAME(object sender, _IPhoneToneDecoderEvents_OnSAMEEvent e) {
            if (this.OnSAME != null) this.OnSAME(sender, e);
        }
        
        /// <summary>
        /// Same pattern as the other raise methods. Handlers run in subscription order, and an
        /// exception from one handler stops the handlers after it from running.
        /// </summary>
        internal void RaiseOnOnVMWI(object sender, _IPhoneToneDecoderEvents_OnVMWIEvent e) {
            if (this.OnVMWI != null) this.OnVMWI(sender, e);
        }
    }
}
