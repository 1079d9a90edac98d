/*
 * Binds a three-column table, with a table class of handles and a row class of typed properties.
 * The constructor resolves each column handle once, and row properties read or write the record at
 * RecordNumber through the Parent's handles. Each row carries an integer id, a sequence kind typed
 * as cpcvnw_callSequenceType_t and one integer sequence value.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_MDC1200_NETWORK_PRESET_SEQUENCES : DataSchemaItem<DSDBM_MDC1200_NETWORK_PRESET_SEQUENCESRow>
    {
        
        public readonly Types.IdbField DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID;
        public readonly Types.IdbField DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE;
        public readonly Types.IdbField DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE;

        /// <summary>
        /// Passes 147 and the partition to the base before looking up the three handles.
        /// </summary>
        public DSDBM_MDC1200_NETWORK_PRESET_SEQUENCES(Types.IdbPartition partition) : base(147, partition)
        {
            DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID = GetField("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID");
			DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE = GetField("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE");
			DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE = GetField("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE");
        }
    }

    public class DSDBM_MDC1200_NETWORK_PRESET_SEQUENCESRow : Row<DSDBM_MDC1200_NETWORK_PRESET_SEQUENCES>
    {

        public int DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID
        {
            get { return Parent.DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// Cast from the stored int without validation, so an unknown number comes back as an
        /// unnamed cpcvnw_callSequenceType_t value.
        /// </summary>
        public cpcvnw_callSequenceType_t DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE
        {
            get { return (cpcvnw_callSequenceType_t)Parent.DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        /// <summary>
        /// Unlike the sequence columns of the lookup tables, this one is a single int read through
        /// the Long accessor, not a numeric list.
        /// </summary>
        public int DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE
        {
            get { return Parent.DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE.set_ValueLongUnsafe(RecordNumber, value); }
        }
    }
}
