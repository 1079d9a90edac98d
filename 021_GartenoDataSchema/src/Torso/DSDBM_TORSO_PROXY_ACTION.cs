/*
 * Binds the proxy action table's columns to IdbField handles once, in the constructor after
 * base(12, partition) returns. DSDBM_TORSO_PROXY_ACTIONRow reads and writes records through these
 * handles by RecordNumber.
 */
using Types;
namespace Garteno.DataSchema.Torso {
	public class DSDBM_TORSO_PROXY_ACTION :
		DataSchemaItem<Garteno.DataSchema.Torso.DSDBM_TORSO_PROXY_ACTIONRow> {
		public DSDBM_TORSO_PROXY_ACTION(IdbPartition partition) : base(12, partition) {
			DSDBM_TORSO_FN_PROXY_ID = GetField("DSDBM_TORSO_FN_PROXY_ID");
			DSDBM_TORSO_FN_PROXY_OP_MODE = GetField("DSDBM_TORSO_FN_PROXY_OP_MODE");
			DSDBM_FN_PROXY_GROUP = GetField("DSDBM_FN_PROXY_GROUP");
			DSDBM_FN_PROXY_ACTION_TYPE = GetField("DSDBM_FN_PROXY_ACTION_TYPE");
			DSDBM_FN_PROXY_ACTION_P1 = GetField("DSDBM_FN_PROXY_ACTION_P1");
			DSDBM_FN_PROXY_ACTION_P2 = GetField("DSDBM_FN_PROXY_ACTION_P2");
			DSDBM_TORSO_PROG_ACTION_LABEL = GetField("DSDBM_TORSO_PROG_ACTION_LABEL");
			// The string here is identical to the member name, letter for letter, so editing the
			// member name alone leaves the looked-up column unchanged.
			DSDBM_CUSTOM_TOSRO_PROG_ACTION_LABEL_DEFINED = GetField("DSDBM_CUSTOM_TOSRO_PROG_ACTION_LABEL_DEFINED");
		}

		#region Fields
#pragma warning disable 1591
		public readonly IdbField DSDBM_TORSO_FN_PROXY_ID;
		public readonly IdbField DSDBM_TORSO_FN_PROXY_OP_MODE;
		public readonly IdbField DSDBM_FN_PROXY_GROUP;
		public readonly IdbField DSDBM_FN_PROXY_ACTION_TYPE;
		public readonly IdbField DSDBM_FN_PROXY_ACTION_P1;
		public readonly IdbField DSDBM_FN_PROXY_ACTION_P2;
		public readonly IdbField DSDBM_TORSO_PROG_ACTION_LABEL;
		public readonly IdbField DSDBM_CUSTOM_TOSRO_PROG_ACTION_LABEL_DEFINED;
#pragma warning restore 1591
		#endregion Fields

	}
}
