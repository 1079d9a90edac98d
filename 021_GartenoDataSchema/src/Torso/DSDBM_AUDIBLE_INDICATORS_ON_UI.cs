/*
 * Binds table 1117 in the given partition to five field handles, each fetched once by schema name
 * in the constructor. The row class reads and writes each record's values through these handles,
 * so the strings passed to GetField, not the member names, select the columns.
 */
namespace Garteno.DataSchema.Torso {

	public class DSDBM_AUDIBLE_INDICATORS_ON_UI : Garteno.DataSchema.DataSchemaItem<DSDBM_AUDIBLE_INDICATORS_ON_UIRow> {
	
		public readonly Types.IdbField DSDBM_AUDIBLE_INDICATORS_ID;
		public readonly Types.IdbField DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID;
		public readonly Types.IdbField DSDBM_AUDIBLE_INDICATORS_T_9K;
		public readonly Types.IdbField DSDBM_ENABLED_FLAG;
		public readonly Types.IdbField DSDBM_AUDIBLE_INDICATORS_OPTION;

		public DSDBM_AUDIBLE_INDICATORS_ON_UI(Types.IdbPartition partition) : base(1117, partition) {
			
			DSDBM_AUDIBLE_INDICATORS_ID = GetField("DSDBM_AUDIBLE_INDICATORS_ID");
			DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID = GetField("DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID");
			DSDBM_AUDIBLE_INDICATORS_T_9K = GetField("AudibleIndicators_t9k");
			DSDBM_ENABLED_FLAG = GetField("EnabledFlag");
			DSDBM_AUDIBLE_INDICATORS_OPTION = GetField("DSDBM_AUDIBLE_INDICATORS_OPTION");
		}
	
	}
	
}
