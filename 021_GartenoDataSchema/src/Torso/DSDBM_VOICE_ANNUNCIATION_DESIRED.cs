/*
 * Wraps the table built with constant 239, whose rows hold an int slot number and a header list.
 * The constructor resolves both field handles by name, and each row reads or writes them at its
 * RecordNumber through Parent.
 */
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_VOICE_ANNUNCIATION_DESIRED : DataSchemaItem<DSDBM_VOICE_ANNUNCIATION_DESIREDRow>
    {
        public readonly IdbField DSDBM_VOICE_ANNUNCIATION_DESIRED_SLOT_NUMBER;
        public readonly IdbField DSDBM_VOICE_ANNUNCIATION_DESIRED_HEADER;
        public DSDBM_VOICE_ANNUNCIATION_DESIRED(IdbPartition partition) : base(239, partition) {
            DSDBM_VOICE_ANNUNCIATION_DESIRED_SLOT_NUMBER = GetField("DSDBM_VOICE_ANNUNCIATION_DESIRED_SLOT_NUMBER");
            DSDBM_VOICE_ANNUNCIATION_DESIRED_HEADER = GetField("DSDBM_VOICE_ANNUNCIATION_DESIRED_HEADER");
        }
    }

    public class DSDBM_VOICE_ANNUNCIATION_DESIREDRow : Row<DSDBM_VOICE_ANNUNCIATION_DESIRED>
    {
        public int DSDBM_VOICE_ANNUNCIATION_DESIRED_SLOT_NUMBER { get { return Parent.DSDBM_VOICE_ANNUNCIATION_DESIRED_SLOT_NUMBER.get_ValueLongUnsafe(RecordNumber); }    set { Parent.DSDBM_VOICE_ANNUNCIATION_DESIRED_SLOT_NUMBER.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// The header is a VLong read and written with the NumList accessors, unlike the int slot
        /// number beside it.
        /// </summary>
        public VLong DSDBM_VOICE_ANNUNCIATION_DESIRED_HEADER         { get { return Parent.DSDBM_VOICE_ANNUNCIATION_DESIRED_HEADER.get_ValueNumListUnsafe(RecordNumber); }        set { Parent.DSDBM_VOICE_ANNUNCIATION_DESIRED_HEADER.set_ValueNumListUnsafe(RecordNumber, value); } }
    }
}
