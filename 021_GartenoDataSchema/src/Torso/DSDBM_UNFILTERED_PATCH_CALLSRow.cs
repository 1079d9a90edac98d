/*
 * Presents one record of the unfiltered patch-call table as typed properties that forward to
 * Parent's IdbField handles at this row's RecordNumber. The layout and conversions are the same as
 * DSDBM_FILTERED_PATCH_CALLSRow: Int32 for the network and call ids, cpcvnw_callSequenceType_t for
 * the sequence type, and strings for the three sequences and the label. The row holds no values of
 * its own.
 */
using System;
using ComVectorLib1;
using Types;
using Garteno.DataSchema.Torso;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_UNFILTERED_PATCH_CALLSRow : Row<DSDBM_UNFILTERED_PATCH_CALLS>
    {
        public Int32 DSDBM_DTMF_PATCH_SEQ_NETWORK_ID
        {
            get { return Parent.DSDBM_DTMF_PATCH_SEQ_NETWORK_ID.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_DTMF_PATCH_SEQ_NETWORK_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
        }

        public cpcvnw_callSequenceType_t DSDBM_DTMF_PATCH_SEQ_SEQ_TYPE
        {
            // The enum cast on read does no range check, and the (int) cast on write stores the
            // member's underlying number, so the getter returns whatever integer is in the column.
            get { return (cpcvnw_callSequenceType_t)Parent.DSDBM_DTMF_PATCH_SEQ_SEQ_TYPE.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_DTMF_PATCH_SEQ_SEQ_TYPE.set_ValueLongUnsafe(this.RecordNumber, (int)value); }
        }

        public string DSDBM_DTMF_PATCH_SEQ_SEQUENCE
        {
            get { return Parent.DSDBM_DTMF_PATCH_SEQ_SEQUENCE.get_ValueStringUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_DTMF_PATCH_SEQ_SEQUENCE.set_ValueStringUnsafe(this.RecordNumber, value); }
        }

        public string DSDBM_DTMF_PATCH_SEQ_LINE_CAPTURED_SEQUENCE
        {
            get { return Parent.DSDBM_DTMF_PATCH_SEQ_LINE_CAPTURED_SEQUENCE.get_ValueStringUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_DTMF_PATCH_SEQ_LINE_CAPTURED_SEQUENCE.set_ValueStringUnsafe(this.RecordNumber, value); }
        }

        public string DSDBM_DTMF_PATCH_SEQ_LINE_RELEASE_SEQUENCE
        {
            get { return Parent.DSDBM_DTMF_PATCH_SEQ_LINE_RELEASE_SEQUENCE.get_ValueStringUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_DTMF_PATCH_SEQ_LINE_RELEASE_SEQUENCE.set_ValueStringUnsafe(this.RecordNumber, value); }
        }

        public string DSDBM_PATCH_CALL_LABEL
        {
            get { return Parent.DSDBM_PATCH_CALL_LABEL.get_ValueStringUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_PATCH_CALL_LABEL.set_ValueStringUnsafe(this.RecordNumber, value); }
        }

        public Int32 DSDBM_PATCH_CALL_ID
        {
            get { return Parent.DSDBM_PATCH_CALL_ID.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_PATCH_CALL_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
        }

        #region Public constructors
        /// <summary>
        /// Sets nothing itself; Parent and RecordNumber are inherited from Row and must be assigned
        /// before any property is used, since every accessor dereferences them.
        /// </summary>
        public DSDBM_UNFILTERED_PATCH_CALLSRow()
        {
        }
        #endregion
    }

}
