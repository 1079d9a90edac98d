/*
 * Maps the DSDBM_GLOBAL_PRESETS schema item onto typed C# members so callers can read and write
 * preset records without looking up fields by name. The item's constructor passes 80 and a
 * partition to DataSchemaItem, then resolves each column once through GetField and keeps the
 * handle in a readonly field. DSDBM_GLOBAL_PRESETSRow keeps no values of its own: every property
 * get or set calls the matching handle on Parent with the row's RecordNumber. Enum-typed columns
 * are held as integers and cast in both directions, and text columns go through the string
 * accessors.
 */
namespace Garteno.DataSchema.Torso
{
	#region Model
	/// <summary>
	/// This class provides a custom definition for the DSDBM_GLOBAL_PRESETS Data Schema Item.
	/// </summary>
	public class DSDBM_GLOBAL_PRESETS : DataSchemaItem<DSDBM_GLOBAL_PRESETSRow>
	{
        #region Convenience name reversal

        /// <summary>
        /// Each handle is assigned only in the constructor. The row class reaches it through Parent
        /// on every property access, so row properties work only on an item whose constructor has
        /// completed.
        /// </summary>
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_CHANNEL_TYPE;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_REF_ITEM_ID;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_STATUS_VALUE;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_REF;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_NETWORK_ID;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_NAME;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_ZONE;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_CHAN_GROUP;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_CALL_SEQUENCE;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_REPEATER_BURST;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_CALLER_ID_BURST;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_TX_CALL_BURST;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_STATUS_BURST;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_LINE_CAPTURE;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_LINE_RELEASE;
        public readonly Types.IdbField DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE;

        /// <summary>
        /// C# runs the base constructor, with 80 and the partition, before this body, so every
        /// GetField call below runs against an already initialised base item.
        /// </summary>
        public DSDBM_GLOBAL_PRESETS( Types.IdbPartition Partition ) : base( 80, Partition )
        {
            DSDBM_GLOBAL_PRESET_CHANNEL_TYPE = GetField("DSDBM_GLOBAL_PRESET_CHANNEL_TYPE");
            DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL = GetField("DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL");
            DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE = GetField("DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE");
            DSDBM_GLOBAL_PRESET_REF_ITEM_ID = GetField("DSDBM_GLOBAL_PRESET_REF_ITEM_ID");
            DSDBM_GLOBAL_PRESET_STATUS_VALUE = GetField("DSDBM_GLOBAL_PRESET_STATUS_VALUE");
            DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID = GetField("DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID");
            DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_REF = GetField("DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_REF");
            DSDBM_GLOBAL_PRESET_NETWORK_ID = GetField("DSDBM_GLOBAL_PRESET_NETWORK_ID");
            DSDBM_GLOBAL_PRESET_NAME = GetField("DSDBM_GLOBAL_PRESET_NAME");
            DSDBM_GLOBAL_PRESET_ZONE = GetField("DSDBM_GLOBAL_PRESET_ZONE");
            DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL = GetField("DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL");
            DSDBM_GLOBAL_PRESET_CHAN_GROUP = GetField("DSDBM_GLOBAL_PRESET_CHAN_GROUP");
            DSDBM_GLOBAL_PRESET_CALL_SEQUENCE = GetField("DSDBM_GLOBAL_PRESET_CALL_SEQUENCE");
            // The four burst-sequence handles are looked up under names that do not follow the
            // DSDBM_GLOBAL_PRESET_ pattern used by the other lookups. Renaming one of these C#
            // members therefore leaves its lookup string as it is, and the two have to be edited
            // separately.
            DSDBM_GLOBAL_PRESET_REPEATER_BURST = GetField("RepeaterBurstSeq");
            DSDBM_GLOBAL_PRESET_CALLER_ID_BURST = GetField("CallerIDBurstSeq");
            DSDBM_GLOBAL_PRESET_TX_CALL_BURST = GetField("TXCallBurstSeq");
            DSDBM_GLOBAL_PRESET_STATUS_BURST = GetField("StatusBurstSeq");
            // The lookups switch back to names that match the member names exactly.
            DSDBM_GLOBAL_PRESET_LINE_CAPTURE = GetField("DSDBM_GLOBAL_PRESET_LINE_CAPTURE");
            DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE = GetField("DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE");
            DSDBM_GLOBAL_PRESET_LINE_RELEASE = GetField("DSDBM_GLOBAL_PRESET_LINE_RELEASE");
            DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE = GetField("DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE");
        }

        #endregion
	}
	#endregion
	
    #region Convenience Row Definition
    /// <summary>
    /// This class provides a convenience layer over Row&lt;>.
	/// </summary>
    public class DSDBM_GLOBAL_PRESETSRow : Row<DSDBM_GLOBAL_PRESETS>
    {
        #region Properties

		/// <summary>
		/// The column holds an integer. The getter casts it to pscmgp_globalPresetsChannelType_t,
		/// and C# does not check enum casts, so a stored number with no matching member comes back
		/// as an unnamed enum value instead of throwing. The setter stores the enum's underlying
		/// integer.
		/// </summary>
		public pscmgp_globalPresetsChannelType_t DSDBM_GLOBAL_PRESET_CHANNEL_TYPE
		{
			get { return (pscmgp_globalPresetsChannelType_t)Parent.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Integer column: the value from the long accessor is returned as is, and no range check
        /// is made in this layer.
        /// </summary>
        public int DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// Uses the same integer-to-enum cast as the channel type above, so out-of-range stored
        /// values are passed through unchecked.
        /// </summary>
        public pscvgp_globalPresetsSignallingType_t DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE
        {
            get { return (pscvgp_globalPresetsSignallingType_t)Parent.DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public int DSDBM_GLOBAL_PRESET_REF_ITEM_ID
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_REF_ITEM_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_REF_ITEM_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// This integer status value and DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL further down are
        /// separate columns. Setting one does nothing to the other here, so a caller that needs
        /// both consistent must write both.
        /// </summary>
        public int DSDBM_GLOBAL_PRESET_STATUS_VALUE
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_STATUS_VALUE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_STATUS_VALUE.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// The entry ID here and the entry REF below are independent integer columns, and nothing
        /// in this row links or checks them against each other.
        /// </summary>
        public int DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_REF
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_REF.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_REF.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_GLOBAL_PRESET_NETWORK_ID
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// Text column read and written through the string accessors, with no length or content
        /// check in this layer.
        /// </summary>
        public string DSDBM_GLOBAL_PRESET_NAME
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_NAME.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_NAME.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public int DSDBM_GLOBAL_PRESET_ZONE
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_ZONE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_ZONE.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// A string column stored apart from the integer DSDBM_GLOBAL_PRESET_STATUS_VALUE. Writing
        /// either one leaves the other as it was.
        /// </summary>
        public string DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public int DSDBM_GLOBAL_PRESET_CHAN_GROUP
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_CHAN_GROUP.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_CHAN_GROUP.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// From here to the end of the class, each sequence property is a plain string, and no
        /// format is enforced in this layer.
        /// </summary>
        public string DSDBM_GLOBAL_PRESET_CALL_SEQUENCE
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_CALL_SEQUENCE.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_CALL_SEQUENCE.set_ValueStringUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// Reads and writes the column found under RepeaterBurstSeq, using the handle the
        /// constructor resolved, not a name derived from this property.
        /// </summary>
        public string DSDBM_GLOBAL_PRESET_REPEATER_BURST
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_REPEATER_BURST.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_REPEATER_BURST.set_ValueStringUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// Backed by the CallerIDBurstSeq lookup.
        /// </summary>
        public string DSDBM_GLOBAL_PRESET_CALLER_ID_BURST
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_CALLER_ID_BURST.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_CALLER_ID_BURST.set_ValueStringUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// Backed by the TXCallBurstSeq lookup.
        /// </summary>
        public string DSDBM_GLOBAL_PRESET_TX_CALL_BURST
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_TX_CALL_BURST.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_TX_CALL_BURST.set_ValueStringUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// Backed by the StatusBurstSeq lookup.
        /// </summary>
        public string DSDBM_GLOBAL_PRESET_STATUS_BURST
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_STATUS_BURST.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_STATUS_BURST.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_GLOBAL_PRESET_LINE_CAPTURE
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_LINE_CAPTURE.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_LINE_CAPTURE.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_GLOBAL_PRESET_LINE_RELEASE
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_LINE_RELEASE.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_LINE_RELEASE.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE
        {
            get { return Parent.DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE.set_ValueStringUnsafe(RecordNumber, value); }
        }

        #endregion
    }
    #endregion
}
