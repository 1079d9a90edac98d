/*
 * Gives typed access to the single integer field of the table built with constant 241: the
 * constructor resolves the handle by name once, and each row reads or writes it at its
 * RecordNumber through Parent, holding no value itself.
 */
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION : DataSchemaItem<DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATIONRow>
    {
        public readonly IdbField DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION_SLOT_NUMBER;
        public DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION(IdbPartition partition) : base(241, partition) {
            DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION_SLOT_NUMBER = GetField("DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION_SLOT_NUMBER");
        }
    }

    public class DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATIONRow : Row<DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION>
    {
        public int DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION_SLOT_NUMBER { get { return Parent.DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION_SLOT_NUMBER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION_SLOT_NUMBER.set_ValueLongUnsafe(RecordNumber, value); } }
    }
}
