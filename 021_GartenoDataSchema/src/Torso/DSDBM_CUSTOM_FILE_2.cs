/////////////////////////
// Garteno DataSchemaItem //
/////////////////////////

namespace Garteno.DataSchema.Torso
{
	// Table name: DSDBM_CUSTOM_FILE_2
	public class DSDBM_CUSTOM_FILE_2 : DataSchemaItem<DSDBM_CUSTOM_FILE_2Row>
	{
		// Declare DataSchemaItem fields
		public readonly Types.IdbField DSDBM_CUSTOM_FILE_2_LINE;

		// Constructor
		public DSDBM_CUSTOM_FILE_2(Types.IdbPartition partition)
			: base(96, partition)
		{
			// Fetch DataSchemaItem fields
			DSDBM_CUSTOM_FILE_2_LINE = GetField("DSDBM_CUSTOM_FILE_2_LINE");
		}
	}
}
