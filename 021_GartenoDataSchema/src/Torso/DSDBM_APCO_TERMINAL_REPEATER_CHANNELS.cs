/*
 * Table definition for terminal repeater channels: four field handles are looked up by name when
 * the object is built, and the channel row class reads and writes a record through them.
 */
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_TERMINAL_REPEATER_CHANNELS : DataSchemaItem<DSDBM_APCO_TERMINAL_REPEATER_CHANNELSRow>
    {
        public readonly Types.IdbField DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID;
        public readonly Types.IdbField DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER;
        public readonly Types.IdbField DSDBM_TERMINAL_REPEATER_CHANNEL_BASE_FREQUENCY;
        public readonly Types.IdbField DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI;
        
        /// <summary>
        /// Handles are fetched once here and reused for every row access on this table object. The
        /// number passed to the base constructor is this table's own, and each table class in this
        /// group passes a different one.
        /// </summary>
        public DSDBM_APCO_TERMINAL_REPEATER_CHANNELS(Types.IdbPartition partition) : base(238, partition)
        {
            this.DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID = GetField("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID");
            this.DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER = GetField("DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER");
            this.DSDBM_TERMINAL_REPEATER_CHANNEL_BASE_FREQUENCY = GetField("DSDBM_TERMINAL_REPEATER_CHANNEL_BASE_FREQUENCY");
            this.DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI = GetField("DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI");
        }
    }
}
