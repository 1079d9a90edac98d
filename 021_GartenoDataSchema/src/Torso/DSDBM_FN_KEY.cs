/*
 * Describes the function key table by binding one IdbField handle per column. DSDBM_FN_KEYRow then
 * reads and writes a record through these handles using its RecordNumber.
 */
using Types;
namespace Garteno.DataSchema.Torso {
	public class DSDBM_FN_KEY :
		DataSchemaItem<Garteno.DataSchema.Torso.DSDBM_FN_KEYRow> {
		/// <summary>
		/// C# runs base(15, partition) to completion before the GetField calls below. GetField
		/// receives only the string, not the member name, so the string alone decides which column
		/// each handle is looked up by.
		/// </summary>
		public DSDBM_FN_KEY(IdbPartition partition) : base(15, partition) {
			DSDBM_FN_KEY_DOWN_PROXY_REF = GetField("DSDBM_FN_KEY_DOWN_PROXY_REF");
			DSDBM_FN_KEY_UP_PROXY_REF = GetField("DSDBM_FN_KEY_UP_PROXY_REF");
			DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF = GetField("DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF");
			DSDBM_FN_KEY_LONG_PRESS_PROXY_REF = GetField("DSDBM_FN_KEY_LONG_PRESS_PROXY_REF");
			DSDBM_FN_KEY_ID = GetField("DSDBM_FN_KEY_ID");
			DSDBM_FN_KEY_OP_MODE = GetField("DSDBM_FN_KEY_OP_MODE");
			DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION = GetField("DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION");
			DSDBM_FN_KEY_CUSTOM_PRESS_DURATION = GetField("DSDBM_FN_KEY_CUSTOM_PRESS_DURATION");
		}

		#region Fields
#pragma warning disable 1591
		public readonly IdbField DSDBM_FN_KEY_DOWN_PROXY_REF;
		public readonly IdbField DSDBM_FN_KEY_UP_PROXY_REF;
		public readonly IdbField DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF;
		public readonly IdbField DSDBM_FN_KEY_LONG_PRESS_PROXY_REF;
		public readonly IdbField DSDBM_FN_KEY_ID;
		public readonly IdbField DSDBM_FN_KEY_OP_MODE;
		public readonly IdbField DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION;
		public readonly IdbField DSDBM_FN_KEY_CUSTOM_PRESS_DURATION;
#pragma warning restore 1591
		#endregion Fields

	}
}
