/*
 * Provides typed access to a four-field table whose values are all integers. The table constructor
 * resolves each field by name from the partition. Each row passes its RecordNumber to those shared
 * handles on its Parent for every read and write, so no row keeps a copy of any value.
 */
namespace Garteno.DataSchema.Torso
{
/// <summary>
/// DSDBM_MPT_PREFERRED_NDD_VIRTUAL
/// </summary>
public class DSDBM_MPT_PREFERRED_NDD_VIRTUAL : DataSchemaItem<DSDBM_MPT_PREFERRED_NDD_VIRTUALRow>
{
	#pragma warning disable 1591 // Missing XML comment for publicy visible type or member



	/// <summary>
	/// The last handle uses the shorter PREF_NDD stem, unlike the three PREFERRED_NDD handles above
	/// it, and its name string must match that as written.
	/// </summary>
	public readonly Types.IdbField					DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH;
	public readonly Types.IdbField					DSDBM_MPT_PREFERRED_NDD_FIELD_PRIORITY;
	public readonly Types.IdbField					DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE;
	public readonly Types.IdbField					DSDBM_MPT_PREF_NDD_NETWORK_ID;

	#pragma warning restore 1591 // Missing XML comment for publicy visible type or member
	/// <summary>
	/// Initializes an instance of this class
	/// </summary>
	public DSDBM_MPT_PREFERRED_NDD_VIRTUAL(Types.IdbPartition partition) : base(1223, partition)
	{


		// Runs after the base constructor has received 1223 and the partition.
		DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH = GetField("DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH");
		DSDBM_MPT_PREFERRED_NDD_FIELD_PRIORITY = GetField("DSDBM_MPT_PREFERRED_NDD_FIELD_PRIORITY");
		DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE = GetField("DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE");
		DSDBM_MPT_PREF_NDD_NETWORK_ID = GetField("DSDBM_MPT_PREF_NDD_NETWORK_ID");



	}
}

/// <summary>
/// Row for table DSDBM_MPT_PREFERRED_NDD_VIRTUAL
/// </summary>
public class DSDBM_MPT_PREFERRED_NDD_VIRTUALRow : Row<DSDBM_MPT_PREFERRED_NDD_VIRTUAL>
{
	#pragma warning disable 1591 // Missing XML comment for publicy visible type or member
	/// <summary>
	/// DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH
	/// </summary>
	 public int DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH
	{
		// Returned and stored as int, with no bounds check in this layer.
		get { return Parent.DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_PREFERRED_NDD_FIELD_PRIORITY
	/// </summary>
	 public int DSDBM_MPT_PREFERRED_NDD_FIELD_PRIORITY
	{
		get { return Parent.DSDBM_MPT_PREFERRED_NDD_FIELD_PRIORITY.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_PREFERRED_NDD_FIELD_PRIORITY.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE
	/// </summary>
	 public int DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE
	{
		// A set writes straight through to this record in the store.
		get { return Parent.DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_PREF_NDD_NETWORK_ID
	/// </summary>
	 public int DSDBM_MPT_PREF_NDD_NETWORK_ID
	{
		get { return Parent.DSDBM_MPT_PREF_NDD_NETWORK_ID.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_PREF_NDD_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value);}
	}

	#pragma warning restore 1591 // Missing XML comment for publicy visible type or member
}
}
