/*
 * Binds the two columns looked up as "IOPCTS" and "IOPRTS" to handles in the
 * DSDBM_IOP_FLOW_CONTROL constructor. Each DSDBM_IOP_FLOW_CONTROLRow reads and writes them for its
 * RecordNumber as pcapps_iopcts_t and pcapps_ioprts_t.
 */
using XpaCore;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Types;
namespace Garteno.DataSchema.Torso
{
    public class DSDBM_IOP_FLOW_CONTROL : DataSchemaItem<DSDBM_IOP_FLOW_CONTROLRow>
    {
        public readonly IdbField DSDBM_IOPCTS;
        public readonly IdbField DSDBM_IOPRTS;
        public DSDBM_IOP_FLOW_CONTROL(IdbPartition partition)
            : base(1109, partition)
        {
            DSDBM_IOPCTS = GetField("IOPCTS");
            DSDBM_IOPRTS = GetField("IOPRTS");
        }
    }
    public class DSDBM_IOP_FLOW_CONTROLRow : Row<DSDBM_IOP_FLOW_CONTROL>
    {
        public pcapps_iopcts_t DSDBM_IOPCTS
        {
            // Stored as an integer and cast on both paths; a number with no named member still
            // casts to the enum type without error.
            get { return (pcapps_iopcts_t)Parent.DSDBM_IOPCTS.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_IOPCTS.set_ValueLongUnsafe(RecordNumber, (int)value);}
        }
        public pcapps_ioprts_t DSDBM_IOPRTS
        {
            get { return (pcapps_ioprts_t)Parent.DSDBM_IOPRTS.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_IOPRTS.set_ValueLongUnsafe(RecordNumber, (int)value);}
        }
    }
}
