/*
 * Binds the three proxy association columns to readonly IdbField handles after base(14, partition)
 * runs, using strings identical to the member names. DSDBM_UI_FK_PROXY_ASSOCIATIONRow accesses
 * records through these handles.
 */
using Types;
namespace Garteno.DataSchema.Torso {
	public class DSDBM_UI_FK_PROXY_ASSOCIATION :
		DataSchemaItem<Garteno.DataSchema.Torso.DSDBM_UI_FK_PROXY_ASSOCIATIONRow> {
		public DSDBM_UI_FK_PROXY_ASSOCIATION(IdbPartition partition) : base(14, partition) {
			DSDBM_FN_PROXY_ID = GetField("DSDBM_FN_PROXY_ID");
			DSDBM_FN_PROXY_TYPE = GetField("DSDBM_FN_PROXY_TYPE");
			DSDBM_FN_PROXY_OP_MODE = GetField("DSDBM_FN_PROXY_OP_MODE");
		}

		#region Fields
#pragma warning disable 1591
		public readonly IdbField DSDBM_FN_PROXY_ID;
		public readonly IdbField DSDBM_FN_PROXY_TYPE;
		public readonly IdbField DSDBM_FN_PROXY_OP_MODE;
#pragma warning restore 1591
		#endregion Fields

	}
}
