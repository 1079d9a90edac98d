/*
 * Declares the fleet identity data schema item, which binds forty-four named columns of one
 * partition to readonly field handles. The constructor passes 115 and the partition to the base,
 * then resolves each handle with GetField in declaration order. The generic argument names
 * DSDBM_MPT_FLEET_IDENTITYRow as the entry type the base works with. A record's value is reached
 * by passing its record number to a handle's get and set methods, the same way the row types of
 * the neighbouring items do.
 */
namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// MPT Fleet Identity
    /// </summary>
    public class DSDBM_MPT_FLEET_IDENTITY : DataSchemaItem<DSDBM_MPT_FLEET_IDENTITYRow>
    {
        /// <summary>
        /// These handles are readonly and set once in the constructor. Every record of the item
        /// shares them, and a caller selects a record by passing its number to the handle.
        /// </summary>
        public readonly Types.IdbField DSDBM_MPT_DIALLING_SCHEME;
        public readonly Types.IdbField DSDBM_MPT_FLEET_PREFIX;
        public readonly Types.IdbField DSDBM_MPT_FLEET_INDIVIDUAL_BASE_IDENT;
        public readonly Types.IdbField DSDBM_MPT_FLEET_HIGH_INDIVIDUAL;
        public readonly Types.IdbField DSDBM_MPT_INDIVIDUAL_NUMBER_DIGITS;
        public readonly Types.IdbField DSDBM_MPT_GROUP_BASE_IDENT;
        public readonly Types.IdbField DSDBM_MPT_FLEET_HIGH_GROUP_NUM;
        public readonly Types.IdbField DSDBM_MPT_GROUP_NUMBER_DIGITS;
        public readonly Types.IdbField DSDBM_MPT_ANN_NUMBERING_MODEL;
        public readonly Types.IdbField DSDBM_MPT_PRIME_DESPATCHER_IDENT;
        public readonly Types.IdbField DSDBM_MPT_PRIME_EMERGENCY_PREFIX;
        public readonly Types.IdbField DSDBM_MPT_PRIME_EMERGENCY_IDENT;
        public readonly Types.IdbField DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP;
        public readonly Types.IdbField DSDBM_MPT_CALL_TIMER_COUNTUP;
        public readonly Types.IdbField DSDBM_MPT_DYNAMIC_REGROUP;
        public readonly Types.IdbField DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT;
        public readonly Types.IdbField DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT;
        public readonly Types.IdbField DSDBM_MPT_DATA_CALL_TIME_LIMIT;
        public readonly Types.IdbField DSDBM_MPT_IGNORE_TSCLIM;
        public readonly Types.IdbField DSDBM_MPT_BASIC_REGROUP;
        /// <summary>
        /// Each network-ID column in these items is a separately named field, so this handle is
        /// distinct from DSDBM_MPT_DTMF_DIALLING_NETWORK_ID and DSDBM_MPT_SDM_STRINGS_NETWORK_ID.
        /// </summary>
        public readonly Types.IdbField DSDBM_MPT_FLEET_ID_NETWORK_ID;
        /// <summary>
        /// Columns whose names carry DMR, trunked, PPP or no MPT tag also belong to this item.
        /// Which columns belong is decided by the GetField calls, not by the MPT in the class name.
        /// </summary>
        public readonly Types.IdbField DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION;
        public readonly Types.IdbField DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP;
        public readonly Types.IdbField DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT;
        public readonly Types.IdbField DSDBM_MPT_MANDOWN_DIAL_STRING;
        public readonly Types.IdbField DSDBM_DMR_EMERGENCY_CALL_OVERRIDE;
        public readonly Types.IdbField DSDBM_FORCE_TRUNKED_EMERGENCY_CALLS_TO_CLEAR_COMMS;
        public readonly Types.IdbField DSDBM_MPT_EMERGENCY_DIAL_STRING;
        public readonly Types.IdbField DSDBM_MPT_DURESS_DIAL_STRING;
        public readonly Types.IdbField DSDBM_TRUNKED_ANN_FOUR_DIGIT_DIALLING;
        public readonly Types.IdbField DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS;
        public readonly Types.IdbField DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP;
        public readonly Types.IdbField DSDBM_EMERGENCY_WORKGROUP_REF;
        public readonly Types.IdbField DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE;
        public readonly Types.IdbField DSDBM_PPP_ALARM_DIAL_STRING;
        /// <summary>
        /// The names ending in NUM or NUMBER sit beside similarly named IDENT and HIGH columns. For
        /// example, DSDBM_MPT_FLEET_HIGH_GROUP_NUM and DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER are
        /// different columns, so use the exact name when choosing a handle.
        /// </summary>
        public readonly Types.IdbField DSDBM_MPT_FLEET_NUMBER_PREFIX;
        public readonly Types.IdbField DSDBM_MPT_FLEET_INDIVIDUAL_NUM;
        public readonly Types.IdbField DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM;
        public readonly Types.IdbField DSDBM_MPT_FLEET_GROUP_NUMBER;
        public readonly Types.IdbField DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER;
        public readonly Types.IdbField DSDBM_MPT_PRIME_DESPATCHER_NUMBER;
        public readonly Types.IdbField DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM;
        public readonly Types.IdbField DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT;
        /// <summary>
        /// DSDBM_EMERGENCY_WORKGROUP_NAME and DSDBM_EMERGENCY_WORKGROUP_REF are separate handles.
        /// Nothing in this class keeps their values consistent with each other.
        /// </summary>
        public readonly Types.IdbField DSDBM_EMERGENCY_WORKGROUP_NAME;

        /// <summary>
        /// C# runs the base constructor first, so the partition has already reached the base before
        /// the first GetField call. Each string must equal the schema's column name exactly, and
        /// the strings repeat the member names, so a renamed member must keep its old string.
        /// </summary>
        public DSDBM_MPT_FLEET_IDENTITY(Types.IdbPartition partition)
            : base(115, partition)
        {
            DSDBM_MPT_DIALLING_SCHEME = GetField("DSDBM_MPT_DIALLING_SCHEME");
            DSDBM_MPT_FLEET_PREFIX = GetField("DSDBM_MPT_FLEET_PREFIX");
            DSDBM_MPT_FLEET_INDIVIDUAL_BASE_IDENT = GetField("DSDBM_MPT_FLEET_INDIVIDUAL_BASE_IDENT");
            DSDBM_MPT_FLEET_HIGH_INDIVIDUAL = GetField("DSDBM_MPT_FLEET_HIGH_INDIVIDUAL");
            DSDBM_MPT_INDIVIDUAL_NUMBER_DIGITS = GetField("DSDBM_MPT_INDIVIDUAL_NUMBER_DIGITS");
            DSDBM_MPT_GROUP_BASE_IDENT = GetField("DSDBM_MPT_GROUP_BASE_IDENT");
            DSDBM_MPT_FLEET_HIGH_GROUP_NUM = GetField("DSDBM_MPT_FLEET_HIGH_GROUP_NUM");
            DSDBM_MPT_GROUP_NUMBER_DIGITS = GetField("DSDBM_MPT_GROUP_NUMBER_DIGITS");
            DSDBM_MPT_ANN_NUMBERING_MODEL = GetField("DSDBM_MPT_ANN_NUMBERING_MODEL");
            DSDBM_MPT_PRIME_DESPATCHER_IDENT = GetField("DSDBM_MPT_PRIME_DESPATCHER_IDENT");
            DSDBM_MPT_PRIME_EMERGENCY_PREFIX = GetField("DSDBM_MPT_PRIME_EMERGENCY_PREFIX");
            DSDBM_MPT_PRIME_EMERGENCY_IDENT = GetField("DSDBM_MPT_PRIME_EMERGENCY_IDENT");
            DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP = GetField("DSDBM_MPT_FULL_OFF_AIR_CALL_SETUP");
            DSDBM_MPT_CALL_TIMER_COUNTUP = GetField("DSDBM_MPT_CALL_TIMER_COUNTUP");
            DSDBM_MPT_DYNAMIC_REGROUP = GetField("DSDBM_MPT_DYNAMIC_REGROUP");
            DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT = GetField("DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT");
            DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT = GetField("DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT");
            DSDBM_MPT_DATA_CALL_TIME_LIMIT = GetField("DSDBM_MPT_DATA_CALL_TIME_LIMIT");
            DSDBM_MPT_IGNORE_TSCLIM = GetField("DSDBM_MPT_IGNORE_TSCLIM");
            DSDBM_MPT_BASIC_REGROUP = GetField("DSDBM_MPT_BASIC_REGROUP");
            DSDBM_MPT_FLEET_ID_NETWORK_ID = GetField("DSDBM_MPT_FLEET_ID_NETWORK_ID");
            DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION = GetField("DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION");
            DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP = GetField("DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP");
            DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT = GetField("DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT");
            DSDBM_MPT_MANDOWN_DIAL_STRING = GetField("DSDBM_MPT_MANDOWN_DIAL_STRING");
            DSDBM_DMR_EMERGENCY_CALL_OVERRIDE = GetField("DSDBM_DMR_EMERGENCY_CALL_OVERRIDE");
            // This call is split across two lines for length only. The string is still the full
            // column name and matches the member.
            DSDBM_FORCE_TRUNKED_EMERGENCY_CALLS_TO_CLEAR_COMMS =
                GetField("DSDBM_FORCE_TRUNKED_EMERGENCY_CALLS_TO_CLEAR_COMMS");
            DSDBM_MPT_EMERGENCY_DIAL_STRING = GetField("DSDBM_MPT_EMERGENCY_DIAL_STRING");
            DSDBM_MPT_DURESS_DIAL_STRING = GetField("DSDBM_MPT_DURESS_DIAL_STRING");
            DSDBM_TRUNKED_ANN_FOUR_DIGIT_DIALLING = GetField("DSDBM_TRUNKED_ANN_FOUR_DIGIT_DIALLING");
            DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS = GetField("DSDBM_DMR_GROUP_AFFILIATION_RETRY_ATTEMPTS");
            DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP = GetField("DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP");
            DSDBM_EMERGENCY_WORKGROUP_REF = GetField("DSDBM_EMERGENCY_WORKGROUP_REF");
            DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE = GetField("DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE");
            DSDBM_PPP_ALARM_DIAL_STRING = GetField("DSDBM_PPP_ALARM_DIAL_STRING");
            DSDBM_MPT_FLEET_NUMBER_PREFIX = GetField("DSDBM_MPT_FLEET_NUMBER_PREFIX");
            DSDBM_MPT_FLEET_INDIVIDUAL_NUM = GetField("DSDBM_MPT_FLEET_INDIVIDUAL_NUM");
            DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM = GetField("DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM");
            DSDBM_MPT_FLEET_GROUP_NUMBER = GetField("DSDBM_MPT_FLEET_GROUP_NUMBER");
            DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER = GetField("DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER");
            DSDBM_MPT_PRIME_DESPATCHER_NUMBER = GetField("DSDBM_MPT_PRIME_DESPATCHER_NUMBER");
            DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM = GetField("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM");
            DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT = GetField("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT");
            // This is the final lookup. Each of the forty-four fields has exactly one GetField
            // call in this constructor, so after this line every declared handle is assigned.
            DSDBM_EMERGENCY_WORKGROUP_NAME = GetField("DSDBM_EMERGENCY_WORKGROUP_NAME");
        }
    }
}
