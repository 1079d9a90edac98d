/*
 * Binds a nine-column table whose rows pair an integer reference and a typed kind with a
 * numeric-list payload and a timestamp split into six integer columns. The constructor resolves
 * every handle by name once, and row properties then read or write the record at RecordNumber
 * through the Parent's handles. No member combines or checks the six time parts. A caller building
 * a date must read all six, and a caller recording a time must write each part separately.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_LOG_ENTRIES : DataSchemaItem<DSDBM_LOG_ENTRIESRow>
    {
        
        public readonly Types.IdbField DSDBM_LOG_ENTITY_REFERENCE;
        public readonly Types.IdbField DSDBM_LOG_ENTRY_TYPE;
        public readonly Types.IdbField DSDBM_LOG_ENTRY_DATA;
        public readonly Types.IdbField DSDBM_LOG_ENTRY_YEAR;
        public readonly Types.IdbField DSDBM_LOG_ENTRY_MONTH;
        public readonly Types.IdbField DSDBM_LOG_ENTRY_DAY;
        public readonly Types.IdbField DSDBM_LOG_ENTRY_HOUR;
        public readonly Types.IdbField DSDBM_LOG_ENTRY_MINUTE;
        public readonly Types.IdbField DSDBM_LOG_ENTRY_SECOND;

        /// <summary>
        /// Passes 150 and the partition to the base first, then looks up the nine handles in the
        /// order they are declared.
        /// </summary>
        public DSDBM_LOG_ENTRIES(Types.IdbPartition partition) : base(150, partition)
        {
            DSDBM_LOG_ENTITY_REFERENCE = GetField("DSDBM_LOG_ENTITY_REFERENCE");
			DSDBM_LOG_ENTRY_TYPE = GetField("DSDBM_LOG_ENTRY_TYPE");
			DSDBM_LOG_ENTRY_DATA = GetField("DSDBM_LOG_ENTRY_DATA");
			DSDBM_LOG_ENTRY_YEAR = GetField("DSDBM_LOG_ENTRY_YEAR");
			DSDBM_LOG_ENTRY_MONTH = GetField("DSDBM_LOG_ENTRY_MONTH");
			DSDBM_LOG_ENTRY_DAY = GetField("DSDBM_LOG_ENTRY_DAY");
			DSDBM_LOG_ENTRY_HOUR = GetField("DSDBM_LOG_ENTRY_HOUR");
			DSDBM_LOG_ENTRY_MINUTE = GetField("DSDBM_LOG_ENTRY_MINUTE");
			DSDBM_LOG_ENTRY_SECOND = GetField("DSDBM_LOG_ENTRY_SECOND");
        }
    }

    public class DSDBM_LOG_ENTRIESRow : Row<DSDBM_LOG_ENTRIES>
    {

        public int DSDBM_LOG_ENTITY_REFERENCE
        {
            get { return Parent.DSDBM_LOG_ENTITY_REFERENCE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_LOG_ENTITY_REFERENCE.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// The column holds an int, and the getter casts it to syopsy_logEntry_t without checking.
        /// A stored number with no matching member comes back as an unnamed enum value, and the
        /// setter stores the member's underlying int.
        /// </summary>
        public syopsy_logEntry_t DSDBM_LOG_ENTRY_TYPE
        {
            get { return (syopsy_logEntry_t)Parent.DSDBM_LOG_ENTRY_TYPE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_LOG_ENTRY_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        /// <summary>
        /// The payload is a numeric list, read and written as a whole through the NumList accessors
        /// rather than element by element.
        /// </summary>
        public ComVectorLib1.VLong DSDBM_LOG_ENTRY_DATA
        {
            get { return Parent.DSDBM_LOG_ENTRY_DATA.get_ValueNumListUnsafe(RecordNumber); }
            set { Parent.DSDBM_LOG_ENTRY_DATA.set_ValueNumListUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// Each time part is its own column with no range check here, so a month of 13 or a minute
        /// of 75 is stored as given.
        /// </summary>
        public int DSDBM_LOG_ENTRY_YEAR
        {
            get { return Parent.DSDBM_LOG_ENTRY_YEAR.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_LOG_ENTRY_YEAR.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_LOG_ENTRY_MONTH
        {
            get { return Parent.DSDBM_LOG_ENTRY_MONTH.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_LOG_ENTRY_MONTH.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_LOG_ENTRY_DAY
        {
            get { return Parent.DSDBM_LOG_ENTRY_DAY.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_LOG_ENTRY_DAY.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_LOG_ENTRY_HOUR
        {
            get { return Parent.DSDBM_LOG_ENTRY_HOUR.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_LOG_ENTRY_HOUR.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_LOG_ENTRY_MINUTE
        {
            get { return Parent.DSDBM_LOG_ENTRY_MINUTE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_LOG_ENTRY_MINUTE.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_LOG_ENTRY_SECOND
        {
            get { return Parent.DSDBM_LOG_ENTRY_SECOND.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_LOG_ENTRY_SECOND.set_ValueLongUnsafe(RecordNumber, value); }
        }
    }
}
