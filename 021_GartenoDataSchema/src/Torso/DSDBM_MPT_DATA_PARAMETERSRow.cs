/*
 * Gives typed, per-record access to the columns of the DSDBM_MPT_DATA_PARAMETERS schema item: each
 * property takes the same-named IdbField from Parent and reads or writes it at this row's
 * RecordNumber. The row holds no values, so a get always goes to storage and a set takes effect
 * there at once. Integer columns surface as int, flag and mode columns as enums cast from the
 * stored integer, and a few as strings. Several values appear in two forms, as a number and a hex
 * string or as a reference and a name, and these accessors never synchronise the pairs.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
	/// <summary>
	/// Every property needs a parent field of the same name to compile, so adding a column here
	/// means declaring and binding that field in the parent as well.
	/// </summary>
	public class DSDBM_MPT_DATA_PARAMETERSRow : Row<DSDBM_MPT_DATA_PARAMETERS>
	{
		/// <summary>
		/// Enum getters such as this one cast without validation: an integer stored outside
		/// dsdbm_enable_t's members is returned as an unnamed enum value. Setters write (int)value,
		/// so the enum's numeric values are what is persisted, and renumbering an enum would change
		/// the meaning of stored records.
		/// </summary>
		public dsdbm_enable_t DSDBM_MPT_CAN_MAKE_SDM_CALLS
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_CAN_MAKE_SDM_CALLS.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_CAN_MAKE_SDM_CALLS.set_ValueLongUnsafe( RecordNumber, (int)value ); }
		}

		/// <summary>
		/// Timer and retry values are plain integers with no range or unit check here; any value
		/// set, including zero or a negative number, is stored unchanged.
		/// </summary>
		public int DSDBM_MPT_TGI_TIMER
		{
			get { return Parent.DSDBM_MPT_TGI_TIMER.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_TGI_TIMER.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public int DSDBM_MPT_TGG_TIMER
		{
			get { return Parent.DSDBM_MPT_TGG_TIMER.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_TGG_TIMER.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public dsdbm_enable_t DSDBM_MPT_TDP
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_TDP.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_TDP.set_ValueLongUnsafe( RecordNumber, (int)value ); }
		}

		/// <summary>
		/// Stored independently of the DSDBM_MPT_TDP flag above; this accessor does not consult it.
		/// </summary>
		public int DSDBM_MPT_NUMBER_OF_TPD_RETRIES
		{
			get { return Parent.DSDBM_MPT_NUMBER_OF_TPD_RETRIES.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_NUMBER_OF_TPD_RETRIES.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public dsdbm_leadInTone_t DSDBM_MPT_LEAD_IN_TONE
		{
			get { return (dsdbm_leadInTone_t)Parent.DSDBM_MPT_LEAD_IN_TONE.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_LEAD_IN_TONE.set_ValueLongUnsafe( RecordNumber, (int)value ); }
		}

		public dsdbm_leadOutTone_t DSDBM_MPT_LEAD_OUT_TONE
		{
			get { return (dsdbm_leadOutTone_t)Parent.DSDBM_MPT_LEAD_OUT_TONE.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_LEAD_OUT_TONE.set_ValueLongUnsafe( RecordNumber, (int)value ); }
		}

		/// <summary>
		/// Holds the sequence as an integer. DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX below is a
		/// separate string column, so writing one does not update the other, and nothing in this
		/// class keeps them consistent.
		/// </summary>
		public int DSDBM_MPT_NETWORK_SYND_SEQUENCE
		{
			get { return Parent.DSDBM_MPT_NETWORK_SYND_SEQUENCE.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_NETWORK_SYND_SEQUENCE.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		/// <summary>
		/// The type comes from the pcapps_ family rather than dsdbm_, but the rule is the same: the
		/// stored integer is cast to pcapps_waitAck_t unchecked.
		/// </summary>
		public pcapps_waitAck_t DSDBM_MPT_WAIT_ACK
		{
			get { return (pcapps_waitAck_t)Parent.DSDBM_MPT_WAIT_ACK.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_WAIT_ACK.set_ValueLongUnsafe( RecordNumber, (int)value ); }
		}

		public int DSDBM_MPT_DCI_TIMER
		{
			get { return Parent.DSDBM_MPT_DCI_TIMER.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_DCI_TIMER.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public int DSDBM_MPT_AWAIT_TIMER
		{
			get { return Parent.DSDBM_MPT_AWAIT_TIMER.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_AWAIT_TIMER.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public int DSDBM_MPT_BWAIT_TIMER
		{
			get { return Parent.DSDBM_MPT_BWAIT_TIMER.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_BWAIT_TIMER.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		/// <summary>
		/// Like every column, this one is addressed only by RecordNumber; no lookup by network id
		/// happens in this class.
		/// </summary>
		public int DSDBM_MPT_DATA_PARAMS_NETWORK_ID
		{
			get { return Parent.DSDBM_MPT_DATA_PARAMS_NETWORK_ID.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_DATA_PARAMS_NETWORK_ID.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		/// <summary>
		/// The poll switches below are independent enable columns. How they combine, for example
		/// NPD_FOR_AVL_ONLY with AVL_NPD_POLL, is left to whatever code reads them.
		/// </summary>
		public dsdbm_enable_t DSDBM_MPT_AVL_SDM_POLL
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_AVL_SDM_POLL.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_AVL_SDM_POLL.set_ValueLongUnsafe( RecordNumber, (int)value ); }
		}

		public dsdbm_enable_t DSDBM_MPT_AVL_NPD_POLL
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_AVL_NPD_POLL.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_AVL_NPD_POLL.set_ValueLongUnsafe( RecordNumber, (int)value ); }
		}

		public dsdbm_enable_t DSDBM_MPT_NPD_FOR_AVL_ONLY
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_NPD_FOR_AVL_ONLY.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_NPD_FOR_AVL_ONLY.set_ValueLongUnsafe( RecordNumber, (int)value ); }
		}

		public dsdbm_enable_t DSDBM_MPT_AVL_STATUS_POLL
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_AVL_STATUS_POLL.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_AVL_STATUS_POLL.set_ValueLongUnsafe( RecordNumber, (int)value ); }
		}

		public int DSDBM_MPT_AVL_STATUS_VALUE
		{
			get { return Parent.DSDBM_MPT_AVL_STATUS_VALUE.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_AVL_STATUS_VALUE.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		/// <summary>
		/// AVL_PREFIX/AVL_IDENT, AVL_SRC_PREFIX/AVL_SRC_IDENT, AVL_STARTUP_MESSAGE_PREFIX/IDENT and
		/// DATA_ACQUISITION_DEST_PREFIX/IDENT are each two separate integer columns; setting one
		/// half of a pair does not touch the other.
		/// </summary>
		public int DSDBM_MPT_AVL_PREFIX
		{
			get { return Parent.DSDBM_MPT_AVL_PREFIX.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_AVL_PREFIX.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public int DSDBM_MPT_AVL_IDENT
		{
			get { return Parent.DSDBM_MPT_AVL_IDENT.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_AVL_IDENT.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public dsdbm_mptAvlType_t DSDBM_MPT_AVL_MESSAGE_TYPE
		{
			get { return (dsdbm_mptAvlType_t)Parent.DSDBM_MPT_AVL_MESSAGE_TYPE.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_AVL_MESSAGE_TYPE.set_ValueLongUnsafe( RecordNumber, (int)value ); }
		}

		public int DSDBM_MPT_GPS_ERROR_RETRY_PERIOD
		{
			get { return Parent.DSDBM_MPT_GPS_ERROR_RETRY_PERIOD.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_GPS_ERROR_RETRY_PERIOD.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public int DSDBM_MPT_GPS_RETRY_ATTEMPTS
		{
			get { return Parent.DSDBM_MPT_GPS_RETRY_ATTEMPTS.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_GPS_RETRY_ATTEMPTS.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public dsdbm_enable_t DSDBM_DMR_DISPLAY_UNICODE_TEXT
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_DMR_DISPLAY_UNICODE_TEXT.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_DMR_DISPLAY_UNICODE_TEXT.set_ValueLongUnsafe( RecordNumber, (int)value ); }
		}

		/// <summary>
		/// The outgoing format is cast to dsdbm_dmrTextType_t unchecked and is stored apart from
		/// the DSDBM_DMR_DISPLAY_UNICODE_TEXT flag above.
		/// </summary>
		public dsdbm_dmrTextType_t DSDBM_OUTGOING_TEXT_FORMAT
		{
			get { return (dsdbm_dmrTextType_t)Parent.DSDBM_OUTGOING_TEXT_FORMAT.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_OUTGOING_TEXT_FORMAT.set_ValueLongUnsafe( RecordNumber, (int)value ); }
		}
		
		public int DSDBM_MPT_AVL_SRC_PREFIX
		{
			get { return Parent.DSDBM_MPT_AVL_SRC_PREFIX.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_AVL_SRC_PREFIX.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public int DSDBM_MPT_AVL_SRC_IDENT
		{
			get { return Parent.DSDBM_MPT_AVL_SRC_IDENT.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_AVL_SRC_IDENT.set_ValueLongUnsafe( RecordNumber, value ); }
		}
		public int DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX
		{
			get { return Parent.DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public int DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT
		{
			get { return Parent.DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		/// <summary>
		/// A profile's ID and RECORD are stored as two unrelated integers. RECORD is not derived
		/// from ID here, so changing one leaves the other holding its old value; the
		/// data-acquisition pair below behaves the same way.
		/// </summary>
		public int DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID
		{
			get { return Parent.DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public int DSDBM_MPT_REPORT_TRIGGER_PROFILE_RECORD
		{
			get { return Parent.DSDBM_MPT_REPORT_TRIGGER_PROFILE_RECORD.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_REPORT_TRIGGER_PROFILE_RECORD.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public int DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID
		{
			get { return Parent.DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public int DSDBM_MPT_DATA_ACQUISITION_PROFILE_RECORD
		{
			get { return Parent.DSDBM_MPT_DATA_ACQUISITION_PROFILE_RECORD.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_DATA_ACQUISITION_PROFILE_RECORD.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public int DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX
		{
			get { return Parent.DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public int DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT
		{
			get { return Parent.DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		/// <summary>
		/// The workgroup and zone references and the DSDBM_GPS_DEFAULT_ZONE_NAME and
		/// DSDBM_GPS_DEFAULT_WORKGROUP_NAME strings below are separate columns; setting a reference
		/// does not refresh its name.
		/// </summary>
		public int DSDBM_GPS_DEFAULT_WORKGROUP_REF
		{
			get { return Parent.DSDBM_GPS_DEFAULT_WORKGROUP_REF.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_GPS_DEFAULT_WORKGROUP_REF.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public int DSDBM_GPS_DEFAULT_ZONE_REF
		{
			get { return Parent.DSDBM_GPS_DEFAULT_ZONE_REF.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_GPS_DEFAULT_ZONE_REF.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		/// <summary>
		/// String columns go through the ValueString accessors. The value given to the setter is
		/// passed to the field as is, with no trimming, length or null check in this class.
		/// </summary>
		public string DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX
		{
			get { return Parent.DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX.get_ValueStringUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX.set_ValueStringUnsafe( RecordNumber, value ); }
		}

		public string DSDBM_GPS_DEFAULT_ZONE_NAME
		{
			get { return Parent.DSDBM_GPS_DEFAULT_ZONE_NAME.get_ValueStringUnsafe( RecordNumber ); }
			set { Parent.DSDBM_GPS_DEFAULT_ZONE_NAME.set_ValueStringUnsafe( RecordNumber, value ); }
		}

		public string DSDBM_GPS_DEFAULT_WORKGROUP_NAME
		{
			get { return Parent.DSDBM_GPS_DEFAULT_WORKGROUP_NAME.get_ValueStringUnsafe( RecordNumber ); }
			set { Parent.DSDBM_GPS_DEFAULT_WORKGROUP_NAME.set_ValueStringUnsafe( RecordNumber, value ); }
		}
	}
}
