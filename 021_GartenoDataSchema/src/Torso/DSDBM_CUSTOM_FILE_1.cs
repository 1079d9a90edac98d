/////////////////////////
// Garteno DataSchemaItem //
/////////////////////////

namespace Garteno.DataSchema.Torso
{
	// Table name: DSDBM_CUSTOM_FILE_1
	public class DSDBM_CUSTOM_FILE_1 : DataSchemaItem<DSDBM_CUSTOM_FILE_1Row>
	{
		// Declare DataSchemaItem fields
		public readonly Types.IdbField DSDBM_CUSTOM_FILE_1_LINE;

		// Constructor
		public DSDBM_CUSTOM_FILE_1(Types.IdbPartition partition)
			: base(95, partition)
		{
			// Fetch DataSchemaItem fields
			DSDBM_CUSTOM_FILE_1_LINE = GetField("DSDBM_CUSTOM_FILE_1_LINE");
		}
	}
}
