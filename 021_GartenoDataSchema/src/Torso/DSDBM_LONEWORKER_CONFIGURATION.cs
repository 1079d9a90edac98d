/*
 * Resolves the fifteen column handles of the lone-worker and man-down settings table after handing
 * 215 and the partition to DataSchemaItem. These readonly fields let
 * DSDBM_LONEWORKER_CONFIGURATIONRow reach each column. The handles are looked up once, by name, in
 * the constructor and are never reassigned, so every row shares the same set. Each GetField string
 * repeats its field's name, so renaming a field here without renaming its lookup string leaves the
 * two out of step.
 */
using ComVectorLib1;
using Types;
using Garteno.DataSchema.Torso;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_LONEWORKER_CONFIGURATION : DataSchemaItem<DSDBM_LONEWORKER_CONFIGURATIONRow>
    {
        #region Fields
        public readonly IdbField DSDBM_LONEWORKER_STARTUP;
        public readonly IdbField DSDBM_LONEWORKER_EMERGENCY_TYPE;
        public readonly IdbField DSDBM_LONEWORKER_MONITOR_TYPE;
        public readonly IdbField DSDBM_LONEWORKER_ENABLE_DISPLAY;
        /// <summary>
        /// The six timing columns, three for lone-worker and three for man-down, are exposed by the
        /// row as plain Int32 values with no unit conversion.
        /// </summary>
        public readonly IdbField DSDBM_LONEWORKER_CHECKING_TIME;
        public readonly IdbField DSDBM_LONEWORKER_RESET_TIME;
        public readonly IdbField DSDBM_LONEWORKER_DELAY_TIME;
        public readonly IdbField DSDBM_MANDOWN_CHECKING_TIME;
        public readonly IdbField DSDBM_MANDOWN_RESET_TIME;
        public readonly IdbField DSDBM_MANDOWN_DELAY_TIME;
        /// <summary>
        /// Holds the man-down conventional-or-trunked choice. The row type reads it as an
        /// iohp_portableSelectorSettings_t rather than as an integer.
        /// </summary>
        public readonly IdbField DSDBM_MANDOWN_CONVENTIONAL_OR_TRUNKED;
        public readonly IdbField DSDBM_MANDOWN_ERROR_RETRY_PERIOD;
        public readonly IdbField DSDBM_MANDOWN_RETRY_ATTEMPTS;
        /// <summary>
        /// These two further emergency-type columns are split by network kind. Like
        /// DSDBM_LONEWORKER_EMERGENCY_TYPE, the row exposes both as
        /// uichlw_loneworkerEmergencyType_t.
        /// </summary>
        public readonly IdbField DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25;
        public readonly IdbField DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED;
        #endregion

        #region Public constructors
        public DSDBM_LONEWORKER_CONFIGURATION(Types.IdbPartition partition)
            : base(215, partition)
        {
            DSDBM_LONEWORKER_STARTUP = GetField("DSDBM_LONEWORKER_STARTUP");
            DSDBM_LONEWORKER_EMERGENCY_TYPE = GetField("DSDBM_LONEWORKER_EMERGENCY_TYPE");
            DSDBM_LONEWORKER_MONITOR_TYPE = GetField("DSDBM_LONEWORKER_MONITOR_TYPE");
            DSDBM_LONEWORKER_ENABLE_DISPLAY = GetField("DSDBM_LONEWORKER_ENABLE_DISPLAY");
            DSDBM_LONEWORKER_CHECKING_TIME = GetField("DSDBM_LONEWORKER_CHECKING_TIME");
            DSDBM_LONEWORKER_RESET_TIME = GetField("DSDBM_LONEWORKER_RESET_TIME");
            DSDBM_LONEWORKER_DELAY_TIME = GetField("DSDBM_LONEWORKER_DELAY_TIME");
            DSDBM_MANDOWN_CHECKING_TIME = GetField("DSDBM_MANDOWN_CHECKING_TIME");
            DSDBM_MANDOWN_RESET_TIME = GetField("DSDBM_MANDOWN_RESET_TIME");
            DSDBM_MANDOWN_DELAY_TIME = GetField("DSDBM_MANDOWN_DELAY_TIME");
            DSDBM_MANDOWN_CONVENTIONAL_OR_TRUNKED = GetField("DSDBM_MANDOWN_CONVENTIONAL_OR_TRUNKED");
            DSDBM_MANDOWN_ERROR_RETRY_PERIOD = GetField("DSDBM_MANDOWN_ERROR_RETRY_PERIOD");
            DSDBM_MANDOWN_RETRY_ATTEMPTS = GetField("DSDBM_MANDOWN_RETRY_ATTEMPTS");
            DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25 = GetField("DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25");
            DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED = GetField("DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED");
        }
        #endregion
    }

}
