/*
 * Gives typed, per-record access to a chosen set of columns in several tables. Each row class
 * derives from Row<T> with its table as T. Each property forwards to the parent table's field of
 * the same name at this row's RecordNumber. Properties keep no copy: a get reads the store every
 * time and a set writes straight through, so two row objects on the same parent and record see
 * each other's changes. Integer columns use the long accessors and text columns use the string
 * accessors. Enum-typed columns are cast from int on read and back to int on write.
 */
using XpaCore;

// Row classes that the Torso tables name, in the form of their generated neighbours, with the
// columns their callers read.
namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Typed view of one record of DSDBM_APCO_NETWORK, with the columns its callers read.
    /// </summary>
    public class DSDBM_APCO_NETWORKRow : Row<DSDBM_APCO_NETWORK>
    {
        /// <summary>
        /// The stored int is cast to the enum without any check. If the enum has no member for the
        /// stored value, say 7, the getter returns (cpapcv_networkModulationType_t)7 and does not
        /// fail. The setter stores the enum's underlying int as it is.
        /// </summary>
        public cpapcv_networkModulationType_t DSDBM_NETWORK_MODULATION_TYPE { get { return (cpapcv_networkModulationType_t)Parent.DSDBM_NETWORK_MODULATION_TYPE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_NETWORK_MODULATION_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        /// <summary>
        /// The read and write casts undo each other, so setting a value and reading it back returns
        /// the same dsdbm_enable_t.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_PACKET_DATA_SERVICES { get { return (dsdbm_enable_t)Parent.DSDBM_NETWORK_PACKET_DATA_SERVICES.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_NETWORK_PACKET_DATA_SERVICES.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        /// <summary>
        /// A plain int column with no mapping: the getter returns the long accessor's result as it
        /// is, and the setter passes the caller's number straight in.
        /// </summary>
        public int DSDBM_NETWORK_APCO_PROFILE_ID { get { return Parent.DSDBM_NETWORK_APCO_PROFILE_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_NETWORK_APCO_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_NETWORK_TX_TAG_PROFILE_ID { get { return Parent.DSDBM_NETWORK_TX_TAG_PROFILE_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_NETWORK_TX_TAG_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// This column is exposed as a raw int rather than an enum, so callers compare it against
        /// numbers themselves.
        /// </summary>
        public int DSDBM_NETWORK_APCO_LONEWORKER_STATUS { get { return Parent.DSDBM_NETWORK_APCO_LONEWORKER_STATUS.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_NETWORK_APCO_LONEWORKER_STATUS.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// Voice and user-data encrypt modes share the psapcv_apcoEncryptMode_t type, so one can be
        /// assigned to the other with no cast. Each property still reads and writes only its own
        /// field.
        /// </summary>
        public psapcv_apcoEncryptMode_t DSDBM_NETWORK_APCO_ENCRYPT_MODE { get { return (psapcv_apcoEncryptMode_t)Parent.DSDBM_NETWORK_APCO_ENCRYPT_MODE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_NETWORK_APCO_ENCRYPT_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        /// <summary>
        /// The key-selectable column uses the same enum type as its user-data counterpart further
        /// down. Setting one never changes the other.
        /// </summary>
        public psapcv_apcoStrappedSelectable_t DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE { get { return (psapcv_apcoStrappedSelectable_t)Parent.DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public psapcv_apcoEncryptMode_t DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE { get { return (psapcv_apcoEncryptMode_t)Parent.DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public psapcv_apcoStrappedSelectable_t DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE { get { return (psapcv_apcoStrappedSelectable_t)Parent.DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        /// <summary>
        /// This flag is stored separately from the user-data encrypt mode. The property only moves
        /// the flag's own value and does not apply the voice setting to the data columns.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING { get { return (dsdbm_enable_t)Parent.DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public dsdbm_enable_t DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING { get { return (dsdbm_enable_t)Parent.DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public dsdbm_enable_t DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION { get { return (dsdbm_enable_t)Parent.DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        /// <summary>
        /// Text passes through the string accessors with no trimming or length handling here.
        /// Whatever the caller assigns, including null, is handed to the accessor as it is.
        /// </summary>
        public string DSDBM_NETWORK_APCO_VIRTUAL_GPS_ENCRYPT_LABEL { get { return Parent.DSDBM_NETWORK_APCO_VIRTUAL_GPS_ENCRYPT_LABEL.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_NETWORK_APCO_VIRTUAL_GPS_ENCRYPT_LABEL.set_ValueStringUnsafe(RecordNumber, value); } }
        public string DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL { get { return Parent.DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL.set_ValueStringUnsafe(RecordNumber, value); } }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_APCO_TRUNKED_SETUP, with the columns its callers read.
    /// </summary>
    public class DSDBM_APCO_TRUNKED_SETUPRow : Row<DSDBM_APCO_TRUNKED_SETUP>
    {
        /// <summary>
        /// The ID is held as text. The property neither parses nor formats hex, so callers must
        /// supply the hex form and parse it themselves.
        /// </summary>
        public string DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX { get { return Parent.DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX.set_ValueStringUnsafe(RecordNumber, value); } }
        /// <summary>
        /// Like the system ID above, this stays a string end to end. Any numeric value has to be
        /// derived by the caller.
        /// </summary>
        public string DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX { get { return Parent.DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX.set_ValueStringUnsafe(RecordNumber, value); } }
        /// <summary>
        /// Power levels in several tables share cpcmch_powerLevel_t, so a value read here can be
        /// written to a channel or zone-membership power column without a cast.
        /// </summary>
        public cpcmch_powerLevel_t DSDBM_APCO_TRUNKED_POWER_LEVEL { get { return (cpcmch_powerLevel_t)Parent.DSDBM_APCO_TRUNKED_POWER_LEVEL.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_APCO_TRUNKED_POWER_LEVEL.set_ValueLongUnsafe(RecordNumber, (int)value); } }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_CALL_ALERT, with the columns its callers read.
    /// </summary>
    public class DSDBM_CALL_ALERTRow : Row<DSDBM_CALL_ALERT>
    {
    }

    /// <summary>
    /// Typed view of one record of DSDBM_CHANNEL, with the columns its callers read.
    /// </summary>
    public class DSDBM_CHANNELRow : Row<DSDBM_CHANNEL>
    {
        /// <summary>
        /// A plain int, read and written through the long accessors with no translation.
        /// </summary>
        public int DSDBM_5_CHANNEL_NETWORK_ID_UI { get { return Parent.DSDBM_5_CHANNEL_NETWORK_ID_UI.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_5_CHANNEL_NETWORK_ID_UI.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// Stored as an int, exposed as dsdbm_enable_t. A stored value outside the enum's members
        /// comes back as an unnamed enum value.
        /// </summary>
        public dsdbm_enable_t DSDBM_CHANNEL_HIDDEN { get { return (dsdbm_enable_t)Parent.DSDBM_CHANNEL_HIDDEN.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_CHANNEL_HIDDEN.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        /// <summary>
        /// The channel's own transmit power. The zone-membership power below is a separate column,
        /// so changing one leaves the other as it was.
        /// </summary>
        public cpcmch_powerLevel_t DSDBM_CHANNEL_TX_POWER_LEVEL { get { return (cpcmch_powerLevel_t)Parent.DSDBM_CHANNEL_TX_POWER_LEVEL.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_CHANNEL_TX_POWER_LEVEL.set_ValueLongUnsafe(RecordNumber, (int)value); } }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_CHANNELS_IN_ZONE, with the columns its callers read.
    /// </summary>
    public class DSDBM_CHANNELS_IN_ZONERow : Row<DSDBM_CHANNELS_IN_ZONE>
    {
        /// <summary>
        /// Only this column is exposed for channel-in-zone records. It is read and written
        /// independently of the channel's own power column.
        /// </summary>
        public cpcmch_powerLevel_t DSDBM_TX_POWER { get { return (cpcmch_powerLevel_t)Parent.DSDBM_TX_POWER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_TX_POWER.set_ValueLongUnsafe(RecordNumber, (int)value); } }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_GROUP, with the columns its callers read.
    /// </summary>
    public class DSDBM_GROUPRow : Row<DSDBM_GROUP>
    {
        /// <summary>
        /// The scan-groups row below has a property with this name too. Each one reads its own
        /// table's field, so writing one does not update the other.
        /// </summary>
        public int DSDBM_GROUP_GROUP_NUMBER_UI { get { return Parent.DSDBM_GROUP_GROUP_NUMBER_UI.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GROUP_GROUP_NUMBER_UI.set_ValueLongUnsafe(RecordNumber, value); } }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_MPT_FLEET_IDENTITY, with the columns its callers read.
    /// </summary>
    public class DSDBM_MPT_FLEET_IDENTITYRow : Row<DSDBM_MPT_FLEET_IDENTITY>
    {
        /// <summary>
        /// The dialling scheme is cast between int and dsdbm_diallingScheme_t in both directions,
        /// the same way as the other enum columns.
        /// </summary>
        public dsdbm_diallingScheme_t DSDBM_MPT_DIALLING_SCHEME { get { return (dsdbm_diallingScheme_t)Parent.DSDBM_MPT_DIALLING_SCHEME.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_DIALLING_SCHEME.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        /// <summary>
        /// The prefix, individual number and high group number are separate int columns. They are
        /// not combined or checked against each other here.
        /// </summary>
        public int DSDBM_MPT_FLEET_NUMBER_PREFIX { get { return Parent.DSDBM_MPT_FLEET_NUMBER_PREFIX.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_FLEET_NUMBER_PREFIX.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_FLEET_INDIVIDUAL_NUM { get { return Parent.DSDBM_MPT_FLEET_INDIVIDUAL_NUM.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_FLEET_INDIVIDUAL_NUM.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER { get { return Parent.DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER.set_ValueLongUnsafe(RecordNumber, value); } }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_PORTABLE, with the columns its callers read.
    /// </summary>
    public class DSDBM_PORTABLERow : Row<DSDBM_PORTABLE>
    {
        /// <summary>
        /// The selector settings type and the two assignment columns are independent. Setting the
        /// type does not clear or adjust either assignment.
        /// </summary>
        public iohp_portableSelectorSettings_t DSDBM_SELECTOR_SETTINGS_TYPE { get { return (iohp_portableSelectorSettings_t)Parent.DSDBM_SELECTOR_SETTINGS_TYPE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_SELECTOR_SETTINGS_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public iohp_portable3WayAssignment_t DSDBM_3WAY_SELECTOR_ASSIGNMENT { get { return (iohp_portable3WayAssignment_t)Parent.DSDBM_3WAY_SELECTOR_ASSIGNMENT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_3WAY_SELECTOR_ASSIGNMENT.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        /// <summary>
        /// This uses the 16-way assignment enum, while the column above uses the 3-way one. Each
        /// casts only to its own type.
        /// </summary>
        public iohp_portable16WayAssignment_t DSDBM_16WAY_SELECTOR_ASSIGNMENT { get { return (iohp_portable16WayAssignment_t)Parent.DSDBM_16WAY_SELECTOR_ASSIGNMENT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_16WAY_SELECTOR_ASSIGNMENT.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        /// <summary>
        /// A plain int network ID on the portable record, passed through unchanged.
        /// </summary>
        public int DSDBM_MPT_DMR_NETWORK_ID { get { return Parent.DSDBM_MPT_DMR_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_DMR_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); } }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_SCAN_GROUPS_ALL, with the columns its callers read.
    /// </summary>
    public class DSDBM_SCAN_GROUPS_ALLRow : Row<DSDBM_SCAN_GROUPS_ALL>
    {
        /// <summary>
        /// The zone ID is stored as a plain int. Nothing here resolves it to a zone record.
        /// </summary>
        public int DSDBM_ZONE_ID { get { return Parent.DSDBM_ZONE_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ZONE_ID.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// Group columns on this row sit beside the zone ID in the same record. They are read
        /// through the same RecordNumber, so they always describe the same stored record.
        /// </summary>
        public int DSDBM_GROUP_IDTRACKER { get { return Parent.DSDBM_GROUP_IDTRACKER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GROUP_IDTRACKER.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// The label goes through the string accessors with no transformation.
        /// </summary>
        public string DSDBM_GROUP_LABEL { get { return Parent.DSDBM_GROUP_LABEL.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_GROUP_LABEL.set_ValueStringUnsafe(RecordNumber, value); } }
        public int DSDBM_GROUP_GROUP_NUMBER_UI { get { return Parent.DSDBM_GROUP_GROUP_NUMBER_UI.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GROUP_GROUP_NUMBER_UI.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// The scan type is cast to pscvcs_scanType_t on read and stored as its int on write, with
        /// no check of the value.
        /// </summary>
        public pscvcs_scanType_t DSDBM_SCAN_TYPE { get { return (pscvcs_scanType_t)Parent.DSDBM_SCAN_TYPE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_SCAN_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); } }
    }
}
