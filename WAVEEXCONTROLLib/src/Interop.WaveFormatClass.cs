namespace WAVEEXCONTROLLib
{
	/// <summary>
	///    WAVEEXCONTROLLib.WaveFormatClass
	/// </summary>
	[System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(18)))]
	[System.Runtime.InteropServices.GuidAttribute("41079C98-6215-4F08-B88B-49A2B1AC00AD")]
	[System.Runtime.InteropServices.ComImportAttribute()]
	[System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class WaveFormatClass : IWaveFormat, WaveFormat
	{
		
		/// <summary>
		///    Show the format selection dialog to select wave format
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(14)]
		public virtual extern bool ShowSelectionDialog([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Caption = "Wave format selection");
		/// <summary>
		///    Reset the format setting to default
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(12)]
		public virtual extern void ResetDefault();
	}
}
