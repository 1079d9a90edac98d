/*
 * Gives typed, per-record access to tables held in an IdbPartition. Each table class extends
 * DataSchemaItem, passes a fixed number and the partition to its base, and in its constructor
 * looks up each column it needs by name with GetField, keeping the results in public readonly
 * IdbField members. Each row class extends Row of its table and exposes one property per column;
 * the property reads or writes that column at the row's RecordNumber through its Parent table.
 * Where a property has an enum type, the stored integer is cast to that enum on read and back to
 * int on write, while text columns use the string accessors instead.
 */
using XpaCore;
namespace Garteno.DataSchema.Torso
{
    using Types;

    /// <summary>
    /// Row view of the diagnostics table: a run of dsdbm_enable_t flags followed by a port
    /// identifier and a baud rate, each one a separate column of the Parent table addressed by this
    /// row's RecordNumber.
    /// </summary>
    public class DSDBM_MPT_DIAGNOSTICSRow : Row<DSDBM_MPT_DIAGNOSTICS>
    {
        /// <summary>
        /// Sets nothing itself, so Parent and RecordNumber come entirely from the Row base class;
        /// every property below depends on both being in place before it is used.
        /// </summary>
        public DSDBM_MPT_DIAGNOSTICSRow() : base() {}
      
		/// <summary>
		/// The getter casts the stored integer straight to dsdbm_enable_t, and C# allows that cast
		/// for any integer, so a stored 5 comes back as (dsdbm_enable_t)5 without an error even if
		/// the enum has no member with that value.
		/// </summary>
		public dsdbm_enable_t DSDBM_MPT_DIAGNOSTICS_PAI
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DIAGNOSTICS_PAI.get_ValueLongUnsafe(RecordNumber); }
			// The setter writes the enum's integer value into the column at this row's record, so
			// two rows with different RecordNumber values never overwrite each other's flag.
			set { Parent.DSDBM_MPT_DIAGNOSTICS_PAI.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DIAGNOSTICS_ROCM
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DIAGNOSTICS_ROCM.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DIAGNOSTICS_ROCM.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DIAGNOSTICS_HTO
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DIAGNOSTICS_HTO.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DIAGNOSTICS_HTO.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DIAGNOSTICS_CLO
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DIAGNOSTICS_CLO.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DIAGNOSTICS_CLO.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DIAGNOSTICS_CLF
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DIAGNOSTICS_CLF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DIAGNOSTICS_CLF.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DIAGNOSTICS_GPS_SIM
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DIAGNOSTICS_GPS_SIM.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DIAGNOSTICS_GPS_SIM.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DIAGNOSTICS_TTO
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DIAGNOSTICS_TTO.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DIAGNOSTICS_TTO.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// Each spare flag is its own column, read and written on its own like the named flags
		/// above; none is packed into, or derived from, another property in this class.
		/// </summary>
		public dsdbm_enable_t DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// Stored as the integer of a dsdbm_portId_t member, so code reading the raw column
		/// directly sees that integer rather than the enum.
		/// </summary>
		public dsdbm_portId_t DSDBM_DMR_DIAG_PAI_SERIAL_PORT
		{
			get { return (dsdbm_portId_t)Parent.DSDBM_DMR_DIAG_PAI_SERIAL_PORT.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_DMR_DIAG_PAI_SERIAL_PORT.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// The baud rate is kept as the integer of an hwscom_baudRate_t member, not as a separate
		/// number, and goes through the same cast on read and write as the flags.
		/// </summary>
		public hwscom_baudRate_t DSDBM_DMR_DIAG_PAI_SERIAL_PORT_BAUD_RATE
		{
			get { return (hwscom_baudRate_t)Parent.DSDBM_DMR_DIAG_PAI_SERIAL_PORT_BAUD_RATE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_DMR_DIAG_PAI_SERIAL_PORT_BAUD_RATE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

    }


    /// <summary>
    /// Row view of the common idle-display table, whose constructor resolves the seven columns
    /// these properties read and write.
    /// </summary>
    public class DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOURRow : Row<DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOUR>
    {
        public DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOURRow() : base() {}
      
		/// <summary>
		/// Plain integer columns pass through with no cast and no range check here, so any int,
		/// negative or zero included, is written as given and read back unchanged.
		/// </summary>
		public int DSDBM_MPT_CALL_QUEUED_ALERT_TIME
		{
			get { return Parent.DSDBM_MPT_CALL_QUEUED_ALERT_TIME.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_CALL_QUEUED_ALERT_TIME.set_ValueLongUnsafe(RecordNumber, value); }
		}

		public int DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME
		{
			get { return Parent.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME.set_ValueLongUnsafe(RecordNumber, value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// Uses the uichwm_mptIdleDisplay_t enum rather than dsdbm_enable_t; the same unchecked
		/// integer cast applies in both directions.
		/// </summary>
		public uichwm_mptIdleDisplay_t DSDBM_MPT_IDLE_DISPLAY
		{
			get { return (uichwm_mptIdleDisplay_t)Parent.DSDBM_MPT_IDLE_DISPLAY.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_IDLE_DISPLAY.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_TRUNKED_DEFAULT_SCANNING_STATE
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_TRUNKED_DEFAULT_SCANNING_STATE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_TRUNKED_DEFAULT_SCANNING_STATE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_USE_ZONE_WORKGROUP_UI
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_USE_ZONE_WORKGROUP_UI.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_USE_ZONE_WORKGROUP_UI.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_ALWAYS_DISPLAY_FULL_NUMBERS
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_ALWAYS_DISPLAY_FULL_NUMBERS.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_ALWAYS_DISPLAY_FULL_NUMBERS.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

    }

    /// <summary>
    /// Table object for the idle-display record; a DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOURRow
    /// reaches these columns through its Parent reference.
    /// </summary>
    public class DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOUR : DataSchemaItem<DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOURRow>
    {
        #region Constructors

        /// <summary>
        /// The fields below are readonly, so they can only be assigned here; every lookup must stay
        /// in this constructor for the row properties to find a field.
        /// </summary>
        public DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOUR(IdbPartition partition)
        : base(148, partition)
        {
            // Each column is bound by the string passed to GetField, not by the member name, so
            // renaming a member keeps the same column while changing the string changes which
            // column the member binds to.
            DSDBM_MPT_CALL_QUEUED_ALERT_TIME = GetField("DSDBM_MPT_CALL_QUEUED_ALERT_TIME");
            DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME = GetField("DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME");
            DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL = GetField("DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL");
            DSDBM_MPT_IDLE_DISPLAY = GetField("DSDBM_MPT_IDLE_DISPLAY");
            DSDBM_TRUNKED_DEFAULT_SCANNING_STATE = GetField("DSDBM_TRUNKED_DEFAULT_SCANNING_STATE");
            DSDBM_MPT_USE_ZONE_WORKGROUP_UI = GetField("DSDBM_MPT_USE_ZONE_WORKGROUP_UI");
            DSDBM_MPT_ALWAYS_DISPLAY_FULL_NUMBERS = GetField("DSDBM_MPT_ALWAYS_DISPLAY_FULL_NUMBERS");
        }

        #endregion
      
        /// <summary>
        /// Public so that the row class can reach each column as Parent.&lt;name&gt; and call the
        /// per-record value accessors on it.
        /// </summary>
        public readonly IdbField DSDBM_MPT_CALL_QUEUED_ALERT_TIME;
        public readonly IdbField DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME;
        public readonly IdbField DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL;
        public readonly IdbField DSDBM_MPT_IDLE_DISPLAY;
        public readonly IdbField DSDBM_TRUNKED_DEFAULT_SCANNING_STATE;
        public readonly IdbField DSDBM_MPT_USE_ZONE_WORKGROUP_UI;
        public readonly IdbField DSDBM_MPT_ALWAYS_DISPLAY_FULL_NUMBERS;
    }


    /// <summary>
    /// Row view of a trunked channel profile, mixing plain integers, one text column and several
    /// enum-typed columns, all addressed by this row's RecordNumber.
    /// </summary>
    public class DSDBM_MPT_TRUNKED_CHANNEL_PROFILESRow : Row<DSDBM_MPT_TRUNKED_CHANNEL_PROFILES>
    {
        public DSDBM_MPT_TRUNKED_CHANNEL_PROFILESRow() : base() {}
      
		public int DSDBM_MPT_TRK_PROFILES_NETWORK_ID
		{
			get { return Parent.DSDBM_MPT_TRK_PROFILES_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_TRK_PROFILES_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}

		public int DSDBM_MPT_TRK_PROFILE_ID
		{
			get { return Parent.DSDBM_MPT_TRK_PROFILE_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_TRK_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}

		/// <summary>
		/// Text columns go through the string accessors instead of the integer ones, and the value
		/// is passed through as is in both directions.
		/// </summary>
		public string DSDBM_MPT_TRK_PROFILE_NAME
		{
			get { return Parent.DSDBM_MPT_TRK_PROFILE_NAME.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_TRK_PROFILE_NAME.set_ValueStringUnsafe(RecordNumber, value); }
		}

		/// <summary>
		/// Stored as the integer of a cpcmch_channelBandwidth_t member and cast back to that enum
		/// on read.
		/// </summary>
		public cpcmch_channelBandwidth_t DSDBM_MPT_TRK_BANDWIDTH
		{
			get { return (cpcmch_channelBandwidth_t)Parent.DSDBM_MPT_TRK_BANDWIDTH.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_TRK_BANDWIDTH.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// Transmit and receive sub-audible types are separate columns; setting one leaves the
		/// other unchanged.
		/// </summary>
		public cpcmsa_subAudibleType_t DSDBM_MPT_TRK_TX_SUBAUDIBLE_TYPE
		{
			get { return (cpcmsa_subAudibleType_t)Parent.DSDBM_MPT_TRK_TX_SUBAUDIBLE_TYPE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_TRK_TX_SUBAUDIBLE_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public cpcmsa_subAudibleType_t DSDBM_MPT_TRK_RX_SUBAUDIBLE_TYPE
		{
			get { return (cpcmsa_subAudibleType_t)Parent.DSDBM_MPT_TRK_RX_SUBAUDIBLE_TYPE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_TRK_RX_SUBAUDIBLE_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// The index is a plain int column kept apart from the matching sub-audible type column;
		/// nothing in this class ties an index to a type or limits its range.
		/// </summary>
		public int DSDBM_MPT_TRK_TX_SUBAUDIBLE_INDEX
		{
			get { return Parent.DSDBM_MPT_TRK_TX_SUBAUDIBLE_INDEX.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_TRK_TX_SUBAUDIBLE_INDEX.set_ValueLongUnsafe(RecordNumber, value); }
		}

		public int DSDBM_MPT_TRK_RX_SUBAUDIBLE_INDEX
		{
			get { return Parent.DSDBM_MPT_TRK_RX_SUBAUDIBLE_INDEX.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_TRK_RX_SUBAUDIBLE_INDEX.set_ValueLongUnsafe(RecordNumber, value); }
		}

		/// <summary>
		/// Read and written as a plain int with no bounds applied here, so any value given is
		/// stored.
		/// </summary>
		public int DSDBM_DMR_COLOUR_CODE
		{
			get { return Parent.DSDBM_DMR_COLOUR_CODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_DMR_COLOUR_CODE.set_ValueLongUnsafe(RecordNumber, value); }
		}

		/// <summary>
		/// The receive and transmit signalling settings are two independent pca_ctcssDcs_t columns,
		/// each cast to and from int like the other enum properties.
		/// </summary>
		public pca_ctcssDcs_t DSDBM_MPT_TRK_RX_SIGNALLING_UI
		{
			get { return (pca_ctcssDcs_t)Parent.DSDBM_MPT_TRK_RX_SIGNALLING_UI.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_TRK_RX_SIGNALLING_UI.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public pca_ctcssDcs_t DSDBM_MPT_TRK_TX_SIGNALLING_UI
		{
			get { return (pca_ctcssDcs_t)Parent.DSDBM_MPT_TRK_TX_SIGNALLING_UI.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_TRK_TX_SIGNALLING_UI.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

    }

    /// <summary>
    /// Table object for the trunked channel profiles; its constructor resolves eleven columns, one
    /// for each property of DSDBM_MPT_TRUNKED_CHANNEL_PROFILESRow.
    /// </summary>
    public class DSDBM_MPT_TRUNKED_CHANNEL_PROFILES : DataSchemaItem<DSDBM_MPT_TRUNKED_CHANNEL_PROFILESRow>
    {
        #region Constructors

        /// <summary>
        /// All eleven GetField calls must run here because the members are readonly; a row reading
        /// any of them afterwards depends on this lookup having completed.
        /// </summary>
        public DSDBM_MPT_TRUNKED_CHANNEL_PROFILES(IdbPartition partition)
        : base(155, partition)
        {
            DSDBM_MPT_TRK_PROFILES_NETWORK_ID = GetField("DSDBM_MPT_TRK_PROFILES_NETWORK_ID");
            DSDBM_MPT_TRK_PROFILE_ID = GetField("DSDBM_MPT_TRK_PROFILE_ID");
            DSDBM_MPT_TRK_PROFILE_NAME = GetField("DSDBM_MPT_TRK_PROFILE_NAME");
            DSDBM_MPT_TRK_BANDWIDTH = GetField("DSDBM_MPT_TRK_BANDWIDTH");
            DSDBM_MPT_TRK_TX_SUBAUDIBLE_TYPE = GetField("DSDBM_MPT_TRK_TX_SUBAUDIBLE_TYPE");
            DSDBM_MPT_TRK_RX_SUBAUDIBLE_TYPE = GetField("DSDBM_MPT_TRK_RX_SUBAUDIBLE_TYPE");
            DSDBM_MPT_TRK_TX_SUBAUDIBLE_INDEX = GetField("DSDBM_MPT_TRK_TX_SUBAUDIBLE_INDEX");
            DSDBM_MPT_TRK_RX_SUBAUDIBLE_INDEX = GetField("DSDBM_MPT_TRK_RX_SUBAUDIBLE_INDEX");
            // The colour code column is bound by its own name string like every other column, even
            // though it sits among the profile columns of this table.
            DSDBM_DMR_COLOUR_CODE = GetField("DSDBM_DMR_COLOUR_CODE");
            DSDBM_MPT_TRK_RX_SIGNALLING_UI = GetField("DSDBM_MPT_TRK_RX_SIGNALLING_UI");
            DSDBM_MPT_TRK_TX_SIGNALLING_UI = GetField("DSDBM_MPT_TRK_TX_SIGNALLING_UI");
        }

        #endregion
      
        /// <summary>
        /// Exposed publicly so the row properties can read and write these columns through Parent.
        /// </summary>
        public readonly IdbField DSDBM_MPT_TRK_PROFILES_NETWORK_ID;
        public readonly IdbField DSDBM_MPT_TRK_PROFILE_ID;
        public readonly IdbField DSDBM_MPT_TRK_PROFILE_NAME;
        public readonly IdbField DSDBM_MPT_TRK_BANDWIDTH;
        public readonly IdbField DSDBM_MPT_TRK_TX_SUBAUDIBLE_TYPE;
        public readonly IdbField DSDBM_MPT_TRK_RX_SUBAUDIBLE_TYPE;
        public readonly IdbField DSDBM_MPT_TRK_TX_SUBAUDIBLE_INDEX;
        public readonly IdbField DSDBM_MPT_TRK_RX_SUBAUDIBLE_INDEX;
        public readonly IdbField DSDBM_DMR_COLOUR_CODE;
        public readonly IdbField DSDBM_MPT_TRK_RX_SIGNALLING_UI;
        public readonly IdbField DSDBM_MPT_TRK_TX_SIGNALLING_UI;
    }


    /// <summary>
    /// Row view of a zone record: two integer columns, three dsdbm_enable_t flags and one text
    /// column.
    /// </summary>
    public class DSDBM_MPT_DMR_ZONESRow : Row<DSDBM_MPT_DMR_ZONES>
    {
        public DSDBM_MPT_DMR_ZONESRow() : base() {}
      
		/// <summary>
		/// Held as a plain int; this class applies no lookup or check to the value it stores.
		/// </summary>
		public int DSDBM_MPT_DMR_ZONES_LABEL_REF
		{
			get { return Parent.DSDBM_MPT_DMR_ZONES_LABEL_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DMR_ZONES_LABEL_REF.set_ValueLongUnsafe(RecordNumber, value); }
		}

		public int DSDBM_MPT_DMR_ZONES_NETWORK_ID
		{
			get { return Parent.DSDBM_MPT_DMR_ZONES_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DMR_ZONES_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}

		/// <summary>
		/// The three zone flags are independent columns, so any combination of them can be stored;
		/// this class does not make one depend on another.
		/// </summary>
		public dsdbm_enable_t DSDBM_MPT_DMR_ZONE_HIDDEN
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DMR_ZONE_HIDDEN.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DMR_ZONE_HIDDEN.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DMR_ZONE_RECIEVE_ONLY
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DMR_ZONE_RECIEVE_ONLY.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DMR_ZONE_RECIEVE_ONLY.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_MPT_DMR_ZONE_NOT_SCANNABLE
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DMR_ZONE_NOT_SCANNABLE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DMR_ZONE_NOT_SCANNABLE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// Read and written through the string accessors at this row's record, with the value
		/// passed through unchanged.
		/// </summary>
		public string DSDBM_VIRTUAL_MATRIX_ZONE_NAME
		{
			get { return Parent.DSDBM_VIRTUAL_MATRIX_ZONE_NAME.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_MATRIX_ZONE_NAME.set_ValueStringUnsafe(RecordNumber, value); }
		}

    }

    /// <summary>
    /// Table object for the zone records; its constructor resolves the six columns used by
    /// DSDBM_MPT_DMR_ZONESRow.
    /// </summary>
    public class DSDBM_MPT_DMR_ZONES : DataSchemaItem<DSDBM_MPT_DMR_ZONESRow>
    {
        #region Constructors

        /// <summary>
        /// Runs the six GetField lookups once, in the constructor, since the readonly members
        /// cannot be assigned anywhere else.
        /// </summary>
        public DSDBM_MPT_DMR_ZONES(IdbPartition partition)
        : base(156, partition)
        {
            DSDBM_MPT_DMR_ZONES_LABEL_REF = GetField("DSDBM_MPT_DMR_ZONES_LABEL_REF");
            DSDBM_MPT_DMR_ZONES_NETWORK_ID = GetField("DSDBM_MPT_DMR_ZONES_NETWORK_ID");
            DSDBM_MPT_DMR_ZONE_HIDDEN = GetField("DSDBM_MPT_DMR_ZONE_HIDDEN");
            DSDBM_MPT_DMR_ZONE_RECIEVE_ONLY = GetField("DSDBM_MPT_DMR_ZONE_RECIEVE_ONLY");
            DSDBM_MPT_DMR_ZONE_NOT_SCANNABLE = GetField("DSDBM_MPT_DMR_ZONE_NOT_SCANNABLE");
            DSDBM_VIRTUAL_MATRIX_ZONE_NAME = GetField("DSDBM_VIRTUAL_MATRIX_ZONE_NAME");
        }

        #endregion
      
        public readonly IdbField DSDBM_MPT_DMR_ZONES_LABEL_REF;
        public readonly IdbField DSDBM_MPT_DMR_ZONES_NETWORK_ID;
        public readonly IdbField DSDBM_MPT_DMR_ZONE_HIDDEN;
        public readonly IdbField DSDBM_MPT_DMR_ZONE_RECIEVE_ONLY;
        public readonly IdbField DSDBM_MPT_DMR_ZONE_NOT_SCANNABLE;
        public readonly IdbField DSDBM_VIRTUAL_MATRIX_ZONE_NAME;
    }


    /// <summary>
    /// Table object for the fleet structure record; its constructor resolves thirteen columns by
    /// name and keeps them in the public readonly members below.
    /// </summary>
    public class DSDBM_MPT1327_FLEET_STRUCTURE : DataSchemaItem<DSDBM_MPT1327_FLEET_STRUCTURERow>
    {
        #region Constructors

        public DSDBM_MPT1327_FLEET_STRUCTURE(IdbPartition partition)
        : base(157, partition)
        {
            // The network identifier column is looked up first, but as with the other tables
            // nothing shown here depends on the order of these calls.
            DSDBM_MPT1327_FLEET_NETWORK_ID = GetField("DSDBM_MPT1327_FLEET_NETWORK_ID");
            // Start and stop are resolved as two separate columns; this class stores and exposes
            // them independently and does not relate one to the other.
            DSDBM_MPT1327_PREFIX_START = GetField("DSDBM_MPT1327_PREFIX_START");
            DSDBM_MPT1327_PREFIX_STOP = GetField("DSDBM_MPT1327_PREFIX_STOP");
            // Each low and high bound below is its own column, so this class does not keep a low
            // value at or under its matching high value.
            DSDBM_MPT1327_IND_LOW = GetField("DSDBM_MPT1327_IND_LOW");
            DSDBM_MPT1327_IND_HIGH = GetField("DSDBM_MPT1327_IND_HIGH");
            DSDBM_MPT1327_GRP_LOW = GetField("DSDBM_MPT1327_GRP_LOW");
            DSDBM_MPT1327_GRP_HIGH = GetField("DSDBM_MPT1327_GRP_HIGH");
            DSDBM_MPT1327_BC_GRP_LOW = GetField("DSDBM_MPT1327_BC_GRP_LOW");
            DSDBM_MPT1327_BC_GRP_HIGH = GetField("DSDBM_MPT1327_BC_GRP_HIGH");
            // The four virtual bounds are resolved by name in the same way as the other columns,
            // and are kept as separate columns from the bounds above.
            DSDBM_VIRTUAL_MPT1327_GRP_LOW = GetField("DSDBM_VIRTUAL_MPT1327_GRP_LOW");
            DSDBM_VIRTUAL_MPT1327_GRP_HIGH = GetField("DSDBM_VIRTUAL_MPT1327_GRP_HIGH");
            DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW = GetField("DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW");
            DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH = GetField("DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH");
        }

        #endregion
      
        /// <summary>
        /// Public readonly so that code holding this table can reach each column but cannot rebind
        /// it after construction.
        /// </summary>
        public readonly IdbField DSDBM_MPT1327_FLEET_NETWORK_ID;
        public readonly IdbField DSDBM_MPT1327_PREFIX_START;
        public readonly IdbField DSDBM_MPT1327_PREFIX_STOP;
        public readonly IdbField DSDBM_MPT1327_IND_LOW;
        public readonly IdbField DSDBM_MPT1327_IND_HIGH;
        public readonly IdbField DSDBM_MPT1327_GRP_LOW;
        public readonly IdbField DSDBM_MPT1327_GRP_HIGH;
        public readonly IdbField DSDBM_MPT1327_BC_GRP_LOW;
        public readonly IdbField DSDBM_MPT1327_BC_GRP_HIGH;
        public readonly IdbField DSDBM_VIRTUAL_MPT1327_GRP_LOW;
        public readonly IdbField DSDBM_VIRTUAL_MPT1327_GRP_HIGH;
        public readonly IdbField DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW;
        public readonly IdbField DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH;
    }


}
