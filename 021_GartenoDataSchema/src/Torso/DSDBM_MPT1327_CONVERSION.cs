/*
 * Maps one stored table to typed C# access: the table class resolves eight named fields from the
 * given partition once, when it is built, and keeps them in read-only fields. Each row object
 * reads and writes a single record by handing its RecordNumber to the matching field of its Parent
 * table, so rows hold no values of their own and every get or set goes straight to the store. Five
 * properties are numbers, two are strings and one is converted to and from the dsdbm_fleetType_t
 * enum.
 */
namespace Garteno.DataSchema.Torso
{
/// <summary>
/// DSDBM_MPT1327_CONVERSION
/// </summary>
public class DSDBM_MPT1327_CONVERSION : DataSchemaItem<DSDBM_MPT1327_CONVERSIONRow>
{
	#pragma warning disable 1591 // Missing XML comment for publicy visible type or member



	/// <summary>
	/// Assigned only in the constructor, so each field handle is fixed for the table's lifetime and
	/// shared by every row of it.
	/// </summary>
	public readonly Types.IdbField					DSDBM_MPT1327_CONVERSION_ENTRY_TYPE;
	public readonly Types.IdbField					DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL;
	public readonly Types.IdbField					DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL;
	public readonly Types.IdbField					DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL;
	public readonly Types.IdbField					DSDBM_MPT1327_CONVERSION_ANN_LEAD;
	public readonly Types.IdbField					DSDBM_MPT1327_CONVERSION_ANN_PREFIX;
	public readonly Types.IdbField					DSDBM_MPT1327_CONVERSION_ANN_FLEET;
	public readonly Types.IdbField					DSDBM_MPT1327_CONVERSION_ANN_UIID;

	#pragma warning restore 1591 // Missing XML comment for publicy visible type or member
	/// <summary>
	/// Initializes an instance of this class
	/// </summary>
	public DSDBM_MPT1327_CONVERSION(Types.IdbPartition partition) : base(1327, partition)
	{


		// Each name string must match the stored field name exactly, and the property names repeat
		// these strings, so renaming one side alone breaks the lookup. The base constructor has
		// already received 1327 and the partition before these calls run.
		DSDBM_MPT1327_CONVERSION_ENTRY_TYPE = GetField("DSDBM_MPT1327_CONVERSION_ENTRY_TYPE");
		DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL = GetField("DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL");
		DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL = GetField("DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL");
		DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL = GetField("DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL");
		DSDBM_MPT1327_CONVERSION_ANN_LEAD = GetField("DSDBM_MPT1327_CONVERSION_ANN_LEAD");
		DSDBM_MPT1327_CONVERSION_ANN_PREFIX = GetField("DSDBM_MPT1327_CONVERSION_ANN_PREFIX");
		DSDBM_MPT1327_CONVERSION_ANN_FLEET = GetField("DSDBM_MPT1327_CONVERSION_ANN_FLEET");
		DSDBM_MPT1327_CONVERSION_ANN_UIID = GetField("DSDBM_MPT1327_CONVERSION_ANN_UIID");



	}
}

/// <summary>
/// Row for table DSDBM_MPT1327_CONVERSION
/// </summary>
public class DSDBM_MPT1327_CONVERSIONRow : Row<DSDBM_MPT1327_CONVERSION>
{
	#pragma warning disable 1591 // Missing XML comment for publicy visible type or member
	/// <summary>
	/// DSDBM_MPT1327_CONVERSION_ENTRY_TYPE
	/// </summary>
	 public dsdbm_fleetType_t DSDBM_MPT1327_CONVERSION_ENTRY_TYPE
	{
		// The stored number is cast to the enum without a range check, so a value with no named
		// member still comes back as that raw number. For example, a stored 7 with no member 7
		// returns (dsdbm_fleetType_t)7.
		get { return (dsdbm_fleetType_t)Parent.DSDBM_MPT1327_CONVERSION_ENTRY_TYPE.get_ValueLongUnsafe(RecordNumber);}
		// The setter casts the enum back to int, so the store holds the member's underlying
		// number, not its name.
		set { Parent.DSDBM_MPT1327_CONVERSION_ENTRY_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value);}
	}

	/// <summary>
	/// DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL
	/// </summary>
	 public int DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL
	{
		// The getter returns the value as int with no cast, and the setter writes it back
		// unchanged. Each value belongs to one record, selected by RecordNumber.
		get { return Parent.DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL
	/// </summary>
	 public int DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL
	{
		get { return Parent.DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL
	/// </summary>
	 public int DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL
	{
		get { return Parent.DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT1327_CONVERSION_ANN_LEAD
	/// </summary>
	 public int DSDBM_MPT1327_CONVERSION_ANN_LEAD
	{
		get { return Parent.DSDBM_MPT1327_CONVERSION_ANN_LEAD.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT1327_CONVERSION_ANN_LEAD.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT1327_CONVERSION_ANN_PREFIX
	/// </summary>
	 public string DSDBM_MPT1327_CONVERSION_ANN_PREFIX
	{
		// Unlike the lead and the identifier, the prefix is held as text and goes through the
		// string accessors.
		get { return Parent.DSDBM_MPT1327_CONVERSION_ANN_PREFIX.get_ValueStringUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT1327_CONVERSION_ANN_PREFIX.set_ValueStringUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT1327_CONVERSION_ANN_FLEET
	/// </summary>
	 public string DSDBM_MPT1327_CONVERSION_ANN_FLEET
	{
		// This is also text, read and written for this record only.
		get { return Parent.DSDBM_MPT1327_CONVERSION_ANN_FLEET.get_ValueStringUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT1327_CONVERSION_ANN_FLEET.set_ValueStringUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT1327_CONVERSION_ANN_UIID
	/// </summary>
	 public int DSDBM_MPT1327_CONVERSION_ANN_UIID
	{
		// Stored as a number through the long accessors, like the lead.
		get { return Parent.DSDBM_MPT1327_CONVERSION_ANN_UIID.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT1327_CONVERSION_ANN_UIID.set_ValueLongUnsafe(RecordNumber, value);}
	}

	#pragma warning restore 1591 // Missing XML comment for publicy visible type or member
}
}
