/*
 * Binds a fixed set of named schema fields to handles for one schema item in a partition. The
 * constructor passes the number 230 and the partition to the DataSchemaItem base, then resolves
 * each of the 55 declared IdbField members by calling GetField with a string identical to that
 * member's name. Callers use the handles after construction to address individual values of
 * DSDBM_APCO_TRUNKED_SETUPRow records, and nothing here reads or writes data itself. Because the
 * fields are readonly, the set of handles is fixed once the constructor returns.
 */
namespace Garteno.DataSchema.Torso {
	
	
	/// <summary>
	/// The generic argument ties this item to the row type DSDBM_APCO_TRUNKED_SETUPRow, so the base
	/// class works with rows of that type. This class only adds named handles to those rows'
	/// fields.
	/// </summary>
	public class DSDBM_APCO_TRUNKED_SETUP : DataSchemaItem<DSDBM_APCO_TRUNKED_SETUPRow> {
		
		/// <summary>
		/// Each public field below is a handle, not a value, and is filled once in the constructor
		/// by a lookup on its own name. A new field must be declared here and also given a matching
		/// GetField assignment in the constructor, or it keeps its default value.
		/// </summary>
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_HOME_SYS_ID;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_HOME_WACN_ID;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_SITE_LIST_ID;
		
		/// <summary>
		/// SITE_LIST_ID and SITE_LIST_ID_POINTER are distinct schema names that are looked up
		/// separately. Neither handle is derived from the other.
		/// </summary>
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_SITE_LIST_ID_POINTER;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_POWER_LEVEL;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_MODULATION_TYPE;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_GO_INTO_FALLBACK;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_RESP_PENDING_TIME;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_PTT_WARNING_TIME;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_SITE_ALIAS;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_HUNT_DETECT_LEVEL;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_HUNT_MIN_RSSI_THRESHOLD;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_HUNT_EXTENDED;
		
		/// <summary>
		/// A few names here, such as DSDBM_ANTI_CLONING_ENABLED and DSDBM_DATA_TAMPER_CHECK, lack
		/// the APCO_TRUNKED part of the prefix. The lookup uses the full string, so the prefix
		/// means nothing to this code beyond the exact name match.
		/// </summary>
		public readonly Types.IdbField DSDBM_ANTI_CLONING_ENABLED;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER;
		
		public readonly Types.IdbField DSDBM_DATA_TAMPER_CHECK;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_KEY_REFERENCE;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_KEY_REFERENCE;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_HUNT_PERIOD;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_HUNT_THRESHOLD;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_FIRST_CC_LABEL_POINTER;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_ALTERNATE_NAC;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD;
		
		/// <summary>
		/// The four dial sequence and dial string fields also drop the APCO_TRUNKED prefix. They
		/// are resolved the same way as the rest.
		/// </summary>
		public readonly Types.IdbField DSDBM_USER_EMERGENCY_DIAL_SEQUENCE;
		
		public readonly Types.IdbField DSDBM_EMERGENCY_DIAL_STRING;
		
		public readonly Types.IdbField DSDBM_DURESS_DIAL_STRING;
		
		public readonly Types.IdbField DSDBM_LONEWORKER_DIAL_STRING;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_FIRST_CONTROL_CHANNEL;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_LAST_CONTROL_CHANNEL;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_FDMA_INDIVIDUAL_CALL_CONTINUATION;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL;
		
		/// <summary>
		/// Each _HEX field is a separate schema entry from its plain counterpart, such as
		/// DSDBM_APCO_TRUNKED_HOME_SYS_ID. This class does no conversion between the two, and each
		/// gets its own handle.
		/// </summary>
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX;
		
		public readonly Types.IdbField DSDBM_APCO_TRUNKED_PROFILE_ID;

		/// <summary>
		/// These two names start with DSDBM_APCO_VIRTUAL_TG rather than DSDBM_APCO_TRUNKED, so a
		/// search by the trunked prefix for this item's fields would miss them.
		/// </summary>
		public readonly Types.IdbField DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE;

		public readonly Types.IdbField DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL;

		public readonly Types.IdbField DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX;

		public readonly Types.IdbField DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX;
		
		/// <summary>
		/// Takes the partition the item belongs to and hands it straight to the base constructor.
		/// C# runs the base constructor before this body, so no field lookup happens before that
		/// base call.
		/// </summary>
		public DSDBM_APCO_TRUNKED_SETUP(Types.IdbPartition partition) : 
				base(230, partition) {
			// The assignments follow the declaration order above, one per field, and each string
			// literal must match the schema name exactly. A mismatched literal is not caught at
			// compile time, because the lookup key is a plain string rather than the member
			// itself.
			this.DSDBM_APCO_TRUNKED_HOME_SYS_ID = this.GetField("DSDBM_APCO_TRUNKED_HOME_SYS_ID");
			this.DSDBM_APCO_TRUNKED_HOME_WACN_ID = this.GetField("DSDBM_APCO_TRUNKED_HOME_WACN_ID");
			this.DSDBM_APCO_TRUNKED_SITE_LIST_ID = this.GetField("DSDBM_APCO_TRUNKED_SITE_LIST_ID");
			this.DSDBM_APCO_TRUNKED_SITE_LIST_ID_POINTER = this.GetField("DSDBM_APCO_TRUNKED_SITE_LIST_ID_POINTER");
			this.DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID = this.GetField("DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID");
			this.DSDBM_APCO_TRUNKED_POWER_LEVEL = this.GetField("DSDBM_APCO_TRUNKED_POWER_LEVEL");
			this.DSDBM_APCO_TRUNKED_MODULATION_TYPE = this.GetField("DSDBM_APCO_TRUNKED_MODULATION_TYPE");
			this.DSDBM_APCO_TRUNKED_GO_INTO_FALLBACK = this.GetField("DSDBM_APCO_TRUNKED_GO_INTO_FALLBACK");
			this.DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH = this.GetField("DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH");
			this.DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME = this.GetField("DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME");
			this.DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT = this.GetField("DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT");
			this.DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME = this.GetField("DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME");
			this.DSDBM_APCO_TRUNKED_RESP_PENDING_TIME = this.GetField("DSDBM_APCO_TRUNKED_RESP_PENDING_TIME");
			this.DSDBM_APCO_TRUNKED_PTT_WARNING_TIME = this.GetField("DSDBM_APCO_TRUNKED_PTT_WARNING_TIME");
			this.DSDBM_APCO_TRUNKED_SITE_ALIAS = this.GetField("DSDBM_APCO_TRUNKED_SITE_ALIAS");
			this.DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE = this.GetField("DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE");
			this.DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL = this.GetField("DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL");
			this.DSDBM_APCO_TRUNKED_HUNT_DETECT_LEVEL = this.GetField("DSDBM_APCO_TRUNKED_HUNT_DETECT_LEVEL");
			this.DSDBM_APCO_TRUNKED_HUNT_MIN_RSSI_THRESHOLD = this.GetField("DSDBM_APCO_TRUNKED_HUNT_MIN_RSSI_THRESHOLD");
			this.DSDBM_APCO_TRUNKED_HUNT_EXTENDED = this.GetField("DSDBM_APCO_TRUNKED_HUNT_EXTENDED");
			this.DSDBM_ANTI_CLONING_ENABLED = this.GetField("DSDBM_ANTI_CLONING_ENABLED");
			this.DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER = this.GetField("DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER");
			this.DSDBM_DATA_TAMPER_CHECK = this.GetField("DSDBM_DATA_TAMPER_CHECK");
			this.DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE = this.GetField("DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE");
			this.DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_KEY_REFERENCE = this.GetField("DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_KEY_REFERENCE");
			this.DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE = this.GetField("DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE");
			this.DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_KEY_REFERENCE = this.GetField("DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_KEY_REFERENCE");
			this.DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING = this.GetField("DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING");
			this.DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE = this.GetField("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE");
			this.DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH = this.GetField("DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH");
			this.DSDBM_APCO_TRUNKED_HUNT_PERIOD = this.GetField("DSDBM_APCO_TRUNKED_HUNT_PERIOD");
			this.DSDBM_APCO_TRUNKED_HUNT_THRESHOLD = this.GetField("DSDBM_APCO_TRUNKED_HUNT_THRESHOLD");
			this.DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME = this.GetField("DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME");
			this.DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD = this.GetField("DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD");
			this.DSDBM_APCO_TRUNKED_FIRST_CC_LABEL_POINTER = this.GetField("DSDBM_APCO_TRUNKED_FIRST_CC_LABEL_POINTER");
			this.DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC = this.GetField("DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC");
			this.DSDBM_APCO_TRUNKED_ALTERNATE_NAC = this.GetField("DSDBM_APCO_TRUNKED_ALTERNATE_NAC");
			this.DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD = this.GetField("DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD");
			this.DSDBM_USER_EMERGENCY_DIAL_SEQUENCE = this.GetField("DSDBM_USER_EMERGENCY_DIAL_SEQUENCE");
			this.DSDBM_EMERGENCY_DIAL_STRING = this.GetField("DSDBM_EMERGENCY_DIAL_STRING");
			this.DSDBM_DURESS_DIAL_STRING = this.GetField("DSDBM_DURESS_DIAL_STRING");
			this.DSDBM_LONEWORKER_DIAL_STRING = this.GetField("DSDBM_LONEWORKER_DIAL_STRING");
			this.DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID = this.GetField("DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID");
			this.DSDBM_APCO_TRUNKED_FIRST_CONTROL_CHANNEL = this.GetField("DSDBM_APCO_TRUNKED_FIRST_CONTROL_CHANNEL");
			this.DSDBM_APCO_TRUNKED_LAST_CONTROL_CHANNEL = this.GetField("DSDBM_APCO_TRUNKED_LAST_CONTROL_CHANNEL");
			this.DSDBM_APCO_TRUNKED_FDMA_INDIVIDUAL_CALL_CONTINUATION = this.GetField("DSDBM_APCO_TRUNKED_FDMA_INDIVIDUAL_CALL_CONTINUATION");
			this.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL = this.GetField("DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL");
			this.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL = this.GetField("DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL");
			// The _HEX names are looked up like any other string. GetField receives no hint that
			// they relate to fields resolved earlier in this constructor.
			this.DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX = this.GetField("DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX");
			this.DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX = this.GetField("DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX");
			this.DSDBM_APCO_TRUNKED_PROFILE_ID = this.GetField("DSDBM_APCO_TRUNKED_PROFILE_ID");
			this.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE = this.GetField("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE");
			this.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL = this.GetField("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL");
			this.DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX = this.GetField("DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX");
			// This is the last of the 55 lookups. Since the fields are readonly, any later code
			// sees exactly the handles set here and cannot replace them.
			this.DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX = this.GetField("DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX");
		}
	}
}
