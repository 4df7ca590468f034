namespace TONEDECODERLib
{
    /// <summary>
    /// Voicemail indicator status as the decoder control passes it; handlers receive it unchanged.
    /// </summary>
    public enum VMWI_STATUS
    {
    }

    /// <summary>
    /// The decoder control's outgoing event interface: one method per event the control raises.
    /// </summary>
    [System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    public interface _IPhoneToneDecoderEvents
    {
        void OnDTMF(int key, int position);
        void OnSilenceStart(int startPos);
        void OnSilenceEnd(int endPos, int duration);
        void OnFrequencyDetected(double frequency, double secondFreq, int duration, int startPos);
        void OnSpectrumData();
        void OnTTY(int recvChar, int position);
        void OnCallerID(string name, string number, string dateTime, int position);
        void OnDebug(string sMsg, int refCode);
        void OnToneDetected(int appSpecific, int position);
        void OnMF(int key, int position);
        void OnPaging(int key, int position);
        void OnSAME(string recvData, int position);
        void OnVMWI(VMWI_STATUS status, int paramsData, int position);
    }
}
