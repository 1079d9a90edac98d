/*
 * Declares a table type that passes 54 and a partition to its base class, then resolves fifteen
 * named columns into read-only field handles. Each handle is bound once, in the constructor, and
 * cannot be reassigned afterwards.
 */
namespace Garteno.DataSchema.Calibration
{
	public class DSDBM_CAL_SIGNALLING : DataSchemaItem<DSDBM_CAL_SIGNALLINGRow>
	{
		public readonly Types.IdbField DSDBM_SELCALL_TX_DEVIATION_LEVEL;
		public readonly Types.IdbField DSDBM_SIBT_TX_DEVIATION_LEVEL;
		public readonly Types.IdbField DSDBM_FFSK_TX_LEVEL;
		public readonly Types.IdbField DSDBM_FFSK_SYNC_WORD;
		public readonly Types.IdbField DSDBM_DTMF_TX_DEVIATION_LEVEL;
		public readonly Types.IdbField DSDBM_SUBAUD_DCS_CALIBRATION_LEVEL;
		public readonly Types.IdbField DSDBM_SUBAUD_CTCSS_CALIBRATION_LEVEL;
		public readonly Types.IdbField DSDBM_FFSK_CALLER_ID_SYNC_WORD;
		/// <summary>
		/// This second group mirrors seven of the eight fields above under the CAL_ column prefix;
		/// FFSK_CALLER_ID_SYNC_WORD has no CAL_ counterpart.
		/// </summary>
		public readonly Types.IdbField DSDBM_PCA_FIELD_CAL_SELCALL_TX_DEVIATION_LEVEL;
		public readonly Types.IdbField DSDBM_PCA_FIELD_CAL_SIBT_TX_DEVIATION_LEVEL;
		public readonly Types.IdbField DSDBM_PCA_FIELD_CAL_FFSK_TX_LEVEL;
		public readonly Types.IdbField DSDBM_PCA_FIELD_CAL_FFSK_SYNC_WORD;
		public readonly Types.IdbField DSDBM_PCA_FIELD_CAL_DTMF_TX_DEVIATION_LEVEL;
		public readonly Types.IdbField DSDBM_PCA_FIELD_CAL_SUBAUD_DCS_CALIBRATION_LEVEL;
		public readonly Types.IdbField DSDBM_PCA_FIELD_CAL_SUBAUD_CTCSS_CALIBRATION_LEVEL;
		/// <summary>
		/// Column names differ from the member names: the DSDBM_ prefix becomes DB_, and the
		/// DSDBM_PCA_FIELD_ prefix is dropped, leaving CAL_.
		/// </summary>
		public DSDBM_CAL_SIGNALLING(Types.IdbPartition partition) : base(54, partition) {
			DSDBM_SELCALL_TX_DEVIATION_LEVEL = GetField("DB_SELCALL_TX_DEVIATION_LEVEL");
			DSDBM_SIBT_TX_DEVIATION_LEVEL = GetField("DB_SIBT_TX_DEVIATION_LEVEL");
			DSDBM_FFSK_TX_LEVEL = GetField("DB_FFSK_TX_LEVEL");
			DSDBM_FFSK_SYNC_WORD = GetField("DB_FFSK_SYNC_WORD");
			DSDBM_DTMF_TX_DEVIATION_LEVEL = GetField("DB_DTMF_TX_DEVIATION_LEVEL");
			DSDBM_SUBAUD_DCS_CALIBRATION_LEVEL = GetField("DB_SUBAUD_DCS_CALIBRATION_LEVEL");
			DSDBM_SUBAUD_CTCSS_CALIBRATION_LEVEL = GetField("DB_SUBAUD_CTCSS_CALIBRATION_LEVEL");
			DSDBM_FFSK_CALLER_ID_SYNC_WORD = GetField("DB_FFSK_CALLER_ID_SYNC_WORD");
			// Lookups are by string literal, so a mistyped or renamed column here is not caught at
			// compile time.
			DSDBM_PCA_FIELD_CAL_SELCALL_TX_DEVIATION_LEVEL = GetField("CAL_SELCALL_TX_DEVIATION_LEVEL");
			DSDBM_PCA_FIELD_CAL_SIBT_TX_DEVIATION_LEVEL = GetField("CAL_SIBT_TX_DEVIATION_LEVEL");
			DSDBM_PCA_FIELD_CAL_FFSK_TX_LEVEL = GetField("CAL_FFSK_TX_LEVEL");
			DSDBM_PCA_FIELD_CAL_FFSK_SYNC_WORD = GetField("CAL_FFSK_SYNC_WORD");
			DSDBM_PCA_FIELD_CAL_DTMF_TX_DEVIATION_LEVEL = GetField("CAL_DTMF_TX_DEVIATION_LEVEL");
			DSDBM_PCA_FIELD_CAL_SUBAUD_DCS_CALIBRATION_LEVEL = GetField("CAL_SUBAUD_DCS_CALIBRATION_LEVEL");
			DSDBM_PCA_FIELD_CAL_SUBAUD_CTCSS_CALIBRATION_LEVEL = GetField("CAL_SUBAUD_CTCSS_CALIBRATION_LEVEL");
		}
	}
}
