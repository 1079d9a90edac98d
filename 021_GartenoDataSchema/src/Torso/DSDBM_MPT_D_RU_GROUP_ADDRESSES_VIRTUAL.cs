/*
 * Maps a twelve-field table to typed row access. The table constructor looks up every field from
 * the partition by its exact name and keeps the handles in readonly fields. Each row forwards its
 * getters and setters to those handles with its own RecordNumber, so a row is only a view of one
 * record. Most values are integers, three are strings, and one is converted to and from the
 * dsdbm_groupSelect_t enum. The field names use three different stems, DSDBM_MPT_, DSDBM_ANN_GRP_
 * and DSDBM_DMR_, so each name string must be kept exactly as written rather than built from a
 * shared prefix.
 */
namespace Garteno.DataSchema.Torso
{
/// <summary>
/// DSDBM_MPT_D_RU_GROUP_ADDRESSES_VIRTUAL
/// </summary>
public class DSDBM_MPT_D_RU_GROUP_ADDRESSES_VIRTUAL : DataSchemaItem<DSDBM_MPT_D_RU_GROUP_ADDRESSES_VIRTUALRow>
{
	#pragma warning disable 1591 // Missing XML comment for publicy visible type or member



	/// <summary>
	/// Twelve handles, one per stored field, each set once in the constructor and never reassigned.
	/// </summary>
	public readonly Types.IdbField					DSDBM_MPT_GROUP_PREFIX;
	public readonly Types.IdbField					DSDBM_MPT_GROUP_PREFIX_UI;
	public readonly Types.IdbField					DSDBM_MPT_GROUP_NUMBER;
	public readonly Types.IdbField					DSDBM_MPT_GROUP_IDENT_UI;
	/// <summary>
	/// The four handles starting here share the DSDBM_ANN_GRP_ stem. On the row, the lead and
	/// identifier are integers while the prefix and fleet are strings.
	/// </summary>
	public readonly Types.IdbField					DSDBM_ANN_GRP_LEAD;
	public readonly Types.IdbField					DSDBM_ANN_GRP_PREFIX;
	public readonly Types.IdbField					DSDBM_ANN_GRP_FLEET;
	public readonly Types.IdbField					DSDBM_ANN_GRP_UIID;
	public readonly Types.IdbField					DSDBM_MPT_GROUP_SELECT;
	public readonly Types.IdbField					DSDBM_MPT_GROUP_SCAN_GROUP;
	public readonly Types.IdbField					DSDBM_DMR_GROUP_SCAN_GROUP_NAME;
	public readonly Types.IdbField					DSDBM_MPT_GROUPS_NETWORK_ID;

	#pragma warning restore 1591 // Missing XML comment for publicy visible type or member
	/// <summary>
	/// Initializes an instance of this class
	/// </summary>
	public DSDBM_MPT_D_RU_GROUP_ADDRESSES_VIRTUAL(Types.IdbPartition partition) : base(1221, partition)
	{


		// The base call has already received 1221 and the partition. The constructor then resolves
		// the twelve names one after another, and the order does not matter to the lookups.
		DSDBM_MPT_GROUP_PREFIX = GetField("DSDBM_MPT_GROUP_PREFIX");
		DSDBM_MPT_GROUP_PREFIX_UI = GetField("DSDBM_MPT_GROUP_PREFIX_UI");
		DSDBM_MPT_GROUP_NUMBER = GetField("DSDBM_MPT_GROUP_NUMBER");
		DSDBM_MPT_GROUP_IDENT_UI = GetField("DSDBM_MPT_GROUP_IDENT_UI");
		DSDBM_ANN_GRP_LEAD = GetField("DSDBM_ANN_GRP_LEAD");
		DSDBM_ANN_GRP_PREFIX = GetField("DSDBM_ANN_GRP_PREFIX");
		DSDBM_ANN_GRP_FLEET = GetField("DSDBM_ANN_GRP_FLEET");
		DSDBM_ANN_GRP_UIID = GetField("DSDBM_ANN_GRP_UIID");
		DSDBM_MPT_GROUP_SELECT = GetField("DSDBM_MPT_GROUP_SELECT");
		DSDBM_MPT_GROUP_SCAN_GROUP = GetField("DSDBM_MPT_GROUP_SCAN_GROUP");
		DSDBM_DMR_GROUP_SCAN_GROUP_NAME = GetField("DSDBM_DMR_GROUP_SCAN_GROUP_NAME");
		DSDBM_MPT_GROUPS_NETWORK_ID = GetField("DSDBM_MPT_GROUPS_NETWORK_ID");



	}
}

/// <summary>
/// Row for table DSDBM_MPT_D_RU_GROUP_ADDRESSES_VIRTUAL
/// </summary>
public class DSDBM_MPT_D_RU_GROUP_ADDRESSES_VIRTUALRow : Row<DSDBM_MPT_D_RU_GROUP_ADDRESSES_VIRTUAL>
{
	#pragma warning disable 1591 // Missing XML comment for publicy visible type or member
	/// <summary>
	/// DSDBM_MPT_GROUP_PREFIX
	/// </summary>
	 public int DSDBM_MPT_GROUP_PREFIX
	{
		get { return Parent.DSDBM_MPT_GROUP_PREFIX.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_GROUP_PREFIX.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_GROUP_PREFIX_UI
	/// </summary>
	 public int DSDBM_MPT_GROUP_PREFIX_UI
	{
		// Here the _UI prefix field is stored as an integer, read and written through the long
		// accessors.
		get { return Parent.DSDBM_MPT_GROUP_PREFIX_UI.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_GROUP_PREFIX_UI.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_GROUP_NUMBER
	/// </summary>
	 public int DSDBM_MPT_GROUP_NUMBER
	{
		get { return Parent.DSDBM_MPT_GROUP_NUMBER.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_GROUP_NUMBER.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_GROUP_IDENT_UI
	/// </summary>
	 public int DSDBM_MPT_GROUP_IDENT_UI
	{
		// The identifier field is also an integer, not text.
		get { return Parent.DSDBM_MPT_GROUP_IDENT_UI.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_GROUP_IDENT_UI.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_ANN_GRP_LEAD
	/// </summary>
	 public int DSDBM_ANN_GRP_LEAD
	{
		get { return Parent.DSDBM_ANN_GRP_LEAD.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_ANN_GRP_LEAD.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_ANN_GRP_PREFIX
	/// </summary>
	 public string DSDBM_ANN_GRP_PREFIX
	{
		// A text field that goes through the string accessors, unlike the lead above it.
		get { return Parent.DSDBM_ANN_GRP_PREFIX.get_ValueStringUnsafe(RecordNumber);}
		set { Parent.DSDBM_ANN_GRP_PREFIX.set_ValueStringUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_ANN_GRP_FLEET
	/// </summary>
	 public string DSDBM_ANN_GRP_FLEET
	{
		get { return Parent.DSDBM_ANN_GRP_FLEET.get_ValueStringUnsafe(RecordNumber);}
		set { Parent.DSDBM_ANN_GRP_FLEET.set_ValueStringUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_ANN_GRP_UIID
	/// </summary>
	 public int DSDBM_ANN_GRP_UIID
	{
		get { return Parent.DSDBM_ANN_GRP_UIID.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_ANN_GRP_UIID.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_GROUP_SELECT
	/// </summary>
	 public dsdbm_groupSelect_t DSDBM_MPT_GROUP_SELECT
	{
		// The stored number is cast to dsdbm_groupSelect_t with no check, so a number with no
		// named member comes back as that raw value. A set stores the member's underlying int.
		get { return (dsdbm_groupSelect_t)Parent.DSDBM_MPT_GROUP_SELECT.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_GROUP_SELECT.set_ValueLongUnsafe(RecordNumber, (int)value);}
	}

	/// <summary>
	/// DSDBM_MPT_GROUP_SCAN_GROUP
	/// </summary>
	 public int DSDBM_MPT_GROUP_SCAN_GROUP
	{
		// An integer scan-group value kept per record beside its text name below; the two are
		// independent stored fields.
		get { return Parent.DSDBM_MPT_GROUP_SCAN_GROUP.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_GROUP_SCAN_GROUP.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_DMR_GROUP_SCAN_GROUP_NAME
	/// </summary>
	 public string DSDBM_DMR_GROUP_SCAN_GROUP_NAME
	{
		// Read and written as text through the string accessors.
		get { return Parent.DSDBM_DMR_GROUP_SCAN_GROUP_NAME.get_ValueStringUnsafe(RecordNumber);}
		set { Parent.DSDBM_DMR_GROUP_SCAN_GROUP_NAME.set_ValueStringUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_GROUPS_NETWORK_ID
	/// </summary>
	 public int DSDBM_MPT_GROUPS_NETWORK_ID
	{
		// An integer per record, with no conversion.
		get { return Parent.DSDBM_MPT_GROUPS_NETWORK_ID.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_GROUPS_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value);}
	}

	#pragma warning restore 1591 // Missing XML comment for publicy visible type or member
}
}
