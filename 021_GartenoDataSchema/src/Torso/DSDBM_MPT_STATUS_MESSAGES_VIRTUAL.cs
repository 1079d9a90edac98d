/*
 * Exposes a four-field table through typed rows. The table resolves its fields by name from the
 * partition when constructed, and each row reads or writes its own record through those handles
 * using RecordNumber. Three fields are integers and one, the message, is text.
 */
namespace Garteno.DataSchema.Torso
{
/// <summary>
/// DSDBM_MPT_STATUS_MESSAGES_VIRTUAL
/// </summary>
public class DSDBM_MPT_STATUS_MESSAGES_VIRTUAL : DataSchemaItem<DSDBM_MPT_STATUS_MESSAGES_VIRTUALRow>
{
	#pragma warning disable 1591 // Missing XML comment for publicy visible type or member



	/// <summary>
	/// Readonly handles, fixed once the constructor finishes and shared by all rows of this table.
	/// </summary>
	public readonly Types.IdbField					DSDBM_MPT_STATUS_IDTRACKER;
	public readonly Types.IdbField					DSDBM_MPT_STATUS_VALUE;
	public readonly Types.IdbField					DSDBM_MPT_STATUS_MSG;
	public readonly Types.IdbField					DSDBM_MPT_STATUS_MSGS_NETWORK_ID;

	#pragma warning restore 1591 // Missing XML comment for publicy visible type or member
	/// <summary>
	/// Initializes an instance of this class
	/// </summary>
	public DSDBM_MPT_STATUS_MESSAGES_VIRTUAL(Types.IdbPartition partition) : base(1226, partition)
	{


		// Each string must equal the stored field name. The constructor passed 1226 and the
		// partition to the base before these lookups.
		DSDBM_MPT_STATUS_IDTRACKER = GetField("DSDBM_MPT_STATUS_IDTRACKER");
		DSDBM_MPT_STATUS_VALUE = GetField("DSDBM_MPT_STATUS_VALUE");
		DSDBM_MPT_STATUS_MSG = GetField("DSDBM_MPT_STATUS_MSG");
		DSDBM_MPT_STATUS_MSGS_NETWORK_ID = GetField("DSDBM_MPT_STATUS_MSGS_NETWORK_ID");



	}
}

/// <summary>
/// Row for table DSDBM_MPT_STATUS_MESSAGES_VIRTUAL
/// </summary>
public class DSDBM_MPT_STATUS_MESSAGES_VIRTUALRow : Row<DSDBM_MPT_STATUS_MESSAGES_VIRTUAL>
{
	#pragma warning disable 1591 // Missing XML comment for publicy visible type or member
	/// <summary>
	/// DSDBM_MPT_STATUS_IDTRACKER
	/// </summary>
	 public int DSDBM_MPT_STATUS_IDTRACKER
	{
		get { return Parent.DSDBM_MPT_STATUS_IDTRACKER.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_STATUS_IDTRACKER.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_STATUS_VALUE
	/// </summary>
	 public int DSDBM_MPT_STATUS_VALUE
	{
		// An integer per record, read and written without conversion.
		get { return Parent.DSDBM_MPT_STATUS_VALUE.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_STATUS_VALUE.set_ValueLongUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_STATUS_MSG
	/// </summary>
	 public string DSDBM_MPT_STATUS_MSG
	{
		// The only text field here, read and written through the string accessors.
		get { return Parent.DSDBM_MPT_STATUS_MSG.get_ValueStringUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_STATUS_MSG.set_ValueStringUnsafe(RecordNumber, value);}
	}

	/// <summary>
	/// DSDBM_MPT_STATUS_MSGS_NETWORK_ID
	/// </summary>
	 public int DSDBM_MPT_STATUS_MSGS_NETWORK_ID
	{
		// A plain integer, like the others.
		get { return Parent.DSDBM_MPT_STATUS_MSGS_NETWORK_ID.get_ValueLongUnsafe(RecordNumber);}
		set { Parent.DSDBM_MPT_STATUS_MSGS_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value);}
	}

	#pragma warning restore 1591 // Missing XML comment for publicy visible type or member
}
}
