/*
 * Typed table and row wrappers for MPT-related configuration records kept in a partitioned field
 * store. Each table class takes a partition and passes it, together with a fixed number, to its
 * DataSchemaItem base. It then looks up each column once by its schema name through GetField and
 * keeps the handle in a readonly field. Each row class reaches its table through Parent and reads
 * or writes one column at its own RecordNumber. Int and enum columns go through the long accessor
 * and text columns through the string accessor. The row classes declare no fields of their own, so
 * every property get and set here goes through the parent table's field handles.
 */
namespace Garteno.DataSchema.Torso
{
    #region Table "DSDBM_MPT1327_FLEET_STRUCTURE"
    /// <summary>
    /// Row view for the fleet-structure table. Each property forwards to the field member of Parent
    /// with the same name, indexed by this row's RecordNumber. Two row objects with the same Parent
    /// and RecordNumber therefore read and write the same stored values.
    /// </summary>
    public class DSDBM_MPT1327_FLEET_STRUCTURERow : Row<DSDBM_MPT1327_FLEET_STRUCTURE>
    {
        /// <summary>
        /// Network-id column, read and written as an int through the long accessor; the value
        /// passes through unchanged in both directions.
        /// </summary>
        public int DSDBM_MPT1327_FLEET_NETWORK_ID
        {
            get { return this.Parent.DSDBM_MPT1327_FLEET_NETWORK_ID.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT1327_FLEET_NETWORK_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        /// <summary>
        /// Prefix start and stop are two independent columns, and neither setter compares them.
        /// Setting START to 50 while STOP holds 40 is stored exactly as given, so any
        /// START-not-above-STOP rule must be checked by the caller before writing.
        /// </summary>
        public int DSDBM_MPT1327_PREFIX_START
        {
            get { return this.Parent.DSDBM_MPT1327_PREFIX_START.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT1327_PREFIX_START.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        public int DSDBM_MPT1327_PREFIX_STOP
        {
            get { return this.Parent.DSDBM_MPT1327_PREFIX_STOP.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT1327_PREFIX_STOP.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        /// <summary>
        /// IND_LOW and IND_HIGH, like the GRP and BC_GRP pairs below, are plain int columns; these
        /// accessors do no cross-check between low and high.
        /// </summary>
        public int DSDBM_MPT1327_IND_LOW
        {
            get { return this.Parent.DSDBM_MPT1327_IND_LOW.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT1327_IND_LOW.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        public int DSDBM_MPT1327_IND_HIGH
        {
            get { return this.Parent.DSDBM_MPT1327_IND_HIGH.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT1327_IND_HIGH.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        /// <summary>
        /// Group bounds as ints; these are separate from the VIRTUAL text columns of similar name
        /// further down.
        /// </summary>
        public int DSDBM_MPT1327_GRP_LOW
        {
            get { return this.Parent.DSDBM_MPT1327_GRP_LOW.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT1327_GRP_LOW.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        public int DSDBM_MPT1327_GRP_HIGH
        {
            get { return this.Parent.DSDBM_MPT1327_GRP_HIGH.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT1327_GRP_HIGH.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        public int DSDBM_MPT1327_BC_GRP_LOW
        {
            get { return this.Parent.DSDBM_MPT1327_BC_GRP_LOW.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT1327_BC_GRP_LOW.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        public int DSDBM_MPT1327_BC_GRP_HIGH
        {
            get { return this.Parent.DSDBM_MPT1327_BC_GRP_HIGH.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT1327_BC_GRP_HIGH.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        /// <summary>
        /// The VIRTUAL group bounds are separate text columns stored through the string accessor.
        /// Nothing here converts between them and the int GRP_LOW and GRP_HIGH columns, so writing
        /// one through these properties leaves the other as it was.
        /// </summary>
        public string DSDBM_VIRTUAL_MPT1327_GRP_LOW
        {
            get { return this.Parent.DSDBM_VIRTUAL_MPT1327_GRP_LOW.get_ValueStringUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_VIRTUAL_MPT1327_GRP_LOW.set_ValueStringUnsafe(this.RecordNumber, value); }
        }
        public string DSDBM_VIRTUAL_MPT1327_GRP_HIGH
        {
            get { return this.Parent.DSDBM_VIRTUAL_MPT1327_GRP_HIGH.get_ValueStringUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_VIRTUAL_MPT1327_GRP_HIGH.set_ValueStringUnsafe(this.RecordNumber, value); }
        }
        /// <summary>
        /// The BC_GRP text bounds follow the same pattern: a string get and set at RecordNumber,
        /// independent of the int BC_GRP_LOW and BC_GRP_HIGH columns above.
        /// </summary>
        public string DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW
        {
            get { return this.Parent.DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW.get_ValueStringUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW.set_ValueStringUnsafe(this.RecordNumber, value); }
        }
        public string DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH
        {
            get { return this.Parent.DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH.get_ValueStringUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH.set_ValueStringUnsafe(this.RecordNumber, value); }
        }
    }
    #endregion
    #region Table "DSDBM_MPT_CONVENTIONAL_CHANNELS_CURRENT_MPT_NETWORK"
    /// <summary>
    /// Table object for conventional channels. It is built per partition and owns the five field
    /// handles that its row class reads through Parent.
    /// </summary>
    public class DSDBM_MPT_CONVENTIONAL_CHANNELS_CURRENT_MPT_NETWORK : DataSchemaItem<DSDBM_MPT_CONVENTIONAL_CHANNELS_CURRENT_MPT_NETWORKRow>
    {
        /// <summary>
        /// The handles are readonly, so they are assigned once in the constructor. The row
        /// properties then reuse them and never look a column up by name themselves.
        /// </summary>
        public readonly Types.IdbField DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE;
        public readonly Types.IdbField DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI;
        public readonly Types.IdbField DSDBM_MPT_CONV_CHAN_ZONE_ID;
        public readonly Types.IdbField DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID;
        public readonly Types.IdbField DSDBM_MPT_CONV_CHANNELS_NETWORK_ID;
    
        /// <summary>
        /// The base constructor runs before this body, so the base is already set up with the
        /// number and partition before any GetField call below.
        /// </summary>
        public DSDBM_MPT_CONVENTIONAL_CHANNELS_CURRENT_MPT_NETWORK(Types.IdbPartition partition) : base(1135, partition)
        {
            // The string literal, not the C# member name, decides which stored column a handle
            // refers to. Renaming a member without changing its literal keeps the old lookup key.
            DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE = this.GetField("DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE");
            DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI = this.GetField("DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI");
            DSDBM_MPT_CONV_CHAN_ZONE_ID = this.GetField("DSDBM_MPT_CONV_CHAN_ZONE_ID");
            DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID = this.GetField("DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID");
            DSDBM_MPT_CONV_CHANNELS_NETWORK_ID = this.GetField("DSDBM_MPT_CONV_CHANNELS_NETWORK_ID");
        }
    }
    
    /// <summary>
    /// Row view for a conventional channel: the channel type is exposed as an enum and the other
    /// four columns as ints.
    /// </summary>
    public class DSDBM_MPT_CONVENTIONAL_CHANNELS_CURRENT_MPT_NETWORKRow : Row<DSDBM_MPT_CONVENTIONAL_CHANNELS_CURRENT_MPT_NETWORK>
    {
        /// <summary>
        /// The stored int is cast to pscmgp_globalPresetsChannelType_t. C# enum casts do not
        /// validate, so a stored number with no named member comes back as an undefined enum value
        /// instead of failing. The setter stores the enum's underlying int.
        /// </summary>
        public pscmgp_globalPresetsChannelType_t DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE
        {
            get { return ((pscmgp_globalPresetsChannelType_t)this.Parent.DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE.get_ValueLongUnsafe(this.RecordNumber)); }
            set { this.Parent.DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE.set_ValueLongUnsafe(this.RecordNumber, (int)value); }
        }
        public int DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI
        {
            get { return this.Parent.DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        public int DSDBM_MPT_CONV_CHAN_ZONE_ID
        {
            get { return this.Parent.DSDBM_MPT_CONV_CHAN_ZONE_ID.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_CONV_CHAN_ZONE_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        public int DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID
        {
            get { return this.Parent.DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        /// <summary>
        /// Network-id column of this table, kept under its own table-specific column name.
        /// </summary>
        public int DSDBM_MPT_CONV_CHANNELS_NETWORK_ID
        {
            get { return this.Parent.DSDBM_MPT_CONV_CHANNELS_NETWORK_ID.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_CONV_CHANNELS_NETWORK_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
    }
    #endregion
    #region Table "DSDBM_MPT_PRESET_CALLS_CURRENT_MPT_NETWORK"
    /// <summary>
    /// Table object for preset calls, holding handles for the id, call string, label and network-id
    /// columns.
    /// </summary>
    public class DSDBM_MPT_PRESET_CALLS_CURRENT_MPT_NETWORK : DataSchemaItem<DSDBM_MPT_PRESET_CALLS_CURRENT_MPT_NETWORKRow>
    {
        public readonly Types.IdbField DSDBM_MPT_PRESET_CALL_ID;
        public readonly Types.IdbField DSDBM_MPT_PRESET_CALL_STRING;
        public readonly Types.IdbField DSDBM_MPT_PRESET_CALL_LABEL;
        public readonly Types.IdbField DSDBM_MPT_PRESET_CALL_NETWORK_ID;
    
        /// <summary>
        /// Same construction pattern as the other tables: the base is set up with this table's
        /// number, then four name lookups follow, whose strings must match the stored column names.
        /// </summary>
        public DSDBM_MPT_PRESET_CALLS_CURRENT_MPT_NETWORK(Types.IdbPartition partition) : base(1227, partition)
        {
            DSDBM_MPT_PRESET_CALL_ID = this.GetField("DSDBM_MPT_PRESET_CALL_ID");
            DSDBM_MPT_PRESET_CALL_STRING = this.GetField("DSDBM_MPT_PRESET_CALL_STRING");
            DSDBM_MPT_PRESET_CALL_LABEL = this.GetField("DSDBM_MPT_PRESET_CALL_LABEL");
            DSDBM_MPT_PRESET_CALL_NETWORK_ID = this.GetField("DSDBM_MPT_PRESET_CALL_NETWORK_ID");
        }
    }
    
    /// <summary>
    /// Row view for a preset call. The id and network id go through the long accessor as ints; the
    /// call string and label go through the string accessor.
    /// </summary>
    public class DSDBM_MPT_PRESET_CALLS_CURRENT_MPT_NETWORKRow : Row<DSDBM_MPT_PRESET_CALLS_CURRENT_MPT_NETWORK>
    {
        public int DSDBM_MPT_PRESET_CALL_ID
        {
            get { return this.Parent.DSDBM_MPT_PRESET_CALL_ID.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_PRESET_CALL_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        /// <summary>
        /// The call string is kept as text. This setter applies no format or length check and
        /// forwards whatever the caller passes to the string field.
        /// </summary>
        public string DSDBM_MPT_PRESET_CALL_STRING
        {
            get { return this.Parent.DSDBM_MPT_PRESET_CALL_STRING.get_ValueStringUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_PRESET_CALL_STRING.set_ValueStringUnsafe(this.RecordNumber, value); }
        }
        /// <summary>
        /// The label is a separate text column from the call string, so changing one leaves the
        /// other untouched.
        /// </summary>
        public string DSDBM_MPT_PRESET_CALL_LABEL
        {
            get { return this.Parent.DSDBM_MPT_PRESET_CALL_LABEL.get_ValueStringUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_PRESET_CALL_LABEL.set_ValueStringUnsafe(this.RecordNumber, value); }
        }
        public int DSDBM_MPT_PRESET_CALL_NETWORK_ID
        {
            get { return this.Parent.DSDBM_MPT_PRESET_CALL_NETWORK_ID.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_PRESET_CALL_NETWORK_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
    }
    #endregion
    #region Table "DSDBM_TRKED_CHAN_BLOCK"
    /// <summary>
    /// Table object for trunked channel blocks. Its ten columns mix channel numbers, frequency and
    /// spacing values in text form, a power enum, and profile identifiers.
    /// </summary>
    public class DSDBM_TRKED_CHAN_BLOCK : DataSchemaItem<DSDBM_TRKED_CHAN_BLOCKRow>
    {
        public readonly Types.IdbField DSDBM_MPT_TRK_START_CHANNEL_UI;
        public readonly Types.IdbField DSDBM_MPT_TRK_STOP_CHANNEL_UI;
        public readonly Types.IdbField DSDBM_MPT_TRK_RX_FREQ_UI;
        public readonly Types.IdbField DSDBM_MPT_TRK_RX_CHAN_SPACE_UI;
        public readonly Types.IdbField DSDBM_MPT_TRK_TX_FREQ_UI;
        public readonly Types.IdbField DSDBM_MPT_TRK_TX_CHAN_SPACE_UI;
        public readonly Types.IdbField DSDBM_MPT_TRK_TX_POWER;
        public readonly Types.IdbField DSDBM_MPT_TRK_NETWORK_ID;
        public readonly Types.IdbField DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_PROFILE_ID;
        public readonly Types.IdbField DSDBM_MPT_TRK_PROFILE_NAME_UI;
    
        /// <summary>
        /// Resolves all ten columns by name once; the row class then reaches each of them through
        /// Parent.
        /// </summary>
        public DSDBM_TRKED_CHAN_BLOCK(Types.IdbPartition partition) : base(1144, partition)
        {
            DSDBM_MPT_TRK_START_CHANNEL_UI = this.GetField("DSDBM_MPT_TRK_START_CHANNEL_UI");
            DSDBM_MPT_TRK_STOP_CHANNEL_UI = this.GetField("DSDBM_MPT_TRK_STOP_CHANNEL_UI");
            DSDBM_MPT_TRK_RX_FREQ_UI = this.GetField("DSDBM_MPT_TRK_RX_FREQ_UI");
            DSDBM_MPT_TRK_RX_CHAN_SPACE_UI = this.GetField("DSDBM_MPT_TRK_RX_CHAN_SPACE_UI");
            DSDBM_MPT_TRK_TX_FREQ_UI = this.GetField("DSDBM_MPT_TRK_TX_FREQ_UI");
            DSDBM_MPT_TRK_TX_CHAN_SPACE_UI = this.GetField("DSDBM_MPT_TRK_TX_CHAN_SPACE_UI");
            DSDBM_MPT_TRK_TX_POWER = this.GetField("DSDBM_MPT_TRK_TX_POWER");
            DSDBM_MPT_TRK_NETWORK_ID = this.GetField("DSDBM_MPT_TRK_NETWORK_ID");
            DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_PROFILE_ID = this.GetField("DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_PROFILE_ID");
            DSDBM_MPT_TRK_PROFILE_NAME_UI = this.GetField("DSDBM_MPT_TRK_PROFILE_NAME_UI");
        }
    }
    
    /// <summary>
    /// Row view for one trunked channel block; every property is a direct get or set at
    /// RecordNumber with no checks between columns.
    /// </summary>
    public class DSDBM_TRKED_CHAN_BLOCKRow : Row<DSDBM_TRKED_CHAN_BLOCK>
    {
        /// <summary>
        /// START and STOP channel numbers are separate int columns, and these setters do not
        /// require START to be at most STOP.
        /// </summary>
        public int DSDBM_MPT_TRK_START_CHANNEL_UI
        {
            get { return this.Parent.DSDBM_MPT_TRK_START_CHANNEL_UI.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_TRK_START_CHANNEL_UI.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        public int DSDBM_MPT_TRK_STOP_CHANNEL_UI
        {
            get { return this.Parent.DSDBM_MPT_TRK_STOP_CHANNEL_UI.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_TRK_STOP_CHANNEL_UI.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        /// <summary>
        /// RX and TX frequencies and channel spacings are stored as strings, not numbers. These
        /// accessors do no conversion, so any parsing or formatting is up to the caller.
        /// </summary>
        public string DSDBM_MPT_TRK_RX_FREQ_UI
        {
            get { return this.Parent.DSDBM_MPT_TRK_RX_FREQ_UI.get_ValueStringUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_TRK_RX_FREQ_UI.set_ValueStringUnsafe(this.RecordNumber, value); }
        }
        public string DSDBM_MPT_TRK_RX_CHAN_SPACE_UI
        {
            get { return this.Parent.DSDBM_MPT_TRK_RX_CHAN_SPACE_UI.get_ValueStringUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_TRK_RX_CHAN_SPACE_UI.set_ValueStringUnsafe(this.RecordNumber, value); }
        }
        public string DSDBM_MPT_TRK_TX_FREQ_UI
        {
            get { return this.Parent.DSDBM_MPT_TRK_TX_FREQ_UI.get_ValueStringUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_TRK_TX_FREQ_UI.set_ValueStringUnsafe(this.RecordNumber, value); }
        }
        public string DSDBM_MPT_TRK_TX_CHAN_SPACE_UI
        {
            get { return this.Parent.DSDBM_MPT_TRK_TX_CHAN_SPACE_UI.get_ValueStringUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_TRK_TX_CHAN_SPACE_UI.set_ValueStringUnsafe(this.RecordNumber, value); }
        }
        /// <summary>
        /// TX power uses the same int-to-enum cast as the other enum columns. A stored value
        /// outside cpcmch_powerLevel_t is read as an undefined enum value and written back as the
        /// same int, rather than failing here.
        /// </summary>
        public cpcmch_powerLevel_t DSDBM_MPT_TRK_TX_POWER
        {
            get { return ((cpcmch_powerLevel_t)this.Parent.DSDBM_MPT_TRK_TX_POWER.get_ValueLongUnsafe(this.RecordNumber)); }
            set { this.Parent.DSDBM_MPT_TRK_TX_POWER.set_ValueLongUnsafe(this.RecordNumber, (int)value); }
        }
        public int DSDBM_MPT_TRK_NETWORK_ID
        {
            get { return this.Parent.DSDBM_MPT_TRK_NETWORK_ID.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_TRK_NETWORK_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        /// <summary>
        /// Profile id (int) and profile name (string) are independent columns; changing one through
        /// this row does not touch the other.
        /// </summary>
        public int DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_PROFILE_ID
        {
            get { return this.Parent.DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_PROFILE_ID.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_PROFILE_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        public string DSDBM_MPT_TRK_PROFILE_NAME_UI
        {
            get { return this.Parent.DSDBM_MPT_TRK_PROFILE_NAME_UI.get_ValueStringUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_TRK_PROFILE_NAME_UI.set_ValueStringUnsafe(this.RecordNumber, value); }
        }
    }
    #endregion
    #region Table "DSDBM_MPT_NETWORK_IDENTITY_CODES_VIRTUAL"
    /// <summary>
    /// Table object for network identity codes, with only a code column and a network-id column.
    /// </summary>
    public class DSDBM_MPT_NETWORK_IDENTITY_CODES_VIRTUAL : DataSchemaItem<DSDBM_MPT_NETWORK_IDENTITY_CODES_VIRTUALRow>
    {
        public readonly Types.IdbField DSDBM_MPT_NETWORK_IDENTITY_CODE;
        public readonly Types.IdbField DSDBM_MPT_NIC_NETWORK_ID;
    
        /// <summary>
        /// The base is set up with this table's number and the partition, then the two columns are
        /// resolved by name.
        /// </summary>
        public DSDBM_MPT_NETWORK_IDENTITY_CODES_VIRTUAL(Types.IdbPartition partition) : base(1145, partition)
        {
            DSDBM_MPT_NETWORK_IDENTITY_CODE = this.GetField("DSDBM_MPT_NETWORK_IDENTITY_CODE");
            DSDBM_MPT_NIC_NETWORK_ID = this.GetField("DSDBM_MPT_NIC_NETWORK_ID");
        }
    }
    
    /// <summary>
    /// Row view that exposes both columns as ints through the long accessor.
    /// </summary>
    public class DSDBM_MPT_NETWORK_IDENTITY_CODES_VIRTUALRow : Row<DSDBM_MPT_NETWORK_IDENTITY_CODES_VIRTUAL>
    {
        public int DSDBM_MPT_NETWORK_IDENTITY_CODE
        {
            get { return this.Parent.DSDBM_MPT_NETWORK_IDENTITY_CODE.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_NETWORK_IDENTITY_CODE.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        public int DSDBM_MPT_NIC_NETWORK_ID
        {
            get { return this.Parent.DSDBM_MPT_NIC_NETWORK_ID.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_NIC_NETWORK_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
    }
    #endregion
    #region Table "DSDBM_MPT_NORMAL_HUNT_CHANNELS_VIRTUAL"
    /// <summary>
    /// Table object for normal hunt channels, holding handles for an IDT column, a channel number,
    /// a channel type and a network id.
    /// </summary>
    public class DSDBM_MPT_NORMAL_HUNT_CHANNELS_VIRTUAL : DataSchemaItem<DSDBM_MPT_NORMAL_HUNT_CHANNELS_VIRTUALRow>
    {
        public readonly Types.IdbField DSDBM_MPT_HUNT_CHANNEL_IDT;
        public readonly Types.IdbField DSDBM_MPT_NORMAL_HUNT_CHANNEL_NUMBER;
        public readonly Types.IdbField DSDBM_MPT_NORMAL_HUNT_CHANNEL_TYPE;
        public readonly Types.IdbField DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID;
    
        /// <summary>
        /// Four name lookups after the base constructor; the literals must match the stored column
        /// names exactly.
        /// </summary>
        public DSDBM_MPT_NORMAL_HUNT_CHANNELS_VIRTUAL(Types.IdbPartition partition) : base(1209, partition)
        {
            DSDBM_MPT_HUNT_CHANNEL_IDT = this.GetField("DSDBM_MPT_HUNT_CHANNEL_IDT");
            DSDBM_MPT_NORMAL_HUNT_CHANNEL_NUMBER = this.GetField("DSDBM_MPT_NORMAL_HUNT_CHANNEL_NUMBER");
            DSDBM_MPT_NORMAL_HUNT_CHANNEL_TYPE = this.GetField("DSDBM_MPT_NORMAL_HUNT_CHANNEL_TYPE");
            DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID = this.GetField("DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID");
        }
    }
    
    /// <summary>
    /// Row view for a normal hunt channel: three int columns and one enum column.
    /// </summary>
    public class DSDBM_MPT_NORMAL_HUNT_CHANNELS_VIRTUALRow : Row<DSDBM_MPT_NORMAL_HUNT_CHANNELS_VIRTUAL>
    {
        public int DSDBM_MPT_HUNT_CHANNEL_IDT
        {
            get { return this.Parent.DSDBM_MPT_HUNT_CHANNEL_IDT.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_HUNT_CHANNEL_IDT.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        public int DSDBM_MPT_NORMAL_HUNT_CHANNEL_NUMBER
        {
            get { return this.Parent.DSDBM_MPT_NORMAL_HUNT_CHANNEL_NUMBER.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_NORMAL_HUNT_CHANNEL_NUMBER.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        /// <summary>
        /// The stored int is cast to dsdbm_channelType_t without validation, so unknown numbers
        /// pass through as undefined enum values. The setter stores the underlying int.
        /// </summary>
        public dsdbm_channelType_t DSDBM_MPT_NORMAL_HUNT_CHANNEL_TYPE
        {
            get { return ((dsdbm_channelType_t)this.Parent.DSDBM_MPT_NORMAL_HUNT_CHANNEL_TYPE.get_ValueLongUnsafe(this.RecordNumber)); }
            set { this.Parent.DSDBM_MPT_NORMAL_HUNT_CHANNEL_TYPE.set_ValueLongUnsafe(this.RecordNumber, (int)value); }
        }
        public int DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID
        {
            get { return this.Parent.DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
    }
    #endregion
    #region Table "DSDBM_MPT_PRESET_SDM_STRINGS_VIRTUAL"
    /// <summary>
    /// Table object for preset SDM strings: a label, a string and a network-id column.
    /// </summary>
    public class DSDBM_MPT_PRESET_SDM_STRINGS_VIRTUAL : DataSchemaItem<DSDBM_MPT_PRESET_SDM_STRINGS_VIRTUALRow>
    {
        public readonly Types.IdbField DSDBM_MPT_PRESET_SDM_LABEL;
        public readonly Types.IdbField DSDBM_MPT_PRESET_SDM_STRING;
        public readonly Types.IdbField DSDBM_MPT_SDM_STRINGS_NETWORK_ID;
    
        /// <summary>
        /// The base is set up with this table's number, then the three columns are resolved by
        /// name.
        /// </summary>
        public DSDBM_MPT_PRESET_SDM_STRINGS_VIRTUAL(Types.IdbPartition partition) : base(1212, partition)
        {
            DSDBM_MPT_PRESET_SDM_LABEL = this.GetField("DSDBM_MPT_PRESET_SDM_LABEL");
            DSDBM_MPT_PRESET_SDM_STRING = this.GetField("DSDBM_MPT_PRESET_SDM_STRING");
            DSDBM_MPT_SDM_STRINGS_NETWORK_ID = this.GetField("DSDBM_MPT_SDM_STRINGS_NETWORK_ID");
        }
    }
    
    /// <summary>
    /// Row view for a preset SDM entry: two text columns and one int network id.
    /// </summary>
    public class DSDBM_MPT_PRESET_SDM_STRINGS_VIRTUALRow : Row<DSDBM_MPT_PRESET_SDM_STRINGS_VIRTUAL>
    {
        /// <summary>
        /// The label and the SDM string are separate text columns, each read and written through
        /// the string accessor at RecordNumber with no length or format check.
        /// </summary>
        public string DSDBM_MPT_PRESET_SDM_LABEL
        {
            get { return this.Parent.DSDBM_MPT_PRESET_SDM_LABEL.get_ValueStringUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_PRESET_SDM_LABEL.set_ValueStringUnsafe(this.RecordNumber, value); }
        }
        public string DSDBM_MPT_PRESET_SDM_STRING
        {
            get { return this.Parent.DSDBM_MPT_PRESET_SDM_STRING.get_ValueStringUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_PRESET_SDM_STRING.set_ValueStringUnsafe(this.RecordNumber, value); }
        }
        public int DSDBM_MPT_SDM_STRINGS_NETWORK_ID
        {
            get { return this.Parent.DSDBM_MPT_SDM_STRINGS_NETWORK_ID.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_SDM_STRINGS_NETWORK_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
    }
    #endregion
    #region Table "DSDBM_MPT_ANN_FLEET_STRUCTURE_VIRTUAL"
    /// <summary>
    /// Table object for the ANN fleet structure, holding prefix start and stop, FPP, MEP and
    /// network-id columns.
    /// </summary>
    public class DSDBM_MPT_ANN_FLEET_STRUCTURE_VIRTUAL : DataSchemaItem<DSDBM_MPT_ANN_FLEET_STRUCTURE_VIRTUALRow>
    {
        public readonly Types.IdbField DSDBM_MPT_ANN_PREFIX_START;
        public readonly Types.IdbField DSDBM_MPT_ANN_PREFIX_STOP;
        public readonly Types.IdbField DSDBM_MPT_ANN_FPP;
        public readonly Types.IdbField DSDBM_MPT_ANN_MEP;
        public readonly Types.IdbField DSDBM_MPT_ANN_FLEET_NETWORK_ID;
    
        /// <summary>
        /// Five name lookups after the base constructor; each handle is then shared by the row
        /// properties through Parent.
        /// </summary>
        public DSDBM_MPT_ANN_FLEET_STRUCTURE_VIRTUAL(Types.IdbPartition partition) : base(1216, partition)
        {
            DSDBM_MPT_ANN_PREFIX_START = this.GetField("DSDBM_MPT_ANN_PREFIX_START");
            DSDBM_MPT_ANN_PREFIX_STOP = this.GetField("DSDBM_MPT_ANN_PREFIX_STOP");
            DSDBM_MPT_ANN_FPP = this.GetField("DSDBM_MPT_ANN_FPP");
            DSDBM_MPT_ANN_MEP = this.GetField("DSDBM_MPT_ANN_MEP");
            DSDBM_MPT_ANN_FLEET_NETWORK_ID = this.GetField("DSDBM_MPT_ANN_FLEET_NETWORK_ID");
        }
    }
    
    /// <summary>
    /// Row view for an ANN fleet-structure entry. All five columns are ints read and written
    /// through the long accessor.
    /// </summary>
    public class DSDBM_MPT_ANN_FLEET_STRUCTURE_VIRTUALRow : Row<DSDBM_MPT_ANN_FLEET_STRUCTURE_VIRTUAL>
    {
        /// <summary>
        /// Prefix start and stop are independent here too; no ordering between them is enforced by
        /// these setters.
        /// </summary>
        public int DSDBM_MPT_ANN_PREFIX_START
        {
            get { return this.Parent.DSDBM_MPT_ANN_PREFIX_START.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_ANN_PREFIX_START.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        public int DSDBM_MPT_ANN_PREFIX_STOP
        {
            get { return this.Parent.DSDBM_MPT_ANN_PREFIX_STOP.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_ANN_PREFIX_STOP.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        /// <summary>
        /// FPP and MEP are plain int columns with no range check in their setters.
        /// </summary>
        public int DSDBM_MPT_ANN_FPP
        {
            get { return this.Parent.DSDBM_MPT_ANN_FPP.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_ANN_FPP.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        public int DSDBM_MPT_ANN_MEP
        {
            get { return this.Parent.DSDBM_MPT_ANN_MEP.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_ANN_MEP.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
        public int DSDBM_MPT_ANN_FLEET_NETWORK_ID
        {
            get { return this.Parent.DSDBM_MPT_ANN_FLEET_NETWORK_ID.get_ValueLongUnsafe(this.RecordNumber); }
            set { this.Parent.DSDBM_MPT_ANN_FLEET_NETWORK_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
        }
    }
    #endregion
}
