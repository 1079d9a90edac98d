/*
 * Maps a four-column table onto a table class of column handles and a row class of typed
 * properties. The constructor resolves each handle by name once, and row properties read or write
 * the record at RecordNumber through the Parent's handles. Integer columns use the Long accessors,
 * the list column uses the NumList accessors and the text column uses the String accessors.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_CONV_CALLER_ID_LOOKUP : DataSchemaItem<DSDBM_CONV_CALLER_ID_LOOKUPRow>
    {
        
        public readonly Types.IdbField DSDBM_CONV_CALLER_ID_NETWORK_ID;
        public readonly Types.IdbField DSDBM_CONV_CALLER_ID_SEQUENCE;
        public readonly Types.IdbField DSDBM_CONV_CALLER_ID_ALPHA_LABEL_REF;
        public readonly Types.IdbField DSDBM_CONV_CALLER_ID_SORT_SEQUENCE;

        /// <summary>
        /// Passes 144 and the partition to the base. Each handle is found by its string, so each
        /// name must be spelled as the table knows it.
        /// </summary>
        public DSDBM_CONV_CALLER_ID_LOOKUP(Types.IdbPartition partition) : base(144, partition)
        {
            DSDBM_CONV_CALLER_ID_NETWORK_ID = GetField("DSDBM_CONV_CALLER_ID_NETWORK_ID");
			DSDBM_CONV_CALLER_ID_SEQUENCE = GetField("DSDBM_CONV_CALLER_ID_SEQUENCE");
			DSDBM_CONV_CALLER_ID_ALPHA_LABEL_REF = GetField("DSDBM_CONV_CALLER_ID_ALPHA_LABEL_REF");
			DSDBM_CONV_CALLER_ID_SORT_SEQUENCE = GetField("DSDBM_CONV_CALLER_ID_SORT_SEQUENCE");
        }
    }

    public class DSDBM_CONV_CALLER_ID_LOOKUPRow : Row<DSDBM_CONV_CALLER_ID_LOOKUP>
    {

        public int DSDBM_CONV_CALLER_ID_NETWORK_ID
        {
            get { return Parent.DSDBM_CONV_CALLER_ID_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_CONV_CALLER_ID_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public ComVectorLib1.VLong DSDBM_CONV_CALLER_ID_SEQUENCE
        {
            get { return Parent.DSDBM_CONV_CALLER_ID_SEQUENCE.get_ValueNumListUnsafe(RecordNumber); }
            set { Parent.DSDBM_CONV_CALLER_ID_SEQUENCE.set_ValueNumListUnsafe(RecordNumber, value); }
        }
        public int DSDBM_CONV_CALLER_ID_ALPHA_LABEL_REF
        {
            get { return Parent.DSDBM_CONV_CALLER_ID_ALPHA_LABEL_REF.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_CONV_CALLER_ID_ALPHA_LABEL_REF.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// Held as text through the String accessors, unlike the sequence column above, which is a
        /// numeric list.
        /// </summary>
        public string DSDBM_CONV_CALLER_ID_SORT_SEQUENCE
        {
            get { return Parent.DSDBM_CONV_CALLER_ID_SORT_SEQUENCE.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_CONV_CALLER_ID_SORT_SEQUENCE.set_ValueStringUnsafe(RecordNumber, value); }
        }
    }
}
