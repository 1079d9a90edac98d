/*
 * Exposes one NAT list record. The set id and the label pointer are Int32 and the label is a
 * string, each read and written on Parent's field at this row's RecordNumber.
 */
using System;
using ComVectorLib1;
using Types;
using Garteno.DataSchema.Torso;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_NAT_LISTSRow : Row<DSDBM_NAT_LISTS>
    {
        public Int32 DSDBM_NAT_LIST_SET_ID
        {
            get { return Parent.DSDBM_NAT_LIST_SET_ID.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_NAT_LIST_SET_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
        }

        /// <summary>
        /// The numeric label pointer and the text label are separate columns, and this row does
        /// nothing to keep them in step.
        /// </summary>
        public Int32 DSDBM_NAT_LIST_SET_LABEL_POINTER
        {
            get { return Parent.DSDBM_NAT_LIST_SET_LABEL_POINTER.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_NAT_LIST_SET_LABEL_POINTER.set_ValueLongUnsafe(this.RecordNumber, value); }
        }

        public string DSDBM_NAT_LIST_SET_VFIELD_LABEL
        {
            get { return Parent.DSDBM_NAT_LIST_SET_VFIELD_LABEL.get_ValueStringUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_NAT_LIST_SET_VFIELD_LABEL.set_ValueStringUnsafe(this.RecordNumber, value); }
        }

        #region Public constructors
        public DSDBM_NAT_LISTSRow()
        {
        }
        #endregion
    }

}
