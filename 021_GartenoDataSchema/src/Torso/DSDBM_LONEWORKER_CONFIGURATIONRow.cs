/*
 * Maps one record of the lone-worker configuration onto typed properties, each forwarding to the
 * IdbField of the same name on Parent at this row's RecordNumber. The enum-typed settings
 * (startup, the three emergency types, monitor type, display enable and the man-down network
 * selector) are cast from and to the stored integer. The timing values, retry period and attempt
 * count are returned as Int32 exactly as stored. Nothing is kept in the row itself; every access
 * goes to the parent's field storage.
 */
using XpaCore;
using System;
using ComVectorLib1;
using Types;
using Garteno.DataSchema.Torso;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_LONEWORKER_CONFIGURATIONRow : Row<DSDBM_LONEWORKER_CONFIGURATION>
    {
        public uichlw_loneworkerStartup_t DSDBM_LONEWORKER_STARTUP
        {
            // Casting the stored integer to the enum does no validation, so a value with no
            // matching member comes back as an undefined uichlw_loneworkerStartup_t.
            get { return (uichlw_loneworkerStartup_t)Parent.DSDBM_LONEWORKER_STARTUP.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_LONEWORKER_STARTUP.set_ValueLongUnsafe(this.RecordNumber, (int)value); }
        }

        public uichlw_loneworkerEmergencyType_t DSDBM_LONEWORKER_EMERGENCY_TYPE
        {
            get { return (uichlw_loneworkerEmergencyType_t)Parent.DSDBM_LONEWORKER_EMERGENCY_TYPE.get_ValueLongUnsafe(this.RecordNumber); }
            // The setter goes through (int)value, so the enum's underlying number, not its name,
            // is what gets stored.
            set { Parent.DSDBM_LONEWORKER_EMERGENCY_TYPE.set_ValueLongUnsafe(this.RecordNumber, (int)value); }
        }

        /// <summary>
        /// Named MONITOR_TYPE but typed uichlw_loneworkerSensorType_t; the cast ties the column to
        /// that enum only by number.
        /// </summary>
        public uichlw_loneworkerSensorType_t DSDBM_LONEWORKER_MONITOR_TYPE
        {
            get { return (uichlw_loneworkerSensorType_t)Parent.DSDBM_LONEWORKER_MONITOR_TYPE.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_LONEWORKER_MONITOR_TYPE.set_ValueLongUnsafe(this.RecordNumber, (int)value); }
        }

        public dsdbm_enable_t DSDBM_LONEWORKER_ENABLE_DISPLAY
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_LONEWORKER_ENABLE_DISPLAY.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_LONEWORKER_ENABLE_DISPLAY.set_ValueLongUnsafe(this.RecordNumber, (int)value); }
        }

        /// <summary>
        /// Timing values pass straight through with no unit conversion or bounds check, so a zero
        /// or negative value written here is stored as given.
        /// </summary>
        public Int32 DSDBM_LONEWORKER_CHECKING_TIME
        {
            get { return Parent.DSDBM_LONEWORKER_CHECKING_TIME.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_LONEWORKER_CHECKING_TIME.set_ValueLongUnsafe(this.RecordNumber, value); }
        }

        public Int32 DSDBM_LONEWORKER_RESET_TIME
        {
            get { return Parent.DSDBM_LONEWORKER_RESET_TIME.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_LONEWORKER_RESET_TIME.set_ValueLongUnsafe(this.RecordNumber, value); }
        }

        public Int32 DSDBM_LONEWORKER_DELAY_TIME
        {
            get { return Parent.DSDBM_LONEWORKER_DELAY_TIME.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_LONEWORKER_DELAY_TIME.set_ValueLongUnsafe(this.RecordNumber, value); }
        }

        public Int32 DSDBM_MANDOWN_CHECKING_TIME
        {
            get { return Parent.DSDBM_MANDOWN_CHECKING_TIME.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_MANDOWN_CHECKING_TIME.set_ValueLongUnsafe(this.RecordNumber, value); }
        }

        public Int32 DSDBM_MANDOWN_RESET_TIME
        {
            get { return Parent.DSDBM_MANDOWN_RESET_TIME.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_MANDOWN_RESET_TIME.set_ValueLongUnsafe(this.RecordNumber, value); }
        }

        public Int32 DSDBM_MANDOWN_DELAY_TIME
        {
            get { return Parent.DSDBM_MANDOWN_DELAY_TIME.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_MANDOWN_DELAY_TIME.set_ValueLongUnsafe(this.RecordNumber, value); }
        }

        /// <summary>
        /// Typed as the iohp_portableSelectorSettings_t enum, not as a boolean, so the stored
        /// integer must equal one of that enum's values to read back as a named member.
        /// </summary>
        public iohp_portableSelectorSettings_t DSDBM_MANDOWN_CONVENTIONAL_OR_TRUNKED
        {
            get { return (iohp_portableSelectorSettings_t)Parent.DSDBM_MANDOWN_CONVENTIONAL_OR_TRUNKED.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_MANDOWN_CONVENTIONAL_OR_TRUNKED.set_ValueLongUnsafe(this.RecordNumber, (int)value); }
        }

        public Int32 DSDBM_MANDOWN_ERROR_RETRY_PERIOD
        {
            get { return Parent.DSDBM_MANDOWN_ERROR_RETRY_PERIOD.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_MANDOWN_ERROR_RETRY_PERIOD.set_ValueLongUnsafe(this.RecordNumber, value); }
        }

        /// <summary>
        /// The retry count is a plain Int32, and this setter enforces no bounds on it.
        /// </summary>
        public Int32 DSDBM_MANDOWN_RETRY_ATTEMPTS
        {
            get { return Parent.DSDBM_MANDOWN_RETRY_ATTEMPTS.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_MANDOWN_RETRY_ATTEMPTS.set_ValueLongUnsafe(this.RecordNumber, value); }
        }

        /// <summary>
        /// Shares uichlw_loneworkerEmergencyType_t with DSDBM_LONEWORKER_EMERGENCY_TYPE and the
        /// trunked column below, so the same number means the same member in all three columns.
        /// </summary>
        public uichlw_loneworkerEmergencyType_t DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25
        {
            get { return (uichlw_loneworkerEmergencyType_t)Parent.DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25.set_ValueLongUnsafe(this.RecordNumber, (int)value); }
        }

        public uichlw_loneworkerEmergencyType_t DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED
        {
            get { return (uichlw_loneworkerEmergencyType_t)Parent.DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED.set_ValueLongUnsafe(this.RecordNumber, (int)value); }
        }

        #region Public constructors
        /// <summary>
        /// Empty: Parent and RecordNumber come from Row, and every property uses them, so both must
        /// be assigned before any property is read or written.
        /// </summary>
        public DSDBM_LONEWORKER_CONFIGURATIONRow()
        {
        }
        #endregion
    }

}
