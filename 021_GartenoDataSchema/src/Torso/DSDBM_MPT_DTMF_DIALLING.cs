/*
 * Exposes the DTMF dialling data schema item and typed access to each record's settings. The item
 * class passes 111 and the partition to its base, then resolves eight named field handles once.
 * Each row property reads or writes one cell through those handles at the row's RecordNumber. Two
 * settings are dsdbm_enable_t switches converted by cast, and the other six are plain int values
 * passed through unchanged.
 */
namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// DTMF Dialling
    ///
    /// <para>
    /// Array entry type is DSDBM_MPT_DTMF_DIALLINGRow ( <seealso cref="Garteno.DataSchema.Torso.DSDBM_MPT_DTMF_DIALLINGRow" /> )
    /// </para>
    /// </summary>
    public class DSDBM_MPT_DTMF_DIALLING : DataSchemaItem<DSDBM_MPT_DTMF_DIALLINGRow>
    {
        /// <summary>
        /// These readonly handles are assigned only in the constructor and shared by all rows. Each
        /// row selects its own cell by record number.
        /// </summary>
        public readonly Types.IdbField DSDBM_MPT_DTMF_DIALLING_ENABLED;
        public readonly Types.IdbField DSDBM_MPT_DTMF_DIALLING_STANDARD_TONE_PERIOD;
        public readonly Types.IdbField DSDBM_MPT_DTMF_DIALLING_SPECIAL_TONE_PERIOD;
        public readonly Types.IdbField DSDBM_MPT_DTMF_DIALLING_INTERTONE_GAP_PERIOD;
        public readonly Types.IdbField DSDBM_MPT_DTMF_DIALLING_LEAD_IN_DELAY;
        public readonly Types.IdbField DSDBM_MPT_DTMF_DIALLING_INTERTONE_TX_HOLD_TIME;
        public readonly Types.IdbField DSDBM_MPT_DTMF_DIALLING_NETWORK_ID;
        public readonly Types.IdbField DSDBM_MPT_DTMF_DIALLING_WITH_PTT_ENABLED;

        /// <summary>
        /// GetField runs after the base constructor has received 111 and the partition. Each string
        /// must equal the schema column name, and the strings mirror the member names, so keep the
        /// two in step when editing.
        /// </summary>
        public DSDBM_MPT_DTMF_DIALLING(Types.IdbPartition partition)
            : base(111, partition)
        {
            DSDBM_MPT_DTMF_DIALLING_ENABLED = GetField("DSDBM_MPT_DTMF_DIALLING_ENABLED");
            DSDBM_MPT_DTMF_DIALLING_STANDARD_TONE_PERIOD = GetField("DSDBM_MPT_DTMF_DIALLING_STANDARD_TONE_PERIOD");
            DSDBM_MPT_DTMF_DIALLING_SPECIAL_TONE_PERIOD = GetField("DSDBM_MPT_DTMF_DIALLING_SPECIAL_TONE_PERIOD");
            DSDBM_MPT_DTMF_DIALLING_INTERTONE_GAP_PERIOD = GetField("DSDBM_MPT_DTMF_DIALLING_INTERTONE_GAP_PERIOD");
            DSDBM_MPT_DTMF_DIALLING_LEAD_IN_DELAY = GetField("DSDBM_MPT_DTMF_DIALLING_LEAD_IN_DELAY");
            DSDBM_MPT_DTMF_DIALLING_INTERTONE_TX_HOLD_TIME = GetField("DSDBM_MPT_DTMF_DIALLING_INTERTONE_TX_HOLD_TIME");
            DSDBM_MPT_DTMF_DIALLING_NETWORK_ID = GetField("DSDBM_MPT_DTMF_DIALLING_NETWORK_ID");
            DSDBM_MPT_DTMF_DIALLING_WITH_PTT_ENABLED = GetField("DSDBM_MPT_DTMF_DIALLING_WITH_PTT_ENABLED");
        }
    }

    /// <summary>
    /// This array entry type if for data schema items of type DSDBM_MPT_DTMF_DIALLING ( <seealso
    /// cref="Garteno.DataSchema.Torso.DSDBM_MPT_DTMF_DIALLING" /> )
    /// </summary>
    public class DSDBM_MPT_DTMF_DIALLINGRow : Row<DSDBM_MPT_DTMF_DIALLING>
    {
        /// <summary>
        /// The value is cast to dsdbm_enable_t on read and back to int on write. There is no range
        /// check, so any stored integer makes the round trip unchanged.
        /// </summary>
        public dsdbm_enable_t DSDBM_MPT_DTMF_DIALLING_ENABLED
        {
            get
            {
                return (dsdbm_enable_t) Parent.DSDBM_MPT_DTMF_DIALLING_ENABLED.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_DTMF_DIALLING_ENABLED.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        /// <summary>
        /// The int settings need no cast. The getter returns the accessor's result as it is, and
        /// the setter passes value straight through, so this code applies no unit conversion or
        /// bounds check to a period or delay.
        /// </summary>
        public int DSDBM_MPT_DTMF_DIALLING_STANDARD_TONE_PERIOD
        {
            get
            {
                return Parent.DSDBM_MPT_DTMF_DIALLING_STANDARD_TONE_PERIOD.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_DTMF_DIALLING_STANDARD_TONE_PERIOD.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public int DSDBM_MPT_DTMF_DIALLING_SPECIAL_TONE_PERIOD
        {
            get
            {
                return Parent.DSDBM_MPT_DTMF_DIALLING_SPECIAL_TONE_PERIOD.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_DTMF_DIALLING_SPECIAL_TONE_PERIOD.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public int DSDBM_MPT_DTMF_DIALLING_INTERTONE_GAP_PERIOD
        {
            get
            {
                return Parent.DSDBM_MPT_DTMF_DIALLING_INTERTONE_GAP_PERIOD.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_DTMF_DIALLING_INTERTONE_GAP_PERIOD.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public int DSDBM_MPT_DTMF_DIALLING_LEAD_IN_DELAY
        {
            get
            {
                return Parent.DSDBM_MPT_DTMF_DIALLING_LEAD_IN_DELAY.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_DTMF_DIALLING_LEAD_IN_DELAY.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public int DSDBM_MPT_DTMF_DIALLING_INTERTONE_TX_HOLD_TIME
        {
            get
            {
                return Parent.DSDBM_MPT_DTMF_DIALLING_INTERTONE_TX_HOLD_TIME.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_DTMF_DIALLING_INTERTONE_TX_HOLD_TIME.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        /// <summary>
        /// The network ID is read and written as a plain int, just like the timing values. This
        /// code does not look it up or validate it against any other item.
        /// </summary>
        public int DSDBM_MPT_DTMF_DIALLING_NETWORK_ID
        {
            get
            {
                return Parent.DSDBM_MPT_DTMF_DIALLING_NETWORK_ID.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_DTMF_DIALLING_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        /// <summary>
        /// This second switch comes after the int settings and uses the same unchecked cast as
        /// DSDBM_MPT_DTMF_DIALLING_ENABLED. A change to one switch never touches the other.
        /// </summary>
        public dsdbm_enable_t DSDBM_MPT_DTMF_DIALLING_WITH_PTT_ENABLED
        {
            get
            {
                return (dsdbm_enable_t) Parent.DSDBM_MPT_DTMF_DIALLING_WITH_PTT_ENABLED.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_DTMF_DIALLING_WITH_PTT_ENABLED.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    }
}
