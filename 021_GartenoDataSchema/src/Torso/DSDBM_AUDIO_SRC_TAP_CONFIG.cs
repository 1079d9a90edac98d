/*
 * Gives typed, per-record access to a table of audio input and output settings. The schema class
 * resolves thirteen field handles by name in its constructor. Each row object forwards every
 * property get and set to the matching handle on Parent at its RecordNumber. Labels and the text
 * forms of conditions and types use the string accessors; enum columns are stored as int through
 * the long accessors and cast back on read.
 */
using Types;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_AUDIO_SRC_TAP_CONFIG : DataSchemaItem<DSDBM_AUDIO_SRC_TAP_CONFIGRow>
	{
		public readonly IdbField DSDBM_PA_LABEL;
		public readonly IdbField DSDBM_PA_MIC_SRC;
		public readonly IdbField DSDBM_PA_TAP_IN;
		public readonly IdbField DSDBM_PA_TAP_IN_TYPE;
		public readonly IdbField DSDBM_PA_TAP_IN_UNMUTE_CND;
		public readonly IdbField DSDBM_PA_TAP_OUT;
		public readonly IdbField DSDBM_PA_TAP_OUT_TYPE;
		public readonly IdbField DSDBM_PA_TAP_OUT_UNMUTE_CND;
		/// <summary>
		/// These two fields, and the two type fields below, are separate from the DSDBM_PA_ tap
		/// fields. They bind to other keys, for example "TapInUnmuteCondition" against
		/// "AudioIOTapInUnmuteCondition", and they hold text rather than enum values.
		/// </summary>
		public readonly IdbField DSDBM_TAP_IN_UNMUTE_CONDITION;
		public readonly IdbField DSDBM_TAP_OUT_UNMUTE_CONDITION;
		public readonly IdbField DSDBM_AUDIO_IOMIC_LABELS;
		public readonly IdbField DSDBM_TAP_IN_TYPE;
		public readonly IdbField DSDBM_TAP_OUT_TYPE;
		/// <summary>
		/// Passes 59 and the partition to the base. Every key here differs from its member name, so
		/// searching for a member name will not find the stored field name; only the GetField
		/// string selects the field.
		/// </summary>
		public DSDBM_AUDIO_SRC_TAP_CONFIG(IdbPartition partition) : base(59, partition)
		{
			DSDBM_PA_LABEL =  GetField("AudioIOLabel");
			DSDBM_PA_MIC_SRC =  GetField("AudioIOMicSource");
			DSDBM_PA_TAP_IN =  GetField("AudioIOTapIn");
			DSDBM_PA_TAP_IN_TYPE =  GetField("AudioIOTapInType");
			DSDBM_PA_TAP_IN_UNMUTE_CND =  GetField("AudioIOTapInUnmuteCondition");
			DSDBM_PA_TAP_OUT =  GetField("AudioIOTapOut");
			DSDBM_PA_TAP_OUT_TYPE =  GetField("AudioIOTapOutType");
			DSDBM_PA_TAP_OUT_UNMUTE_CND =  GetField("AudioIOTapOutUnmuteCondition");
			DSDBM_TAP_IN_UNMUTE_CONDITION =  GetField("TapInUnmuteCondition");
			DSDBM_TAP_OUT_UNMUTE_CONDITION =  GetField("TapOutUnmuteCondition");
			DSDBM_AUDIO_IOMIC_LABELS =  GetField("AudioIOMicLabels");
			DSDBM_TAP_IN_TYPE =  GetField("TapInType");
			DSDBM_TAP_OUT_TYPE =  GetField("TapOutType");
		}
	}

	/// <summary>
	/// The row declares no fields, so each setter writes through at once via Parent, at this row's
	/// RecordNumber.
	/// </summary>
	public class DSDBM_AUDIO_SRC_TAP_CONFIGRow : Row<DSDBM_AUDIO_SRC_TAP_CONFIG>
	{
		public string DSDBM_PA_LABEL{ 
			set {
				Parent.DSDBM_PA_LABEL.set_ValueStringUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_PA_LABEL.get_ValueStringUnsafe(RecordNumber);
			}
		}

		/// <summary>
		/// Example: setting a mic identity whose int value is 2, on record 5, calls
		/// set_ValueLongUnsafe(5, 2). Reading it back casts the stored 2 to cpcmac_micIdentity_t.
		/// </summary>
		public cpcmac_micIdentity_t DSDBM_PA_MIC_SRC{ 
			set {
				Parent.DSDBM_PA_MIC_SRC.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (cpcmac_micIdentity_t)Parent.DSDBM_PA_MIC_SRC.get_ValueLongUnsafe(RecordNumber);
			}
		}

		/// <summary>
		/// TAP_IN and TAP_OUT share cpcmac_audioTap_t, but each one goes through its own handle and
		/// key.
		/// </summary>
		public cpcmac_audioTap_t DSDBM_PA_TAP_IN{ 
			set {
				Parent.DSDBM_PA_TAP_IN.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (cpcmac_audioTap_t)Parent.DSDBM_PA_TAP_IN.get_ValueLongUnsafe(RecordNumber);
			}
		}

		public cpcmac_audioTapType_t DSDBM_PA_TAP_IN_TYPE{ 
			set {
				Parent.DSDBM_PA_TAP_IN_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (cpcmac_audioTapType_t)Parent.DSDBM_PA_TAP_IN_TYPE.get_ValueLongUnsafe(RecordNumber);
			}
		}

		/// <summary>
		/// This is the enum counterpart of the text DSDBM_TAP_IN_UNMUTE_CONDITION below. Neither
		/// setter calls the other, so code that needs the two to agree must set both.
		/// </summary>
		public cpcmac_audioTapUnmuteCondition_t DSDBM_PA_TAP_IN_UNMUTE_CND{ 
			set {
				Parent.DSDBM_PA_TAP_IN_UNMUTE_CND.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (cpcmac_audioTapUnmuteCondition_t)Parent.DSDBM_PA_TAP_IN_UNMUTE_CND.get_ValueLongUnsafe(RecordNumber);
			}
		}

		public cpcmac_audioTap_t DSDBM_PA_TAP_OUT{ 
			set {
				Parent.DSDBM_PA_TAP_OUT.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (cpcmac_audioTap_t)Parent.DSDBM_PA_TAP_OUT.get_ValueLongUnsafe(RecordNumber);
			}
		}

		public cpcmac_audioTapType_t DSDBM_PA_TAP_OUT_TYPE{ 
			set {
				Parent.DSDBM_PA_TAP_OUT_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (cpcmac_audioTapType_t)Parent.DSDBM_PA_TAP_OUT_TYPE.get_ValueLongUnsafe(RecordNumber);
			}
		}

		public cpcmac_audioTapUnmuteCondition_t DSDBM_PA_TAP_OUT_UNMUTE_CND{ 
			set {
				Parent.DSDBM_PA_TAP_OUT_UNMUTE_CND.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (cpcmac_audioTapUnmuteCondition_t)Parent.DSDBM_PA_TAP_OUT_UNMUTE_CND.get_ValueLongUnsafe(RecordNumber);
			}
		}

		/// <summary>
		/// Text stored under "TapInUnmuteCondition". Nothing here converts between it and
		/// DSDBM_PA_TAP_IN_UNMUTE_CND.
		/// </summary>
		public string DSDBM_TAP_IN_UNMUTE_CONDITION{ 
			set {
				Parent.DSDBM_TAP_IN_UNMUTE_CONDITION.set_ValueStringUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_TAP_IN_UNMUTE_CONDITION.get_ValueStringUnsafe(RecordNumber);
			}
		}

		/// <summary>
		/// The same holds for the output side: this text field is kept apart from the enum
		/// DSDBM_PA_TAP_OUT_UNMUTE_CND.
		/// </summary>
		public string DSDBM_TAP_OUT_UNMUTE_CONDITION{ 
			set {
				Parent.DSDBM_TAP_OUT_UNMUTE_CONDITION.set_ValueStringUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_TAP_OUT_UNMUTE_CONDITION.get_ValueStringUnsafe(RecordNumber);
			}
		}

		public string DSDBM_AUDIO_IOMIC_LABELS{ 
			set {
				Parent.DSDBM_AUDIO_IOMIC_LABELS.set_ValueStringUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_AUDIO_IOMIC_LABELS.get_ValueStringUnsafe(RecordNumber);
			}
		}

		/// <summary>
		/// Text field under "TapInType", kept apart from the enum DSDBM_PA_TAP_IN_TYPE in the same
		/// way.
		/// </summary>
		public string DSDBM_TAP_IN_TYPE{ 
			set {
				Parent.DSDBM_TAP_IN_TYPE.set_ValueStringUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_TAP_IN_TYPE.get_ValueStringUnsafe(RecordNumber);
			}
		}

		public string DSDBM_TAP_OUT_TYPE{ 
			set {
				Parent.DSDBM_TAP_OUT_TYPE.set_ValueStringUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_TAP_OUT_TYPE.get_ValueStringUnsafe(RecordNumber);
			}
		}

	}
}
