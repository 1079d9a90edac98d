/*
 * Gives typed access to records of a schema item with nine columns. DSDBM_DIGITAL_IO_ENTRIES looks
 * up one IdbField handle per column by name when it is built over a partition. Each
 * DSDBM_DIGITAL_IO_ENTRIESRow then reads and writes its own record through those shared handles,
 * using its RecordNumber. Eight columns are strings; the op-mode column is stored as an integer
 * and exposed as rdclcm_uiOpMode_t.
 */
using XpaCore;
using System;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Types;
namespace Garteno.DataSchema.Torso
{
    public class DSDBM_DIGITAL_IO_ENTRIES : DataSchemaItem<DSDBM_DIGITAL_IO_ENTRIESRow>
    {
        public readonly IdbField DSDBM_PIN;
        public readonly IdbField DSDBM_DIRECTION;
        public readonly IdbField DSDBM_LABEL;
        public readonly IdbField DSDBM_ACTION;
        public readonly IdbField DSDBM_ACTIVE_STATE;
        public readonly IdbField DSDBM_DEBOUNCE_TIME;
        public readonly IdbField DSDBM_SIGNAL_TYPE;
        public readonly IdbField DSDBM_MIRRORED_TO;
        public readonly IdbField DSDBM_DIGIO_OP_MODE;
        /// <summary>
        /// C# runs the base constructor with 1108 and the partition before this body, so every
        /// GetField call below sees an initialised base; the readonly fields can be set only here.
        /// </summary>
        public DSDBM_DIGITAL_IO_ENTRIES(IdbPartition partition)
            : base(1108, partition)
        {
            DSDBM_PIN = GetField("Pin");
            DSDBM_DIRECTION = GetField("Direction");
            DSDBM_LABEL = GetField("Label");
            DSDBM_ACTION = GetField("Action");
            DSDBM_ACTIVE_STATE = GetField("ActiveState");
            DSDBM_DEBOUNCE_TIME = GetField("DebounceTime");
            DSDBM_SIGNAL_TYPE = GetField("SignalType");
            DSDBM_MIRRORED_TO = GetField("MirroredTo");
            // The lookups above use short stored names such as "Pin", but this one passes a string
            // equal to the member name. GetField matches the string, not the C# name, so the
            // string must stay exactly as written.
            DSDBM_DIGIO_OP_MODE = GetField("DSDBM_DIGIO_OP_MODE");
        }
    }
    /// <summary>
    /// Holds no values itself: each property forwards to the parent's field of the same name with
    /// this row's RecordNumber, so rows share handles but address different records.
    /// </summary>
    public class DSDBM_DIGITAL_IO_ENTRIESRow : Row<DSDBM_DIGITAL_IO_ENTRIES>
    {
        public string DSDBM_PIN
        {
            get { return Parent.DSDBM_PIN.get_ValueStringUnsafe(RecordNumber);}
            set { Parent.DSDBM_PIN.set_ValueStringUnsafe(RecordNumber, value);}
        }
        public string DSDBM_DIRECTION
        {
            get { return Parent.DSDBM_DIRECTION.get_ValueStringUnsafe(RecordNumber);}
            set { Parent.DSDBM_DIRECTION.set_ValueStringUnsafe(RecordNumber, value);}
        }
        public string DSDBM_LABEL
        {
            get { return Parent.DSDBM_LABEL.get_ValueStringUnsafe(RecordNumber);}
            set { Parent.DSDBM_LABEL.set_ValueStringUnsafe(RecordNumber, value);}
        }
        public string DSDBM_ACTION
        {
            get { return Parent.DSDBM_ACTION.get_ValueStringUnsafe(RecordNumber);}
            set { Parent.DSDBM_ACTION.set_ValueStringUnsafe(RecordNumber, value);}
        }
        public string DSDBM_ACTIVE_STATE
        {
            get { return Parent.DSDBM_ACTIVE_STATE.get_ValueStringUnsafe(RecordNumber);}
            set { Parent.DSDBM_ACTIVE_STATE.set_ValueStringUnsafe(RecordNumber, value);}
        }
        public string DSDBM_DEBOUNCE_TIME
        {
            get { return Parent.DSDBM_DEBOUNCE_TIME.get_ValueStringUnsafe(RecordNumber);}
            set { Parent.DSDBM_DEBOUNCE_TIME.set_ValueStringUnsafe(RecordNumber, value);}
        }
        public string DSDBM_SIGNAL_TYPE
        {
            get { return Parent.DSDBM_SIGNAL_TYPE.get_ValueStringUnsafe(RecordNumber);}
            set { Parent.DSDBM_SIGNAL_TYPE.set_ValueStringUnsafe(RecordNumber, value);}
        }
        public string DSDBM_MIRRORED_TO
        {
            get { return Parent.DSDBM_MIRRORED_TO.get_ValueStringUnsafe(RecordNumber);}
            set { Parent.DSDBM_MIRRORED_TO.set_ValueStringUnsafe(RecordNumber, value);}
        }
        public rdclcm_uiOpMode_t DSDBM_DIGIO_OP_MODE
        {
            // The stored integer is cast straight to the enum, so a number with no named member
            // still comes back as an enum value instead of failing here; the setter casts back to
            // int.
            get { return (rdclcm_uiOpMode_t)Parent.DSDBM_DIGIO_OP_MODE.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_DIGIO_OP_MODE.set_ValueLongUnsafe(RecordNumber, (int)value);}
        }
    }
}
