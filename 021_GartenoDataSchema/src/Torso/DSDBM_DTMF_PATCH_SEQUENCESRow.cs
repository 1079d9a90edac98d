/*
 * Gives typed, per-record access to the DSDBM_DTMF_PATCH_SEQUENCES columns. Every property is a
 * pass-through: it takes this row's Parent table and RecordNumber and calls the matching column's
 * long, num-list or string accessor. No value is held in the row itself, so each read sees the
 * column's current contents and each write lands in the parent's column straight away.
 */
namespace Garteno.DataSchema.Torso
{
    using System;
    using ComVectorLib1;
    
    /// <summary>
    /// Type-safe schema Row.
    /// Represents Definition of an individual database table.
    /// </summary>
    public class DSDBM_DTMF_PATCH_SEQUENCESRow : Row<DSDBM_DTMF_PATCH_SEQUENCES>
    {
        /// <summary>
        /// Reads and writes the int stored at this row's RecordNumber in the parent's column of the
        /// same name. Nothing is checked or converted at this layer, so any int passes through
        /// unchanged in both directions.
        /// </summary>
        public int DSDBM_DTMF_PATCH_SEQ_NETWORK_ID
        { 
			get
			{
				return this.Parent.DSDBM_DTMF_PATCH_SEQ_NETWORK_ID.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_DTMF_PATCH_SEQ_NETWORK_ID.set_ValueLongUnsafe(this.RecordNumber,value);
			} 
		}

        /// <summary>
        /// The column holds an int that is cast to cpcvnw_callSequenceType_t on read and back to
        /// Int32 on write. A C# enum cast never checks that the value is a defined member, so
        /// stored numbers outside the enum come back as undefined enum values instead of failing.
        /// </summary>
        public cpcvnw_callSequenceType_t DSDBM_DTMF_PATCH_SEQ_SEQ_TYPE
        { 
			get
			{
				return (cpcvnw_callSequenceType_t)this.Parent.DSDBM_DTMF_PATCH_SEQ_SEQ_TYPE.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_DTMF_PATCH_SEQ_SEQ_TYPE.set_ValueLongUnsafe(this.RecordNumber,(System.Int32)value);
			} 
		}

        /// <summary>
        /// Sequence columns go through the num-list accessors and are typed as VLong, not int, so a
        /// whole list is read or replaced in one call.
        /// </summary>
        public VLong DSDBM_DTMF_PATCH_SEQ_SEQUENCE
        { 
			get
			{
				return this.Parent.DSDBM_DTMF_PATCH_SEQ_SEQUENCE.get_ValueNumListUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_DTMF_PATCH_SEQ_SEQUENCE.set_ValueNumListUnsafe(this.RecordNumber,value);
			} 
		}

        public VLong DSDBM_DTMF_PATCH_SEQ_LINE_CAPTURED_SEQUENCE
        { 
			get
			{
				return this.Parent.DSDBM_DTMF_PATCH_SEQ_LINE_CAPTURED_SEQUENCE.get_ValueNumListUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_DTMF_PATCH_SEQ_LINE_CAPTURED_SEQUENCE.set_ValueNumListUnsafe(this.RecordNumber,value);
			} 
		}

        public VLong DSDBM_DTMF_PATCH_SEQ_LINE_RELEASE_SEQUENCE
        { 
			get
			{
				return this.Parent.DSDBM_DTMF_PATCH_SEQ_LINE_RELEASE_SEQUENCE.get_ValueNumListUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_DTMF_PATCH_SEQ_LINE_RELEASE_SEQUENCE.set_ValueNumListUnsafe(this.RecordNumber,value);
			} 
		}

        public int DSDBM_DTMF_PATCH_SEQ_LABEL_REF
        { 
			get
			{
				return this.Parent.DSDBM_DTMF_PATCH_SEQ_LABEL_REF.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_DTMF_PATCH_SEQ_LABEL_REF.set_ValueLongUnsafe(this.RecordNumber,value);
			} 
		}

        public int DSDBM_GLOBAL_PRESET_RECORD_REF
        { 
			get
			{
				return this.Parent.DSDBM_GLOBAL_PRESET_RECORD_REF.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_GLOBAL_PRESET_RECORD_REF.set_ValueLongUnsafe(this.RecordNumber,value);
			} 
		}

        /// <summary>
        /// The only string column in this row, read and written through the string accessors at
        /// this row's RecordNumber.
        /// </summary>
        public string DSDBM_PATCH_CALL_LABEL
        { 
			get
			{
				return this.Parent.DSDBM_PATCH_CALL_LABEL.get_ValueStringUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_PATCH_CALL_LABEL.set_ValueStringUnsafe(this.RecordNumber,value);
			} 
		}

        /// <summary>
        /// Handled the same way as the other int columns: a plain pass-through to the parent column
        /// at this row's RecordNumber.
        /// </summary>
        public int DSDBM_PATCH_CALL_ID
        { 
			get
			{
				return this.Parent.DSDBM_PATCH_CALL_ID.get_ValueLongUnsafe(this.RecordNumber);
			}
			set
			{
				 this.Parent.DSDBM_PATCH_CALL_ID.set_ValueLongUnsafe(this.RecordNumber,value);
			} 
		}
    }
}
