/*
 * Numbers the predefined wave formats with consecutive values from 4 to 68, grouped by encoding,
 * then by sample rate and channels. No member has a value below 4 or above 68.
 */
namespace WAVEEXCONTROLLib
{
	/// <summary>
	///    Predefined wave formats
	/// </summary>
	public enum __MIDL___MIDL_itf_WaveExControl_0000_0001
	{
		/// <summary>
		/// Each PCM rate takes four values in the order 8-bit mono, 8-bit stereo, 16-bit mono,
		/// 16-bit stereo, so a value is 4 + 4 × rate index + 2 for 16-bit + 1 for stereo; for
		/// 44kHz, rate index 7, 16-bit stereo gives 4 + 28 + 2 + 1 = 35.
		/// </summary>
		WF_PCM_8kHz8BitMono = 4,
		WF_PCM_8kHz8BitStereo = 5,
		WF_PCM_8kHz16BitMono = 6,
		WF_PCM_8kHz16BitStereo = 7,
		WF_PCM_11kHz8BitMono = 8,
		WF_PCM_11kHz8BitStereo = 9,
		WF_PCM_11kHz16BitMono = 10,
		WF_PCM_11kHz16BitStereo = 11,
		WF_PCM_12kHz8BitMono = 12,
		WF_PCM_12kHz8BitStereo = 13,
		WF_PCM_12kHz16BitMono = 14,
		WF_PCM_12kHz16BitStereo = 15,
		WF_PCM_16kHz8BitMono = 16,
		WF_PCM_16kHz8BitStereo = 17,
		WF_PCM_16kHz16BitMono = 18,
		WF_PCM_16kHz16BitStereo = 19,
		WF_PCM_22kHz8BitMono = 20,
		WF_PCM_22kHz8BitStereo = 21,
		WF_PCM_22kHz16BitMono = 22,
		WF_PCM_22kHz16BitStereo = 23,
		WF_PCM_24kHz8BitMono = 24,
		WF_PCM_24kHz8BitStereo = 25,
		WF_PCM_24kHz16BitMono = 26,
		WF_PCM_24kHz16BitStereo = 27,
		WF_PCM_32kHz8BitMono = 28,
		WF_PCM_32kHz8BitStereo = 29,
		WF_PCM_32kHz16BitMono = 30,
		WF_PCM_32kHz16BitStereo = 31,
		WF_PCM_44kHz8BitMono = 32,
		WF_PCM_44kHz8BitStereo = 33,
		WF_PCM_44kHz16BitMono = 34,
		WF_PCM_44kHz16BitStereo = 35,
		WF_PCM_48kHz8BitMono = 36,
		WF_PCM_48kHz8BitStereo = 37,
		WF_PCM_48kHz16BitMono = 38,
		WF_PCM_48kHz16BitStereo = 39,
		/// <summary>
		/// TrueSpeech has a single member, with no stereo or other rate variant.
		/// </summary>
		WF_TrueSpeech_8kHz1BitMono = 40,
		/// <summary>
		/// A-law, then u-law and ADPCM, each take mono and stereo pairs at 8, 11, 22 and 44kHz.
		/// </summary>
		WF_CCITT_ALaw_8kHzMono = 41,
		WF_CCITT_ALaw_8kHzStereo = 42,
		WF_CCITT_ALaw_11kHzMono = 43,
		WF_CCITT_ALaw_11kHzStereo = 44,
		WF_CCITT_ALaw_22kHzMono = 45,
		WF_CCITT_ALaw_22kHzStereo = 46,
		WF_CCITT_ALaw_44kHzMono = 47,
		WF_CCITT_ALaw_44kHzStereo = 48,
		WF_CCITT_uLaw_8kHzMono = 49,
		WF_CCITT_uLaw_8kHzStereo = 50,
		WF_CCITT_uLaw_11kHzMono = 51,
		WF_CCITT_uLaw_11kHzStereo = 52,
		WF_CCITT_uLaw_22kHzMono = 53,
		WF_CCITT_uLaw_22kHzStereo = 54,
		WF_CCITT_uLaw_44kHzMono = 55,
		WF_CCITT_uLaw_44kHzStereo = 56,
		WF_ADPCM_8kHzMono = 57,
		WF_ADPCM_8kHzStereo = 58,
		WF_ADPCM_11kHzMono = 59,
		WF_ADPCM_11kHzStereo = 60,
		WF_ADPCM_22kHzMono = 61,
		WF_ADPCM_22kHzStereo = 62,
		WF_ADPCM_44kHzMono = 63,
		WF_ADPCM_44kHzStereo = 64,
		/// <summary>
		/// GSM610 has only mono members, one per rate.
		/// </summary>
		WF_GSM610_8kHzMono = 65,
		WF_GSM610_11kHzMono = 66,
		WF_GSM610_22kHzMono = 67,
		WF_GSM610_44kHzMono = 68,
	}
}
