/*
 * Binds a five-column table, with a table class of handles and a row class of typed properties.
 * The constructor resolves each column handle once, and row properties read or write the record at
 * RecordNumber through the Parent's handles. The typed column DSDBM_STARTUP_ON_CHANNEL_OR_GROUP
 * sits next to separate channel, group and zone integers and a group string. Writing any one of
 * these leaves the rest unchanged.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_STARTUP_CHANNEL_GROUP : DataSchemaItem<DSDBM_STARTUP_CHANNEL_GROUPRow>
    {
        
        public readonly Types.IdbField DSDBM_STARTUP_ON_CHANNEL_OR_GROUP;
        public readonly Types.IdbField DSDBM_STARTUP_CHANNEL;
        public readonly Types.IdbField DSDBM_STARTUP_GROUP;
        public readonly Types.IdbField DSDBM_STARTUP_GROUP_UI;
        public readonly Types.IdbField DSDBM_STARTUP_ZONE_ID;

        /// <summary>
        /// Passes 145 and the partition to the base before resolving the five handles by name.
        /// </summary>
        public DSDBM_STARTUP_CHANNEL_GROUP(Types.IdbPartition partition) : base(145, partition)
        {
            DSDBM_STARTUP_ON_CHANNEL_OR_GROUP = GetField("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP");
			DSDBM_STARTUP_CHANNEL = GetField("DSDBM_STARTUP_CHANNEL");
			DSDBM_STARTUP_GROUP = GetField("DSDBM_STARTUP_GROUP");
			DSDBM_STARTUP_GROUP_UI = GetField("DSDBM_STARTUP_GROUP_UI");
			DSDBM_STARTUP_ZONE_ID = GetField("DSDBM_STARTUP_ZONE_ID");
        }
    }

    public class DSDBM_STARTUP_CHANNEL_GROUPRow : Row<DSDBM_STARTUP_CHANNEL_GROUP>
    {

        /// <summary>
        /// The stored int is cast to pscvcs_startupOnChannelOrGroup_t with no check. Setting it
        /// does not touch the channel, group or zone columns.
        /// </summary>
        public pscvcs_startupOnChannelOrGroup_t DSDBM_STARTUP_ON_CHANNEL_OR_GROUP
        {
            get { return (pscvcs_startupOnChannelOrGroup_t)Parent.DSDBM_STARTUP_ON_CHANNEL_OR_GROUP.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_STARTUP_ON_CHANNEL_OR_GROUP.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public int DSDBM_STARTUP_CHANNEL
        {
            get { return Parent.DSDBM_STARTUP_CHANNEL.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_STARTUP_CHANNEL.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_STARTUP_GROUP
        {
            get { return Parent.DSDBM_STARTUP_GROUP.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_STARTUP_GROUP.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// A string column kept apart from the integer DSDBM_STARTUP_GROUP, so updating one leaves
        /// the other as it was.
        /// </summary>
        public string DSDBM_STARTUP_GROUP_UI
        {
            get { return Parent.DSDBM_STARTUP_GROUP_UI.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_STARTUP_GROUP_UI.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public int DSDBM_STARTUP_ZONE_ID
        {
            get { return Parent.DSDBM_STARTUP_ZONE_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_STARTUP_ZONE_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
    }
}
