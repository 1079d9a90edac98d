/*
 * Gives typed access to a three-column table. The constructor resolves the column handles by name,
 * and each row property forwards a get or set to its column on the Parent table at the row's
 * RecordNumber. The two integer columns use the long accessors and the one text column uses the
 * string accessors.
 */
using System;
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_VIRTUAL_TERMINAL_REPEATER_CHANNEL_LIST : DataSchemaItem<DSDBM_APCO_VIRTUAL_TERMINAL_REPEATER_CHANNEL_LISTRow>
    {
        public readonly IdbField DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID;
        public readonly IdbField DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER;
        public readonly IdbField DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI;
        /// <summary>
        /// Each GetField name must match the stored column name exactly. The row properties below
        /// depend on these handles being set here, the only place a readonly field can be assigned.
        /// </summary>
        public DSDBM_APCO_VIRTUAL_TERMINAL_REPEATER_CHANNEL_LIST(IdbPartition partition) : base(1338, partition)
        {
            DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID = GetField("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID");
            DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER = GetField("DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER");
            DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI = GetField("DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI");
        }
    }


    public class DSDBM_APCO_VIRTUAL_TERMINAL_REPEATER_CHANNEL_LISTRow : Row<DSDBM_APCO_VIRTUAL_TERMINAL_REPEATER_CHANNEL_LIST>
    {
        public Int32 DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID
        {
            get
            {
                return Parent.DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID.set_ValueLongUnsafe(RecordNumber,value);
            }
        }

        public Int32 DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER
        {
            get
            {
                return Parent.DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER.set_ValueLongUnsafe(RecordNumber,value);
            }
        }

        /// <summary>
        /// The frequency is kept as text, so the getter returns whatever string was stored, with no
        /// parsing or range check in either direction.
        /// </summary>
        public string DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI
        {
            get
            {
                return Parent.DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI.set_ValueStringUnsafe(RecordNumber,value);
            }
        }

    }
}
