/*
 * Wraps a seven-field table for typed, per-record access. Building the table resolves each field
 * from the partition by its name string. Row objects then forward every property get and set to
 * those field handles in their Parent, indexed by RecordNumber, so reads always reflect the store.
 * Four integer fields sit beside two text fields whose names end in _UI, so a prefix and a fleet
 * each exist once as a number and once as a string.
 */
namespace Garteno.DataSchema.Torso
{
/// <summary>
/// DSDBM_MPT_ANN_INTERFLEET_VIRTUAL
/// </summary>
public class DSDBM_MPT_ANN_INTERFLEET_VIRTUAL : DataSchemaItem<DSDBM_MPT_ANN_INTERFLEET_VIRTUALRow>
{
	#pragma warning disable 1591 // Missing XML comment for publicy visible type or member



	/// <summary>
	/// The handles are public and readonly, so other code can use them directly with any record
	/// number and skip the row objects.
	/// </summary>
	public readonly Types.IdbField					DSDBM_MPT_ANN_LEAD;
	public readonly Types.IdbField					DSDBM_MPT_ANN_PREFIX;
	public readonly Types.IdbField					DSDBM_MPT_ANN_PREFIX_UI;
	public readonly Types.IdbField					DSDBM_MPT_ANN_FLEET_UI;
	public readonly Types.IdbField					DSDBM_MPT_ANN_FLEET;
	public readonly Types.IdbField					DSDBM_MPT_ANN_UNIT_ID;
	public readonly Types.IdbField					DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID;

	#pragma warning restore 1591 // Missing XML comment for publicy visible type or member
	/// <summary>
	/// Initializes an instance of this class
	/// </summary>
	public DSDBM_MPT_ANN_INTERFLEET_VIRTUAL(Types.IdbPartition partition) : base(1217, partition)
	{


		// Runs after the partition has been handed to the base constructor together with 1217.
		DSDBM_MPT_ANN_LEAD = GetField("DSDBM_MPT_ANN_LEAD");
		DSDBM_MPT_ANN_PREFIX = GetField("DSDBM_MPT_ANN_PREFIX");
		DSDBM_MPT_ANN_PREFIX_UI = GetField("DSDBM_MPT_ANN_PREFIX_UI");
		DSDBM_MPT_ANN_FLEET_UI = GetField("DSDBM_MPT_ANN_FLEET_UI");
		DSDBM_MPT_ANN_FLEET = GetField("DSDBM_MPT_ANN_FLEET");
		DSDBM_MPT_ANN_UNIT_ID = GetField("DSDBM_MPT_ANN_UNIT_ID");
		DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID = GetField("DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID");



	}
}

/// <summary>
/// Row for table DSDBM_MPT_ANN_INTERFLEET_VIRTUAL
/// </summary>
public class DSDBM_MPT_ANN_INTERFLEET_VIRTUALRow : Row<DSDBM_MPT_ANN_INTERFLEET_VIRTUAL>
{
	#pragma warning disable 1591 // Missing XML comment for publicy visible type or member
	/// <summary>
	/// DSDBM_MPT_ANN_LEAD
	/// </summary>
	 public int DSDBM_MPT_ANN_LEAD
	{
		get { return Parent.DSDBM_MPT_ANN_LEAD.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_ANN_LEAD.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_ANN_PREFIX
	/// </summary>
	 public int DSDBM_MPT_ANN_PREFIX
	{
		// The integer prefix and the text prefix below are separate stored fields. Setting one
		// leaves the other untouched, so callers must keep them in step themselves.
		get { return Parent.DSDBM_MPT_ANN_PREFIX.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_ANN_PREFIX.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_ANN_PREFIX_UI
	/// </summary>
	 public string DSDBM_MPT_ANN_PREFIX_UI
	{
		// Goes through the string accessors, unlike the integer prefix above.
		get { return Parent.DSDBM_MPT_ANN_PREFIX_UI.get_ValueStringUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_ANN_PREFIX_UI.set_ValueStringUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_ANN_FLEET_UI
	/// </summary>
	 public string DSDBM_MPT_ANN_FLEET_UI
	{
		get { return Parent.DSDBM_MPT_ANN_FLEET_UI.get_ValueStringUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_ANN_FLEET_UI.set_ValueStringUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_ANN_FLEET
	/// </summary>
	 public int DSDBM_MPT_ANN_FLEET
	{
		// This is the integer counterpart of the text fleet field; the two are stored
		// independently.
		get { return Parent.DSDBM_MPT_ANN_FLEET.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_ANN_FLEET.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_ANN_UNIT_ID
	/// </summary>
	 public int DSDBM_MPT_ANN_UNIT_ID
	{
		get { return Parent.DSDBM_MPT_ANN_UNIT_ID.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_ANN_UNIT_ID.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID
	/// </summary>
	 public int DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID
	{
		// A plain integer per record, read and written with no conversion.
		get { return Parent.DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value);}
	}

	#pragma warning restore 1591 // Missing XML comment for publicy visible type or member
}
}
