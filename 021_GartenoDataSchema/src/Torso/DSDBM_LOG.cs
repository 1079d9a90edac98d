/*
 * Binds a four-column table of integers, with a table class of handles and a row class of int
 * properties. The constructor resolves each handle once, and each property reads or writes one
 * integer of the record at RecordNumber through its Parent. No property updates another, so the
 * caller must keep a count and its matching last-entry value in step.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_LOG : DataSchemaItem<DSDBM_LOGRow>
    {
        
        public readonly Types.IdbField DSDBM_LOG_ENTRY_COUNT;
        public readonly Types.IdbField DSDBM_LAST_LOG_ENTRY;
        public readonly Types.IdbField DSDBM_LOG_ENTITIES_COUNT;
        public readonly Types.IdbField DSDBM_LAST_ENTITIES_ENTRY;

        /// <summary>
        /// Passes 149 and the partition to the base before the four handles are looked up by name.
        /// </summary>
        public DSDBM_LOG(Types.IdbPartition partition) : base(149, partition)
        {
            DSDBM_LOG_ENTRY_COUNT = GetField("DSDBM_LOG_ENTRY_COUNT");
			DSDBM_LAST_LOG_ENTRY = GetField("DSDBM_LAST_LOG_ENTRY");
			DSDBM_LOG_ENTITIES_COUNT = GetField("DSDBM_LOG_ENTITIES_COUNT");
			DSDBM_LAST_ENTITIES_ENTRY = GetField("DSDBM_LAST_ENTITIES_ENTRY");
        }
    }

    public class DSDBM_LOGRow : Row<DSDBM_LOG>
    {

        /// <summary>
        /// Plain int get and set with no bounds or sign check here, so a negative count is stored
        /// as given.
        /// </summary>
        public int DSDBM_LOG_ENTRY_COUNT
        {
            get { return Parent.DSDBM_LOG_ENTRY_COUNT.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_LOG_ENTRY_COUNT.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_LAST_LOG_ENTRY
        {
            get { return Parent.DSDBM_LAST_LOG_ENTRY.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_LAST_LOG_ENTRY.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_LOG_ENTITIES_COUNT
        {
            get { return Parent.DSDBM_LOG_ENTITIES_COUNT.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_LOG_ENTITIES_COUNT.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_LAST_ENTITIES_ENTRY
        {
            get { return Parent.DSDBM_LAST_ENTITIES_ENTRY.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_LAST_ENTITIES_ENTRY.set_ValueLongUnsafe(RecordNumber, value); }
        }
    }
}
