/*
 * Exposes one schema table as typed C#: the table class is built over an IdbPartition with the
 * constant 229 and resolves its three field handles by name once. Each row then reads and writes
 * those handles at its own RecordNumber through Parent, keeping no values of its own.
 */
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_TRUNKED_SETUP_PHASE2 : DataSchemaItem<DSDBM_APCO_TRUNKED_SETUP_PHASE2Row>
    {
        public readonly IdbField DSDBM_APCO_TRUNKED_PHASE2_OPERATION;
        public readonly IdbField DSDBM_APCO_TRUNKED_PHASE2_INVALID_SACCH_BURST_LIMIT;
        public readonly IdbField DSDBM_APCO_TRUNKED_PHASE2_PROFILE_ID;
        public DSDBM_APCO_TRUNKED_SETUP_PHASE2(IdbPartition partition) : base(229, partition) {
            DSDBM_APCO_TRUNKED_PHASE2_OPERATION = GetField("DSDBM_APCO_TRUNKED_PHASE2_OPERATION");
            DSDBM_APCO_TRUNKED_PHASE2_INVALID_SACCH_BURST_LIMIT = GetField("DSDBM_APCO_TRUNKED_PHASE2_INVALID_SACCH_BURST_LIMIT");
            DSDBM_APCO_TRUNKED_PHASE2_PROFILE_ID = GetField("DSDBM_APCO_TRUNKED_PHASE2_PROFILE_ID");
        }
    }

    public class DSDBM_APCO_TRUNKED_SETUP_PHASE2Row : Row<DSDBM_APCO_TRUNKED_SETUP_PHASE2>
    {
        /// <summary>
        /// The stored int is cast to dsdbm_enable_t without a check, so a value that matches no
        /// declared member comes back as an undefined enum value. The setter writes the enum's int
        /// back unchanged.
        /// </summary>
        public dsdbm_enable_t DSDBM_APCO_TRUNKED_PHASE2_OPERATION                     { get { return (dsdbm_enable_t) Parent.DSDBM_APCO_TRUNKED_PHASE2_OPERATION.get_ValueLongUnsafe(RecordNumber); }                     set { Parent.DSDBM_APCO_TRUNKED_PHASE2_OPERATION.set_ValueLongUnsafe(RecordNumber, (int) value); } }
        public int DSDBM_APCO_TRUNKED_PHASE2_INVALID_SACCH_BURST_LIMIT { get { return Parent.DSDBM_APCO_TRUNKED_PHASE2_INVALID_SACCH_BURST_LIMIT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_APCO_TRUNKED_PHASE2_INVALID_SACCH_BURST_LIMIT.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_APCO_TRUNKED_PHASE2_PROFILE_ID               { get { return Parent.DSDBM_APCO_TRUNKED_PHASE2_PROFILE_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_APCO_TRUNKED_PHASE2_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value); } }
    }
}
