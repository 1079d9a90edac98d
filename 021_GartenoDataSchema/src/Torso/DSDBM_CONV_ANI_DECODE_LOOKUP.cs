/*
 * Maps one five-column table onto typed C# members, with the table class holding the column
 * handles and the row class reading and writing one record. The constructor resolves each handle
 * by name once, and each row property passes its RecordNumber to the matching handle on its
 * Parent. Each get or set calls the handle afresh, and this code keeps no copy of any value.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_CONV_ANI_DECODE_LOOKUP : DataSchemaItem<DSDBM_CONV_ANI_DECODE_LOOKUPRow>
    {
        
        public readonly Types.IdbField DSDBM_CONV_ANI_DECODE_NETWORK_ID;
        public readonly Types.IdbField DSDBM_CONV_ANI_DECODE_SEQUENCE;
        public readonly Types.IdbField DSDBM_CONV_ANI_DECODE_ALPHA_LABEL_REF;
        public readonly Types.IdbField DSDBM_CONV_ANI_DECODE_SEQUENCE_UI;
        public readonly Types.IdbField DSDBM_CONV_ANI_DECODE_LABEL;

        /// <summary>
        /// Passes 143 and the partition to the base constructor, which C# runs before this body, so
        /// the GetField calls below run after the base is built.
        /// </summary>
        public DSDBM_CONV_ANI_DECODE_LOOKUP(Types.IdbPartition partition) : base(143, partition)
        {
            DSDBM_CONV_ANI_DECODE_NETWORK_ID = GetField("DSDBM_CONV_ANI_DECODE_NETWORK_ID");
			DSDBM_CONV_ANI_DECODE_SEQUENCE = GetField("DSDBM_CONV_ANI_DECODE_SEQUENCE");
			DSDBM_CONV_ANI_DECODE_ALPHA_LABEL_REF = GetField("DSDBM_CONV_ANI_DECODE_ALPHA_LABEL_REF");
			DSDBM_CONV_ANI_DECODE_SEQUENCE_UI = GetField("DSDBM_CONV_ANI_DECODE_SEQUENCE_UI");
			DSDBM_CONV_ANI_DECODE_LABEL = GetField("DSDBM_CONV_ANI_DECODE_LABEL");
        }
    }

    public class DSDBM_CONV_ANI_DECODE_LOOKUPRow : Row<DSDBM_CONV_ANI_DECODE_LOOKUP>
    {

        public int DSDBM_CONV_ANI_DECODE_NETWORK_ID
        {
            get { return Parent.DSDBM_CONV_ANI_DECODE_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_CONV_ANI_DECODE_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// The sequence is held as a numeric list, while DSDBM_CONV_ANI_DECODE_SEQUENCE_UI is a
        /// separate string column. Setting one leaves the other as it was, so a caller who changes
        /// the sequence must update both.
        /// </summary>
        public ComVectorLib1.VLong DSDBM_CONV_ANI_DECODE_SEQUENCE
        {
            get { return Parent.DSDBM_CONV_ANI_DECODE_SEQUENCE.get_ValueNumListUnsafe(RecordNumber); }
            set { Parent.DSDBM_CONV_ANI_DECODE_SEQUENCE.set_ValueNumListUnsafe(RecordNumber, value); }
        }
        public int DSDBM_CONV_ANI_DECODE_ALPHA_LABEL_REF
        {
            get { return Parent.DSDBM_CONV_ANI_DECODE_ALPHA_LABEL_REF.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_CONV_ANI_DECODE_ALPHA_LABEL_REF.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public string DSDBM_CONV_ANI_DECODE_SEQUENCE_UI
        {
            get { return Parent.DSDBM_CONV_ANI_DECODE_SEQUENCE_UI.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_CONV_ANI_DECODE_SEQUENCE_UI.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public string DSDBM_CONV_ANI_DECODE_LABEL
        {
            get { return Parent.DSDBM_CONV_ANI_DECODE_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_CONV_ANI_DECODE_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }
    }
}
