/*
 * Provides typed access to a five-field lookup table. Constructing the table resolves each field
 * handle by name from the partition once. Each row object then reads and writes one record by
 * passing its RecordNumber to those handles on its Parent. All fields are integers except the
 * prefix string, which uses the string accessors.
 */
namespace Garteno.DataSchema.Torso
{
/// <summary>
/// DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP_VIRTUAL
/// </summary>
public class DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP_VIRTUAL : DataSchemaItem<DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP_VIRTUALRow>
{
	#pragma warning disable 1591 // Missing XML comment for publicy visible type or member



	/// <summary>
	/// Assigned in the constructor only; after that, every row of this table shares these handles.
	/// </summary>
	public readonly Types.IdbField					DSDBM_MPT_ANN_MOST_SIGNIFICANT_DIGIT;
	public readonly Types.IdbField					DSDBM_MPT_ANN_INTER_PREFIX_LEAD_DIGIT;
	public readonly Types.IdbField					DSDBM_MPT_ANN_INTER_PREFIX_PREFIX_STRING;
	public readonly Types.IdbField					DSDBM_MPT_ANN_INTER_PREFIX_FLEET;
	public readonly Types.IdbField					DSDBM_MPT_ANN_INTER_PREFIX_FLEET_NETWORK_ID;

	#pragma warning restore 1591 // Missing XML comment for publicy visible type or member
	/// <summary>
	/// Initializes an instance of this class
	/// </summary>
	public DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP_VIRTUAL(Types.IdbPartition partition) : base(1219, partition)
	{


		// This field's name has a different stem from the other four, so the name string here is
		// the only link to the stored field and must be kept exactly as written.
		DSDBM_MPT_ANN_MOST_SIGNIFICANT_DIGIT = GetField("DSDBM_MPT_ANN_MOST_SIGNIFICANT_DIGIT");
		DSDBM_MPT_ANN_INTER_PREFIX_LEAD_DIGIT = GetField("DSDBM_MPT_ANN_INTER_PREFIX_LEAD_DIGIT");
		DSDBM_MPT_ANN_INTER_PREFIX_PREFIX_STRING = GetField("DSDBM_MPT_ANN_INTER_PREFIX_PREFIX_STRING");
		DSDBM_MPT_ANN_INTER_PREFIX_FLEET = GetField("DSDBM_MPT_ANN_INTER_PREFIX_FLEET");
		DSDBM_MPT_ANN_INTER_PREFIX_FLEET_NETWORK_ID = GetField("DSDBM_MPT_ANN_INTER_PREFIX_FLEET_NETWORK_ID");



	}
}

/// <summary>
/// Row for table DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP_VIRTUAL
/// </summary>
public class DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP_VIRTUALRow : Row<DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP_VIRTUAL>
{
	#pragma warning disable 1591 // Missing XML comment for publicy visible type or member
	/// <summary>
	/// DSDBM_MPT_ANN_MOST_SIGNIFICANT_DIGIT
	/// </summary>
	 public int DSDBM_MPT_ANN_MOST_SIGNIFICANT_DIGIT
	{
		// Returns the int the accessor gives, with no cast or range check in this layer.
		get { return Parent.DSDBM_MPT_ANN_MOST_SIGNIFICANT_DIGIT.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_ANN_MOST_SIGNIFICANT_DIGIT.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_ANN_INTER_PREFIX_LEAD_DIGIT
	/// </summary>
	 public int DSDBM_MPT_ANN_INTER_PREFIX_LEAD_DIGIT
	{
		get { return Parent.DSDBM_MPT_ANN_INTER_PREFIX_LEAD_DIGIT.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_ANN_INTER_PREFIX_LEAD_DIGIT.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_ANN_INTER_PREFIX_PREFIX_STRING
	/// </summary>
	 public string DSDBM_MPT_ANN_INTER_PREFIX_PREFIX_STRING
	{
		// The only text field in this table, read and written through the string accessors.
		get { return Parent.DSDBM_MPT_ANN_INTER_PREFIX_PREFIX_STRING.get_ValueStringUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_ANN_INTER_PREFIX_PREFIX_STRING.set_ValueStringUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_ANN_INTER_PREFIX_FLEET
	/// </summary>
	 public int DSDBM_MPT_ANN_INTER_PREFIX_FLEET
	{
		// An integer per record; a set writes straight to the store for this RecordNumber.
		get { return Parent.DSDBM_MPT_ANN_INTER_PREFIX_FLEET.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_ANN_INTER_PREFIX_FLEET.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_ANN_INTER_PREFIX_FLEET_NETWORK_ID
	/// </summary>
	 public int DSDBM_MPT_ANN_INTER_PREFIX_FLEET_NETWORK_ID
	{
		// Read and written like the other integers.
		get { return Parent.DSDBM_MPT_ANN_INTER_PREFIX_FLEET_NETWORK_ID.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_ANN_INTER_PREFIX_FLEET_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value);}
	}

	#pragma warning restore 1591 // Missing XML comment for publicy visible type or member
}
}
