/*
 * Provides typed access to one record of the external alert settings. Each property goes through
 * Parent to a field handle and reads or writes the integer stored at RecordNumber; nothing is held
 * in the row itself. Eleven properties convert that integer to and from dsdbm_enable_t, two to and
 * from psmp_cadenceType_t, and four pass it through unchanged. The timing settings come as two
 * parallel sets of active time, cadence and delay time, one unnumbered and one marked ALERT2.
 */
namespace Garteno.DataSchema.Torso
{
    public class DSDBM_MPT_EXTERNAL_ALERTRow : Row<DSDBM_MPT_EXTERNAL_ALERT>
    {
        /// <summary>
        /// The enum casts do no validation: a stored value outside dsdbm_enable_t's members is
        /// returned as an unnamed enum value, and the setter writes any enum value as its
        /// underlying integer.
        /// </summary>
        public dsdbm_enable_t DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public dsdbm_enable_t DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public dsdbm_enable_t DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public dsdbm_enable_t DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        /// <summary>
        /// The speech flags from here on split speech calls further into individual, group,
        /// non-emergency, emergency and include calls. Each is a separate stored field, and nothing
        /// here keeps them consistent with DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS.
        /// </summary>
        public dsdbm_enable_t DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public dsdbm_enable_t DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public dsdbm_enable_t DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public dsdbm_enable_t DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public dsdbm_enable_t DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        /// <summary>
        /// The two NPD flags likewise sit beside DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS as independent
        /// fields with no cross-check.
        /// </summary>
        public dsdbm_enable_t DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public dsdbm_enable_t DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        /// <summary>
        /// The time values are plain integers with no unit or range applied in this class; the
        /// setter stores whatever it is given.
        /// </summary>
        public int DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME
        {
            get { return Parent.DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// Cadence is held as an integer and cast to psmp_cadenceType_t, with the same lack of
        /// range checking as the enable flags.
        /// </summary>
        public psmp_cadenceType_t DSDBM_MPT_EXTERNAL_ALERT_CADENCE
        {
            get { return (psmp_cadenceType_t)Parent.DSDBM_MPT_EXTERNAL_ALERT_CADENCE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXTERNAL_ALERT_CADENCE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public int DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME
        {
            get { return Parent.DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// The ALERT2 properties mirror the three above field for field, each backed by its own
        /// handle, so changing the first set leaves the second untouched.
        /// </summary>
        public int DSDBM_MPT_EXTERNAL_ALERT2_ACTIVE_TIME
        {
            get { return Parent.DSDBM_MPT_EXTERNAL_ALERT2_ACTIVE_TIME.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXTERNAL_ALERT2_ACTIVE_TIME.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public psmp_cadenceType_t DSDBM_MPT_EXTERNAL_ALERT2_CADENCE
        {
            get { return (psmp_cadenceType_t)Parent.DSDBM_MPT_EXTERNAL_ALERT2_CADENCE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXTERNAL_ALERT2_CADENCE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        /// <summary>
        /// As with the first delay time, reads and writes go straight to the stored slot for
        /// RecordNumber.
        /// </summary>
        public int DSDBM_MPT_EXTERNAL_ALERT2_DELAY_TIME
        {
            get { return Parent.DSDBM_MPT_EXTERNAL_ALERT2_DELAY_TIME.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXTERNAL_ALERT2_DELAY_TIME.set_ValueLongUnsafe(RecordNumber, value); }
        }
    }
}
