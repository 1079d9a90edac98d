/*
 * Row accessor for one repeater channel record: three int properties and one string property each
 * read and write their own field at RecordNumber through Parent.
 */
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_TERMINAL_REPEATER_CHANNELSRow : Row<DSDBM_APCO_TERMINAL_REPEATER_CHANNELS>
    {
        public int DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID { get => Parent.DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value); }
        public int DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER { get => Parent.DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER.set_ValueLongUnsafe(RecordNumber, value); }
        /// <summary>
        /// The base frequency is an int field and FREQ_UI is a separate string field; neither
        /// setter touches the other field.
        /// </summary>
        public int DSDBM_TERMINAL_REPEATER_CHANNEL_BASE_FREQUENCY { get => Parent.DSDBM_TERMINAL_REPEATER_CHANNEL_BASE_FREQUENCY.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_TERMINAL_REPEATER_CHANNEL_BASE_FREQUENCY.set_ValueLongUnsafe(RecordNumber, value); }
        public string DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI { get => Parent.DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI.get_ValueStringUnsafe(RecordNumber); set => Parent.DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI.set_ValueStringUnsafe(RecordNumber, value); }
    }
}
