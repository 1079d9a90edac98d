namespace Garteno.DataSchema.Torso
{
	using Types;

	#region DSDBM_APCO_MESSAGELIST_SET
	//*******************************************************************
	public class DSDBM_APCO_MESSAGELIST_SET : DataSchemaItem<DSDBM_APCO_MESSAGELIST_SETRow>
	{
		///<summary>The member number identifying a message list set.</summary>
		public readonly IdbField DSDBM_APCO_MESSAGELIST_SET_ID;

		public readonly IdbField DSDBM_APCO_MESSAGELIST_SET_LABEL_POINTER;

		///<summary>
		///User defined label for a message list.
		///</summary>
		public readonly IdbField DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL;

		/// <summary>
		/// Binds this type to the record set numbered 205 in the given partition. Each type in this
		/// file passes a different number to the base constructor, so reusing one would bind two
		/// types to the same records.
		/// </summary>
		public DSDBM_APCO_MESSAGELIST_SET(IdbPartition partition) : base(205, partition)
		{
			// Each string must match the stored field name exactly, because the field is looked up
			// by name. Renaming a member here does not rename the stored field.
			DSDBM_APCO_MESSAGELIST_SET_ID = GetField("DSDBM_APCO_MESSAGELIST_SET_ID");
			DSDBM_APCO_MESSAGELIST_SET_LABEL_POINTER = GetField("DSDBM_APCO_MESSAGELIST_SET_LABEL_POINTER");
			DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL = GetField("DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL");

		}//DataSchemaItem.Constructor
	}//DataSchemaItem=DSDBM_APCO_MESSAGELIST_SET

	//*******************************************************************
	public class DSDBM_APCO_MESSAGELIST_SETRow : Row<DSDBM_APCO_MESSAGELIST_SET>
	{
		///<summary>The member number identifying a message list set.</summary>
		public int DSDBM_APCO_MESSAGELIST_SET_ID
		{
			get
			{
				// The stored value is read as a long and narrowed to int with an unchecked cast. A
				// stored value above int.MaxValue comes back with its high bits dropped. For
				// example, 4294967297 reads as 1.
				return (int)Parent.DSDBM_APCO_MESSAGELIST_SET_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				// The int widens to long without loss, so every int written here can be read back
				// unchanged.
				Parent.DSDBM_APCO_MESSAGELIST_SET_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		/// <summary>
		/// This holds a plain number. The property itself does not check it against any label
		/// record.
		/// </summary>
		public int DSDBM_APCO_MESSAGELIST_SET_LABEL_POINTER
		{
			get
			{
				return (int)Parent.DSDBM_APCO_MESSAGELIST_SET_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_MESSAGELIST_SET_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		///<summary>User defined label for a message list.</summary>
		public string DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL
		{
			get
			{
				// The label is read and written per record by the same record number as the
				// numeric fields, so one Row always sees one record across all its fields.
				return Parent.DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	}//Row=DSDBM_APCO_MESSAGELIST_SET
	#endregion

	#region DSDBM_APCO_MESSAGEID
	//*******************************************************************
	public class DSDBM_APCO_MESSAGEID : DataSchemaItem<DSDBM_APCO_MESSAGEIDRow>
	{
		///<summary>The member number identifying an APCO message ID.</summary>
		public readonly IdbField DSDBM_APCO_MESSAGE_ID;

		///<summary>The member number identifying a message list set.</summary>
		public readonly IdbField DSDBM_APCO_MESSAGEID_MEMBER_SET_ID;

		public readonly IdbField DSDBM_APCO_MESSAGEID_LABEL_POINTER;

		///<summary>
		///User defined label for an APCO message ID.
		///</summary>
		public readonly IdbField DSDBM_APCO_MESSAGEID_VFIELD_LABEL;

		/// <summary>
		/// Binds this type to the record set numbered 206. Its member set ID field refers to the
		/// same kind of number that the message list set type keeps as its ID.
		/// </summary>
		public DSDBM_APCO_MESSAGEID(IdbPartition partition) : base(206, partition)
		{
			DSDBM_APCO_MESSAGE_ID = GetField("DSDBM_APCO_MESSAGE_ID");
			DSDBM_APCO_MESSAGEID_MEMBER_SET_ID = GetField("DSDBM_APCO_MESSAGEID_MEMBER_SET_ID");
			DSDBM_APCO_MESSAGEID_LABEL_POINTER = GetField("DSDBM_APCO_MESSAGEID_LABEL_POINTER");
			DSDBM_APCO_MESSAGEID_VFIELD_LABEL = GetField("DSDBM_APCO_MESSAGEID_VFIELD_LABEL");

		}//DataSchemaItem.Constructor
	}//DataSchemaItem=DSDBM_APCO_MESSAGEID

	//*******************************************************************
	public class DSDBM_APCO_MESSAGEIDRow : Row<DSDBM_APCO_MESSAGEID>
	{
		///<summary>The member number identifying an APCO message ID.</summary>
		public int DSDBM_APCO_MESSAGE_ID
		{
			get
			{
				// Narrowed from long to int the same way as the other numeric fields, so values
				// outside the int range do not survive a read.
				return (int)Parent.DSDBM_APCO_MESSAGE_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_MESSAGE_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		///<summary>The member number identifying a message list set.</summary>
		public int DSDBM_APCO_MESSAGEID_MEMBER_SET_ID
		{
			get
			{
				// This holds the ID of the message list set this message belongs to. Nothing here
				// checks that such a set exists, so the link is kept only by whoever writes it.
				return (int)Parent.DSDBM_APCO_MESSAGEID_MEMBER_SET_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_MESSAGEID_MEMBER_SET_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		public int DSDBM_APCO_MESSAGEID_LABEL_POINTER
		{
			get
			{
				return (int)Parent.DSDBM_APCO_MESSAGEID_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_MESSAGEID_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		///<summary>User defined label for an APCO message ID.</summary>
		public string DSDBM_APCO_MESSAGEID_VFIELD_LABEL
		{
			get
			{
				return Parent.DSDBM_APCO_MESSAGEID_VFIELD_LABEL.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_MESSAGEID_VFIELD_LABEL.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	}//Row=DSDBM_APCO_MESSAGEID
	#endregion

	#region DSDBM_APCO_INHIBIT_LIST
	//*******************************************************************
	public class DSDBM_APCO_INHIBIT_LIST : DataSchemaItem<DSDBM_APCO_INHIBIT_LISTRow>
	{
		///<summary>The member number identifying a network inhibit profile.</summary>
		public readonly IdbField DSDBM_APCO_INHIBIT_PROFILE_ID;

		///<summary>
		///The member number identifying a network inhibit profile source.
		///</summary>
		public readonly IdbField DSDBM_NETWORK_APCO_INHIBIT_SRC_ID;

		/// <summary>
		/// Binds this type to the record set numbered 209. The record has only the two numeric
		/// member fields below and no label.
		/// </summary>
		public DSDBM_APCO_INHIBIT_LIST(IdbPartition partition) : base(209, partition)
		{
			DSDBM_APCO_INHIBIT_PROFILE_ID = GetField("DSDBM_APCO_INHIBIT_PROFILE_ID");
			DSDBM_NETWORK_APCO_INHIBIT_SRC_ID = GetField("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID");

		}//DataSchemaItem.Constructor
	}//DataSchemaItem=DSDBM_APCO_INHIBIT_LIST

	//*******************************************************************
	public class DSDBM_APCO_INHIBIT_LISTRow : Row<DSDBM_APCO_INHIBIT_LIST>
	{
		///<summary>The member number identifying a network inhibit profile.</summary>
		public int DSDBM_APCO_INHIBIT_PROFILE_ID
		{
			get
			{
				return (int)Parent.DSDBM_APCO_INHIBIT_PROFILE_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_INHIBIT_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		///<summary>
		///The member number identifying a network inhibit profile source.
		///</summary>
		public int DSDBM_NETWORK_APCO_INHIBIT_SRC_ID
		{
			get
			{
				return (int)Parent.DSDBM_NETWORK_APCO_INHIBIT_SRC_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_NETWORK_APCO_INHIBIT_SRC_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}
	}//Row=DSDBM_APCO_INHIBIT_LIST
	#endregion

	#region DSDBM_APCO_GLOBAL
	//*******************************************************************
	public class DSDBM_APCO_GLOBAL : DataSchemaItem<DSDBM_APCO_GLOBALRow>
	{
		///<summary>Manufacturer ID0:0</summary>
		public readonly IdbField DSDBM_APCO_GLOBAL_MFID;

		///<summary>TID/GID0:0</summary>
		public readonly IdbField DSDBM_APCO_GLOBAL_GROUP_TO_UNITID_CONVERSION;

		///<summary>Decoding of Non-Standard messages.0:0</summary>
		public readonly IdbField DSDBM_APCO_GLOBAL_DECODE_MOTOTOLA_SPECIALS;

		///<summary>Trunking band Scanning.0:0</summary>
		public readonly IdbField DSDBM_APCO_GLOBAL_TRUNKING_BAND_SCAN;

		///<summary>Failsoft probe.0:0</summary>
		public readonly IdbField DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT;

		/// <summary>
		/// Binds this type to the record set numbered 210. The summaries on its fields end in
		/// "0:0", which the Row summaries leave out.
		/// </summary>
		public DSDBM_APCO_GLOBAL(IdbPartition partition) : base(210, partition)
		{
			DSDBM_APCO_GLOBAL_MFID = GetField("DSDBM_APCO_GLOBAL_MFID");
			DSDBM_APCO_GLOBAL_GROUP_TO_UNITID_CONVERSION = GetField("DSDBM_APCO_GLOBAL_GROUP_TO_UNITID_CONVERSION");
			// The stored field name is spelled this way. The lookup string must keep that spelling
			// even though it differs from the usual word.
			DSDBM_APCO_GLOBAL_DECODE_MOTOTOLA_SPECIALS = GetField("DSDBM_APCO_GLOBAL_DECODE_MOTOTOLA_SPECIALS");
			DSDBM_APCO_GLOBAL_TRUNKING_BAND_SCAN = GetField("DSDBM_APCO_GLOBAL_TRUNKING_BAND_SCAN");
			DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT = GetField("DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT");

		}//DataSchemaItem.Constructor
	}//DataSchemaItem=DSDBM_APCO_GLOBAL

	//*******************************************************************
	public class DSDBM_APCO_GLOBALRow : Row<DSDBM_APCO_GLOBAL>
	{
		///<summary>Manufacturer ID</summary>
		public int DSDBM_APCO_GLOBAL_MFID
		{
			get
			{
				return (int)Parent.DSDBM_APCO_GLOBAL_MFID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_GLOBAL_MFID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		///<summary>TID/GID</summary>
		public int DSDBM_APCO_GLOBAL_GROUP_TO_UNITID_CONVERSION
		{
			get
			{
				return (int)Parent.DSDBM_APCO_GLOBAL_GROUP_TO_UNITID_CONVERSION.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_GLOBAL_GROUP_TO_UNITID_CONVERSION.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		///<summary>Decoding of Non-Standard messages.</summary>
		public dsdbm_enable_t DSDBM_APCO_GLOBAL_DECODE_MOTOTOLA_SPECIALS
		{
			get
			{
				// The stored number is cast straight to dsdbm_enable_t with no range check. A
				// number that matches no named member still comes back as that enum type, holding
				// the raw number.
				return (dsdbm_enable_t)Parent.DSDBM_APCO_GLOBAL_DECODE_MOTOTOLA_SPECIALS.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				// The enum is written as its underlying int. Changing the numeric values of
				// dsdbm_enable_t members would change what gets stored for every option of this
				// type.
				Parent.DSDBM_APCO_GLOBAL_DECODE_MOTOTOLA_SPECIALS.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		///<summary>Trunking band Scanning.</summary>
		public dsdbm_enable_t DSDBM_APCO_GLOBAL_TRUNKING_BAND_SCAN
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_APCO_GLOBAL_TRUNKING_BAND_SCAN.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_GLOBAL_TRUNKING_BAND_SCAN.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		///<summary>Failsoft probe.</summary>
		public dsdbm_enable_t DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}
	}//Row=DSDBM_APCO_GLOBAL
	#endregion

	#region DSDBM_APCO_SITELIST_SET
	//*******************************************************************
	public class DSDBM_APCO_SITELIST_SET : DataSchemaItem<DSDBM_APCO_SITELIST_SETRow>
	{
		///<summary>The member number identifying a radio site list set.</summary>
		public readonly IdbField DSDBM_APCO_SITELIST_SET_ID;

		public readonly IdbField DSDBM_APCO_SITE_SET_LABEL_POINTER;

		///<summary>
		///User defined label for a radio site list set.
		///</summary>
		public readonly IdbField DSDBM_APCO_SITE_LIST_VFIELD_LABEL;

		/// <summary>
		/// Binds this type to the record set numbered 213. Its ID is the number that the site
		/// type's list ID field refers to.
		/// </summary>
		public DSDBM_APCO_SITELIST_SET(IdbPartition partition) : base(213, partition)
		{
			DSDBM_APCO_SITELIST_SET_ID = GetField("DSDBM_APCO_SITELIST_SET_ID");
			DSDBM_APCO_SITE_SET_LABEL_POINTER = GetField("DSDBM_APCO_SITE_SET_LABEL_POINTER");
			DSDBM_APCO_SITE_LIST_VFIELD_LABEL = GetField("DSDBM_APCO_SITE_LIST_VFIELD_LABEL");

		}//DataSchemaItem.Constructor
	}//DataSchemaItem=DSDBM_APCO_SITELIST_SET

	//*******************************************************************
	public class DSDBM_APCO_SITELIST_SETRow : Row<DSDBM_APCO_SITELIST_SET>
	{
		///<summary>The member number identifying a radio site list set.</summary>
		public int DSDBM_APCO_SITELIST_SET_ID
		{
			get
			{
				return (int)Parent.DSDBM_APCO_SITELIST_SET_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_SITELIST_SET_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		public int DSDBM_APCO_SITE_SET_LABEL_POINTER
		{
			get
			{
				return (int)Parent.DSDBM_APCO_SITE_SET_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_SITE_SET_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		///<summary>
		///User defined label for a radio site list set.
		///</summary>
		public string DSDBM_APCO_SITE_LIST_VFIELD_LABEL
		{
			get
			{
				return Parent.DSDBM_APCO_SITE_LIST_VFIELD_LABEL.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_SITE_LIST_VFIELD_LABEL.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	}//Row=DSDBM_APCO_SITELIST_SET
	#endregion

	#region DSDBM_APCO_SITEID
	//*******************************************************************
	public class DSDBM_APCO_SITEID : DataSchemaItem<DSDBM_APCO_SITEIDRow>
	{
		///<summary>The member number identifying a radio site.</summary>
		public readonly IdbField DSDBM_APCO_SITE_ID;

		///<summary>
		///The member number identifying a radio site list set.
		///</summary>
		public readonly IdbField DSDBM_APCO_SITE_LIST_ID;

		public readonly IdbField DSDBM_APCO_SITEID_LABEL_POINTER;

		///<summary>
		///System identifier. The RFSS ID shared by all radio sites of a trunked radio system.
		///</summary>
		public readonly IdbField DSDBM_APCO_RFSS_ID;

		///<summary>Preferences</summary>
		public readonly IdbField DSDBM_APCO_SITE_PREFERENCES;

		///<summary>
		///User defined label for a radio site.
		///</summary>
		public readonly IdbField DSDBM_APCO_SITEID_VFIELD_LABEL;

		/// <summary>
		/// Binds this type to the record set numbered 214. Each site record holds its own site ID
		/// and the ID of the site list set it belongs to.
		/// </summary>
		public DSDBM_APCO_SITEID(IdbPartition partition) : base(214, partition)
		{
			DSDBM_APCO_SITE_ID = GetField("DSDBM_APCO_SITE_ID");
			DSDBM_APCO_SITE_LIST_ID = GetField("DSDBM_APCO_SITE_LIST_ID");
			DSDBM_APCO_SITEID_LABEL_POINTER = GetField("DSDBM_APCO_SITEID_LABEL_POINTER");
			DSDBM_APCO_RFSS_ID = GetField("DSDBM_APCO_RFSS_ID");
			DSDBM_APCO_SITE_PREFERENCES = GetField("DSDBM_APCO_SITE_PREFERENCES");
			DSDBM_APCO_SITEID_VFIELD_LABEL = GetField("DSDBM_APCO_SITEID_VFIELD_LABEL");

		}//DataSchemaItem.Constructor
	}//DataSchemaItem=DSDBM_APCO_SITEID

	//*******************************************************************
	public class DSDBM_APCO_SITEIDRow : Row<DSDBM_APCO_SITEID>
	{
		///<summary>The member number identifying a radio site.</summary>
		public int DSDBM_APCO_SITE_ID
		{
			get
			{
				return (int)Parent.DSDBM_APCO_SITE_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_SITE_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		///<summary>
		///The member number identifying a radio site list set.
		///</summary>
		public int DSDBM_APCO_SITE_LIST_ID
		{
			get
			{
				// Links this site to a site list set by number only. The link is not checked
				// against the set records.
				return (int)Parent.DSDBM_APCO_SITE_LIST_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_SITE_LIST_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		public int DSDBM_APCO_SITEID_LABEL_POINTER
		{
			get
			{
				return (int)Parent.DSDBM_APCO_SITEID_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_SITEID_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		///<summary>
		///System identifier. The RFSS ID shared by all radio sites of a trunked radio system.
		///</summary>
		public int DSDBM_APCO_RFSS_ID
		{
			get
			{
				// The summary calls this ID shared by all sites of one system, but each site
				// record stores its own copy. Keeping the copies equal is left to the caller.
				return (int)Parent.DSDBM_APCO_RFSS_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_RFSS_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		///<summary>Preferences</summary>
		public dsdbm_sitePreferences_t DSDBM_APCO_SITE_PREFERENCES
		{
			get
			{
				// The preference number is cast to dsdbm_sitePreferences_t with no check, so any
				// stored number, named or not, comes back as that type.
				return (dsdbm_sitePreferences_t)Parent.DSDBM_APCO_SITE_PREFERENCES.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_SITE_PREFERENCES.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		///<summary>User defined label for a radio site.</summary>
		public string DSDBM_APCO_SITEID_VFIELD_LABEL
		{
			get
			{
				return Parent.DSDBM_APCO_SITEID_VFIELD_LABEL.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_SITEID_VFIELD_LABEL.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	}//Row=DSDBM_APCO_SITEID
	#endregion

	#region DSDBM_APCO_ADVANCED
	//*******************************************************************
	public class DSDBM_APCO_ADVANCED : DataSchemaItem<DSDBM_APCO_ADVANCEDRow>
	{
		///<summary>Administrative service indicator.0:0</summary>
		public readonly IdbField DSDBM_APCO_ADVANCED_ADMIN_SERVICE;

		///<summary>LSM adjacent channel energy power control.0:0</summary>
		public readonly IdbField DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER;

		/// <summary>
		/// Binds this type to the record set numbered 221.
		/// </summary>
		public DSDBM_APCO_ADVANCED(IdbPartition partition) : base(221, partition)
		{
			DSDBM_APCO_ADVANCED_ADMIN_SERVICE = GetField("DSDBM_APCO_ADVANCED_ADMIN_SERVICE");
			DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER = GetField("DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER");

		}//DataSchemaItem.Constructor
	}//DataSchemaItem=DSDBM_APCO_ADVANCED

	//*******************************************************************
	public class DSDBM_APCO_ADVANCEDRow : Row<DSDBM_APCO_ADVANCED>
	{
		///<summary>Administrative service indicator.</summary>
		public dsdbm_enable_t DSDBM_APCO_ADVANCED_ADMIN_SERVICE
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_APCO_ADVANCED_ADMIN_SERVICE.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ADVANCED_ADMIN_SERVICE.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		///<summary>LSM adjacent channel energy power control.</summary>
		public dsdbm_enable_t DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}
	}//Row=DSDBM_APCO_ADVANCED
	#endregion

	#region DSDBM_APCO_ENCRYPT_KEY
	//*******************************************************************
	public class DSDBM_APCO_ENCRYPT_KEY : DataSchemaItem<DSDBM_APCO_ENCRYPT_KEYRow>
	{
		public readonly IdbField DSDBM_APCO_ENCRYPT_LABEL_POINTER;

		///<summary>Key reference identifier (KID).0:0</summary>
		public readonly IdbField DSDBM_APCO_ENCRYPT_KEY_REFERENCE;

		public readonly IdbField DSDBM_APCO_ENCRYPT_RESERVED3;

		///<summary>
		///
		///Sets the order that they appear in within the menu. *When assigned to a type foe a radio the LSB is ignored.
		///
		///</summary>
		public readonly IdbField DSDBM_APCO_ENCRYPT_SORT_ORDER;

		///<summary>
		///User defined label for a Key.
		///</summary>
		public readonly IdbField DSDBM_APCO_ENCRYPT_VFIELD_LABEL;

		/// <summary>
		/// Binds this type to the record set numbered 222. Its fields are looked up in the order
		/// they are declared above.
		/// </summary>
		public DSDBM_APCO_ENCRYPT_KEY(IdbPartition partition) : base(222, partition)
		{
			DSDBM_APCO_ENCRYPT_LABEL_POINTER = GetField("DSDBM_APCO_ENCRYPT_LABEL_POINTER");
			DSDBM_APCO_ENCRYPT_KEY_REFERENCE = GetField("DSDBM_APCO_ENCRYPT_KEY_REFERENCE");
			DSDBM_APCO_ENCRYPT_RESERVED3 = GetField("DSDBM_APCO_ENCRYPT_RESERVED3");
			DSDBM_APCO_ENCRYPT_SORT_ORDER = GetField("DSDBM_APCO_ENCRYPT_SORT_ORDER");
			DSDBM_APCO_ENCRYPT_VFIELD_LABEL = GetField("DSDBM_APCO_ENCRYPT_VFIELD_LABEL");

		}//DataSchemaItem.Constructor
	}//DataSchemaItem=DSDBM_APCO_ENCRYPT_KEY

	//*******************************************************************
	public class DSDBM_APCO_ENCRYPT_KEYRow : Row<DSDBM_APCO_ENCRYPT_KEY>
	{
		public int DSDBM_APCO_ENCRYPT_LABEL_POINTER
		{
			get
			{
				return (int)Parent.DSDBM_APCO_ENCRYPT_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ENCRYPT_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		///<summary>Key reference identifier (KID).</summary>
		public int DSDBM_APCO_ENCRYPT_KEY_REFERENCE
		{
			get
			{
				// The key reference is narrowed from long to int like the other numeric fields.
				return (int)Parent.DSDBM_APCO_ENCRYPT_KEY_REFERENCE.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ENCRYPT_KEY_REFERENCE.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		public int DSDBM_APCO_ENCRYPT_RESERVED3
		{
			get
			{
				// Read and written like any other numeric field. Nothing here gives its value a
				// meaning.
				return (int)Parent.DSDBM_APCO_ENCRYPT_RESERVED3.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ENCRYPT_RESERVED3.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		///<summary>
		///
		///Sets the order that they appear in within the menu. *When assigned to a type foe a radio the LSB is ignored.
		///</summary>
		public int DSDBM_APCO_ENCRYPT_SORT_ORDER
		{
			get
			{
				// The summary says the least significant bit is ignored when the key is assigned
				// to a radio type. This property stores all bits as given, so 5 and 4 would sort
				// the same in that use but are stored as different numbers.
				return (int)Parent.DSDBM_APCO_ENCRYPT_SORT_ORDER.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ENCRYPT_SORT_ORDER.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		///<summary>User defined label for a Key.</summary>
		public string DSDBM_APCO_ENCRYPT_VFIELD_LABEL
		{
			get
			{
				return Parent.DSDBM_APCO_ENCRYPT_VFIELD_LABEL.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ENCRYPT_VFIELD_LABEL.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	}//Row=DSDBM_APCO_ENCRYPT_KEY
	#endregion

	#region DSDBM_APCO_ENCRYPT_GLOBAL_DATA
	//*******************************************************************
	public class DSDBM_APCO_ENCRYPT_GLOBAL_DATA : DataSchemaItem<DSDBM_APCO_ENCRYPT_GLOBAL_DATARow>
	{
		///<summary>Enable removal of encryption during programming.0:0</summary>
		public readonly IdbField DSDBM_APCO_ENCRYPT_DELETE_ON_PROG;

		///<summary>Enable removal of encryption in emergency mode.0:0</summary>
		public readonly IdbField DSDBM_APCO_ENCRYPT_DELETE_ON_EMERGENCY;

		///<summary>Enable removal of encryption when radio is stunned.0:0</summary>
		public readonly IdbField DSDBM_APCO_ENCRYPT_DELETE_ON_STUN;

		///<summary>Display the label rather than the KID.0:0</summary>
		public readonly IdbField DSDBM_APCO_ENCRYPT_DISPLAY_NAME;

		///<summary>Enable erasure of keys upon removing battery.0:0</summary>
		public readonly IdbField DSDBM_APCO_ENCRYPT_ERASE_ON_BATTERY_DISCONNECT;

		public readonly IdbField DSDBM_APCO_ENCRYPT_LABEL_LIST_POINTER;

		public readonly IdbField DSDBM_APCO_ENCRYPT_DEMO_KEY_KID;

		///<summary>Demo encryption material in binary.0:0</summary>
		public readonly IdbField DSDBM_APCO_ENCRYPT_DEMO_KEY_MATERIAL;

		///<summary>RSI of the individually addressed radio.0:0</summary>
		public readonly IdbField DSDBM_APCO_OTAR_INDIVIDUAL_RSI;

		///<summary>
		///Defines the behavior of the radio when new keys and their keysets are sent to the radio.
		///</summary>
		public readonly IdbField DSDBM_APCO_OTAR_DELETE_KEY_ON_KEYSET_CHANGE;

		///<summary>Enable change of all voice keys.0:0</summary>
		public readonly IdbField DSDBM_APCO_ENCRYPT_CHANGE_ALL_VOICE;

		///<summary>Enable change of all data keys.0:0</summary>
		public readonly IdbField DSDBM_APCO_ENCRYPT_CHANGE_ALL_DATA;

		///<summary>KID of the demo key.0:0</summary>
		public readonly IdbField DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX;

		/// <summary>
		/// Binds this type to the record set numbered 223. It holds the global encryption options,
		/// the demo key values and the OTAR settings.
		/// </summary>
		public DSDBM_APCO_ENCRYPT_GLOBAL_DATA(IdbPartition partition) : base(223, partition)
		{
			DSDBM_APCO_ENCRYPT_DELETE_ON_PROG = GetField("DSDBM_APCO_ENCRYPT_DELETE_ON_PROG");
			DSDBM_APCO_ENCRYPT_DELETE_ON_EMERGENCY = GetField("DSDBM_APCO_ENCRYPT_DELETE_ON_EMERGENCY");
			DSDBM_APCO_ENCRYPT_DELETE_ON_STUN = GetField("DSDBM_APCO_ENCRYPT_DELETE_ON_STUN");
			DSDBM_APCO_ENCRYPT_DISPLAY_NAME = GetField("DSDBM_APCO_ENCRYPT_DISPLAY_NAME");
			DSDBM_APCO_ENCRYPT_ERASE_ON_BATTERY_DISCONNECT = GetField("DSDBM_APCO_ENCRYPT_ERASE_ON_BATTERY_DISCONNECT");
			DSDBM_APCO_ENCRYPT_LABEL_LIST_POINTER = GetField("DSDBM_APCO_ENCRYPT_LABEL_LIST_POINTER");
			// The demo key ID is held in this field and also in
			// DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX, both as int. Nothing here keeps the two fields
			// in step.
			DSDBM_APCO_ENCRYPT_DEMO_KEY_KID = GetField("DSDBM_APCO_ENCRYPT_DEMO_KEY_KID");
			DSDBM_APCO_ENCRYPT_DEMO_KEY_MATERIAL = GetField("DSDBM_APCO_ENCRYPT_DEMO_KEY_MATERIAL");
			DSDBM_APCO_OTAR_INDIVIDUAL_RSI = GetField("DSDBM_APCO_OTAR_INDIVIDUAL_RSI");
			DSDBM_APCO_OTAR_DELETE_KEY_ON_KEYSET_CHANGE = GetField("DSDBM_APCO_OTAR_DELETE_KEY_ON_KEYSET_CHANGE");
			DSDBM_APCO_ENCRYPT_CHANGE_ALL_VOICE = GetField("DSDBM_APCO_ENCRYPT_CHANGE_ALL_VOICE");
			DSDBM_APCO_ENCRYPT_CHANGE_ALL_DATA = GetField("DSDBM_APCO_ENCRYPT_CHANGE_ALL_DATA");
			DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX = GetField("DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX");

		}//DataSchemaItem.Constructor
	}//DataSchemaItem=DSDBM_APCO_ENCRYPT_GLOBAL_DATA

	//*******************************************************************
	public class DSDBM_APCO_ENCRYPT_GLOBAL_DATARow : Row<DSDBM_APCO_ENCRYPT_GLOBAL_DATA>
	{
		///<summary>Enable removal of encryption during programming.</summary>
		public dsdbm_enable_t DSDBM_APCO_ENCRYPT_DELETE_ON_PROG
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_APCO_ENCRYPT_DELETE_ON_PROG.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ENCRYPT_DELETE_ON_PROG.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		///<summary>Enable removal of encryption in emergency mode.</summary>
		public dsdbm_enable_t DSDBM_APCO_ENCRYPT_DELETE_ON_EMERGENCY
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_APCO_ENCRYPT_DELETE_ON_EMERGENCY.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ENCRYPT_DELETE_ON_EMERGENCY.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		///<summary>Enable removal of encryption when radio is stunned.</summary>
		public dsdbm_enable_t DSDBM_APCO_ENCRYPT_DELETE_ON_STUN
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_APCO_ENCRYPT_DELETE_ON_STUN.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ENCRYPT_DELETE_ON_STUN.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		///<summary>Display the label rather than the KID.</summary>
		public dsdbm_enable_t DSDBM_APCO_ENCRYPT_DISPLAY_NAME
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_APCO_ENCRYPT_DISPLAY_NAME.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ENCRYPT_DISPLAY_NAME.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		///<summary>Enable erasure of keys upon removing battery.</summary>
		public dsdbm_enable_t DSDBM_APCO_ENCRYPT_ERASE_ON_BATTERY_DISCONNECT
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_APCO_ENCRYPT_ERASE_ON_BATTERY_DISCONNECT.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ENCRYPT_ERASE_ON_BATTERY_DISCONNECT.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		public int DSDBM_APCO_ENCRYPT_LABEL_LIST_POINTER
		{
			get
			{
				return (int)Parent.DSDBM_APCO_ENCRYPT_LABEL_LIST_POINTER.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ENCRYPT_LABEL_LIST_POINTER.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		public int DSDBM_APCO_ENCRYPT_DEMO_KEY_KID
		{
			get
			{
				return (int)Parent.DSDBM_APCO_ENCRYPT_DEMO_KEY_KID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ENCRYPT_DEMO_KEY_KID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		///<summary>Demo encryption material, as the field stores it (text).</summary>
		public string DSDBM_APCO_ENCRYPT_DEMO_KEY_MATERIAL
		{
			get
			{
				// Key material is passed through as stored per record. Its length is not
				// checked here.
				return Parent.DSDBM_APCO_ENCRYPT_DEMO_KEY_MATERIAL.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ENCRYPT_DEMO_KEY_MATERIAL.set_ValueStringUnsafe(RecordNumber, value);
			}
		}

		///<summary>RSI of the individually addressed radio.</summary>
		public int DSDBM_APCO_OTAR_INDIVIDUAL_RSI
		{
			get
			{
				// The RSI is stored and read as a number, narrowed to int on read.
				return (int)Parent.DSDBM_APCO_OTAR_INDIVIDUAL_RSI.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_OTAR_INDIVIDUAL_RSI.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		///<summary>
		///Defines the behavior of the radio when new keys and their keysets are sent to the radio.
		///</summary>
		public dsdbm_enable_t DSDBM_APCO_OTAR_DELETE_KEY_ON_KEYSET_CHANGE
		{
			get
			{
				// The summary describes behavior on a keyset change, but the field is still typed
				// as the same enable option as the other flags.
				return (dsdbm_enable_t)Parent.DSDBM_APCO_OTAR_DELETE_KEY_ON_KEYSET_CHANGE.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_OTAR_DELETE_KEY_ON_KEYSET_CHANGE.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		///<summary>Enable change of all voice keys.</summary>
		public dsdbm_enable_t DSDBM_APCO_ENCRYPT_CHANGE_ALL_VOICE
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_APCO_ENCRYPT_CHANGE_ALL_VOICE.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ENCRYPT_CHANGE_ALL_VOICE.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		///<summary>Enable change of all data keys.</summary>
		public dsdbm_enable_t DSDBM_APCO_ENCRYPT_CHANGE_ALL_DATA
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_APCO_ENCRYPT_CHANGE_ALL_DATA.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ENCRYPT_CHANGE_ALL_DATA.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		///<summary>KID of the demo key.</summary>
		public int DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX
		{
			get
			{
				// Holds the demo key ID as a plain int. Any hex form exists only in the name: the
				// value is stored as a number, not as text.
				return (int)Parent.DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX.set_ValueLongUnsafe(RecordNumber, value);
			}
		}
	}//Row=DSDBM_APCO_ENCRYPT_GLOBAL_DATA
	#endregion	
}//namespace
