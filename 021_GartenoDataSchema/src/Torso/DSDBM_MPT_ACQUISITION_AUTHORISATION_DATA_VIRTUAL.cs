/*
 * Gives typed access to a three-field table: the table class looks up its fields by name from the
 * partition when constructed, and each row reads or writes its own record through those shared
 * handles using RecordNumber. The first property converts between int and the
 * dsdbm_acquisitionAuthorisationType_t enum, and the other two are plain integers.
 */
namespace Garteno.DataSchema.Torso
{
/// <summary>
/// DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA_VIRTUAL
/// </summary>
public class DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA_VIRTUAL : DataSchemaItem<DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA_VIRTUALRow>
{
	#pragma warning disable 1591 // Missing XML comment for publicy visible type or member



	public readonly Types.IdbField					DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE;
	public readonly Types.IdbField					DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE;
	public readonly Types.IdbField					DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID;

	#pragma warning restore 1591 // Missing XML comment for publicy visible type or member
	/// <summary>
	/// Initializes an instance of this class
	/// </summary>
	public DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA_VIRTUAL(Types.IdbPartition partition) : base(1222, partition)
	{


		// Each lookup depends only on its name string, so the order of these calls does not
		// matter, but each string must equal the stored field name.
		DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE = GetField("DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE");
		DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE = GetField("DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE");
		DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID = GetField("DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID");



	}
}

/// <summary>
/// Row for table DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA_VIRTUAL
/// </summary>
public class DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA_VIRTUALRow : Row<DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA_VIRTUAL>
{
	#pragma warning disable 1591 // Missing XML comment for publicy visible type or member
	/// <summary>
	/// DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE
	/// </summary>
	 public dsdbm_acquisitionAuthorisationType_t DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE
	{
		// The cast to the enum does not check that the number names a member, so unknown values
		// pass through as raw numbers.
		get { return (dsdbm_acquisitionAuthorisationType_t)Parent.DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value);}
	}

	/// <summary>
	/// DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE
	/// </summary>
	 public int DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE
	{
		// Read and written as int. A set takes effect in the store at once, because the row caches
		// nothing.
		get { return Parent.DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID
	/// </summary>
	 public int DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID
	{
		// Uses the same per-record integer access as the property above.
		get { return Parent.DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value);}
	}

	#pragma warning restore 1591 // Missing XML comment for publicy visible type or member
}
}
