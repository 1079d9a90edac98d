/*
 * Resolves the six named columns of one schema table once, at construction, so its row class can
 * read and write values through these field handles.
 */
using Types;

namespace Garteno.DataSchema.Torso {
public class DSDBM_BCD_EVENT_TABLE : DataSchemaItem<DSDBM_BCD_EVENT_TABLERow> {

	public readonly IdbField  DSDBM_BCD_INDEX_TYPE;
	public readonly IdbField  DSDBM_BCD_RECORD_NUMBER;
	public readonly IdbField  DSDBM_BCD_INDEX;
	public readonly IdbField  DSDBM_BCD_ZONE;
	public readonly IdbField  DSDBM_BCD_CHANNEL;
	public readonly IdbField  DSDBM_BCD_STATUS;

	/// <summary>
	/// Fields are found by these literal strings, so renaming a member here leaves its lookup
	/// unchanged.
	/// </summary>
	public DSDBM_BCD_EVENT_TABLE(IdbPartition partition) : base (70, partition) {
		DSDBM_BCD_INDEX_TYPE = GetField ("DSDBM_BCD_INDEX_TYPE");
		DSDBM_BCD_RECORD_NUMBER = GetField ("DSDBM_BCD_RECORD_NUMBER");
		DSDBM_BCD_INDEX = GetField ("DSDBM_BCD_INDEX");
		DSDBM_BCD_ZONE = GetField ("DSDBM_BCD_ZONE");
		DSDBM_BCD_CHANNEL = GetField ("DSDBM_BCD_CHANNEL");
		DSDBM_BCD_STATUS = GetField ("DSDBM_BCD_STATUS");
  }
}
}
