/*
 * Maps a three-column talkgroup-set table onto a typed table class and row class. The constructor
 * resolves each column handle by name, and each row property reads or writes its column on Parent
 * at the row's RecordNumber. The id and the label pointer are integers, and the label is a string.
 */
using System;
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_TALKGROUP_SET : DataSchemaItem<DSDBM_TALKGROUP_SETRow>
    {
        public readonly IdbField DSDBM_TALKGROUP_SET_ID;
        public readonly IdbField DSDBM_TALKGROUP_SET_LABEL_POINTER;
        public readonly IdbField DSDBM_TALKGROUP_SET_VFIELD_LABEL;
        public DSDBM_TALKGROUP_SET(IdbPartition partition) : base(201, partition)
        {
            DSDBM_TALKGROUP_SET_ID = GetField("DSDBM_TALKGROUP_SET_ID");
            DSDBM_TALKGROUP_SET_LABEL_POINTER = GetField("DSDBM_TALKGROUP_SET_LABEL_POINTER");
            DSDBM_TALKGROUP_SET_VFIELD_LABEL = GetField("DSDBM_TALKGROUP_SET_VFIELD_LABEL");
        }
    }


    public class DSDBM_TALKGROUP_SETRow : Row<DSDBM_TALKGROUP_SET>
    {
        public Int32 DSDBM_TALKGROUP_SET_ID
        {
            get
            {
                return Parent.DSDBM_TALKGROUP_SET_ID.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TALKGROUP_SET_ID.set_ValueLongUnsafe(RecordNumber,value);
            }
        }

        /// <summary>
        /// The label pointer is stored and returned as a plain integer; nothing here follows it to
        /// another table or checks what it refers to.
        /// </summary>
        public Int32 DSDBM_TALKGROUP_SET_LABEL_POINTER
        {
            get
            {
                return Parent.DSDBM_TALKGROUP_SET_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TALKGROUP_SET_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber,value);
            }
        }

        public string DSDBM_TALKGROUP_SET_VFIELD_LABEL
        {
            get
            {
                return Parent.DSDBM_TALKGROUP_SET_VFIELD_LABEL.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TALKGROUP_SET_VFIELD_LABEL.set_ValueStringUnsafe(RecordNumber,value);
            }
        }

    }
}
