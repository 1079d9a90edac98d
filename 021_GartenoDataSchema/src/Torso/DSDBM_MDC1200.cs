/*
 * Binds a fifteen-column settings table: the constructor resolves each column handle once, and row
 * properties read or write the record at RecordNumber through the Parent's handles. Columns come
 * in three storage kinds: plain integers, integers cast to and from dsdbm_enable_t, and strings.
 * The accessor each property uses follows its kind. Several values appear twice, once as an int
 * and once as a string named with _HEX, and the code keeps no link between the two.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Column handles are public readonly, so other code can use them directly, but they cannot be
    /// reassigned once the constructor ends.
    /// </summary>
    public class DSDBM_MDC1200 : DataSchemaItem<DSDBM_MDC1200Row>
    {
        
        public readonly Types.IdbField DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID;
        public readonly Types.IdbField DSDBM_MDC1200_LEAD_IN_DELAY;
        public readonly Types.IdbField DSDBM_MDC1200_LEAD_OUT_DELAY;
        public readonly Types.IdbField DSDBM_MDC1200_RADIO_ID;
        public readonly Types.IdbField DSDBM_MDC1200_INHIBIT_ENABLE;
        public readonly Types.IdbField DSDBM_MDC1200_UNINHIBIT_ENABLE;
        public readonly Types.IdbField DSDBM_MDC1200_RADIO_ID_HEX;
        public readonly Types.IdbField DSDBM_MDC1200_ANI_SEQUENCE_HEX;
        public readonly Types.IdbField DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX;
        public readonly Types.IdbField DSDBM_MDC1200_STUN_SEQUENCE_HEX;
        public readonly Types.IdbField DSDBM_MDC1200_REVIVE_SEQUENCE_HEX;
        public readonly Types.IdbField DSDBM_MDC1200_STUN_ACK_SEQUENCE_HEX;
        public readonly Types.IdbField DSDBM_MDC1200_REVIVE_ACK_SEQUENCE_HEX;
        public readonly Types.IdbField DSDBM_NETWORK_MDC_DECODE_ENABLED_UI;
        public readonly Types.IdbField DSDBM_MDC_TONE_BLANKING_ENABLED_UI;

        /// <summary>
        /// Passes 146 and the partition to the base, whose constructor C# runs before this body, so
        /// every GetField call here comes after the base is built.
        /// </summary>
        public DSDBM_MDC1200(Types.IdbPartition partition) : base(146, partition)
        {
            DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID = GetField("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID");
			DSDBM_MDC1200_LEAD_IN_DELAY = GetField("DSDBM_MDC1200_LEAD_IN_DELAY");
			DSDBM_MDC1200_LEAD_OUT_DELAY = GetField("DSDBM_MDC1200_LEAD_OUT_DELAY");
			DSDBM_MDC1200_RADIO_ID = GetField("DSDBM_MDC1200_RADIO_ID");
			DSDBM_MDC1200_INHIBIT_ENABLE = GetField("DSDBM_MDC1200_INHIBIT_ENABLE");
			DSDBM_MDC1200_UNINHIBIT_ENABLE = GetField("DSDBM_MDC1200_UNINHIBIT_ENABLE");
			DSDBM_MDC1200_RADIO_ID_HEX = GetField("DSDBM_MDC1200_RADIO_ID_HEX");
			DSDBM_MDC1200_ANI_SEQUENCE_HEX = GetField("DSDBM_MDC1200_ANI_SEQUENCE_HEX");
			DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX = GetField("DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX");
			DSDBM_MDC1200_STUN_SEQUENCE_HEX = GetField("DSDBM_MDC1200_STUN_SEQUENCE_HEX");
			DSDBM_MDC1200_REVIVE_SEQUENCE_HEX = GetField("DSDBM_MDC1200_REVIVE_SEQUENCE_HEX");
			DSDBM_MDC1200_STUN_ACK_SEQUENCE_HEX = GetField("DSDBM_MDC1200_STUN_ACK_SEQUENCE_HEX");
			DSDBM_MDC1200_REVIVE_ACK_SEQUENCE_HEX = GetField("DSDBM_MDC1200_REVIVE_ACK_SEQUENCE_HEX");
			DSDBM_NETWORK_MDC_DECODE_ENABLED_UI = GetField("DSDBM_NETWORK_MDC_DECODE_ENABLED_UI");
			DSDBM_MDC_TONE_BLANKING_ENABLED_UI = GetField("DSDBM_MDC_TONE_BLANKING_ENABLED_UI");
        }
    }

    public class DSDBM_MDC1200Row : Row<DSDBM_MDC1200>
    {

        public int DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID
        {
            get { return Parent.DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// Lead-in and lead-out delays are separate int columns, and this code applies no unit or
        /// range to them. Any int, including a negative one, is written as given.
        /// </summary>
        public int DSDBM_MDC1200_LEAD_IN_DELAY
        {
            get { return Parent.DSDBM_MDC1200_LEAD_IN_DELAY.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MDC1200_LEAD_IN_DELAY.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_MDC1200_LEAD_OUT_DELAY
        {
            get { return Parent.DSDBM_MDC1200_LEAD_OUT_DELAY.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MDC1200_LEAD_OUT_DELAY.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// The numeric radio id and DSDBM_MDC1200_RADIO_ID_HEX are independent columns. For
        /// example, setting 4660 here leaves the string holding its old text, so a caller who
        /// updates the id must set both.
        /// </summary>
        public int DSDBM_MDC1200_RADIO_ID
        {
            get { return Parent.DSDBM_MDC1200_RADIO_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MDC1200_RADIO_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// The int column is cast to dsdbm_enable_t with no check, so a stored value outside the
        /// enum's members is returned as an unnamed value rather than raising an error. The setter
        /// writes the member's underlying int.
        /// </summary>
        public dsdbm_enable_t DSDBM_MDC1200_INHIBIT_ENABLE
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MDC1200_INHIBIT_ENABLE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MDC1200_INHIBIT_ENABLE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        /// <summary>
        /// This flag is a column apart from the inhibit flag, so both can be set to the same state,
        /// and nothing here rejects that combination.
        /// </summary>
        public dsdbm_enable_t DSDBM_MDC1200_UNINHIBIT_ENABLE
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MDC1200_UNINHIBIT_ENABLE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MDC1200_UNINHIBIT_ENABLE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        /// <summary>
        /// Held as a string, so this code does no parsing or format check, and text in any form is
        /// stored and returned unchanged.
        /// </summary>
        public string DSDBM_MDC1200_RADIO_ID_HEX
        {
            get { return Parent.DSDBM_MDC1200_RADIO_ID_HEX.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_MDC1200_RADIO_ID_HEX.set_ValueStringUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// The sequence columns are all strings, read and written whole through the String
        /// accessors. The stun and revive values and their acknowledgements are four separate
        /// columns with nothing linking them.
        /// </summary>
        public string DSDBM_MDC1200_ANI_SEQUENCE_HEX
        {
            get { return Parent.DSDBM_MDC1200_ANI_SEQUENCE_HEX.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_MDC1200_ANI_SEQUENCE_HEX.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public string DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX
        {
            get { return Parent.DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public string DSDBM_MDC1200_STUN_SEQUENCE_HEX
        {
            get { return Parent.DSDBM_MDC1200_STUN_SEQUENCE_HEX.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_MDC1200_STUN_SEQUENCE_HEX.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public string DSDBM_MDC1200_REVIVE_SEQUENCE_HEX
        {
            get { return Parent.DSDBM_MDC1200_REVIVE_SEQUENCE_HEX.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_MDC1200_REVIVE_SEQUENCE_HEX.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public string DSDBM_MDC1200_STUN_ACK_SEQUENCE_HEX
        {
            get { return Parent.DSDBM_MDC1200_STUN_ACK_SEQUENCE_HEX.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_MDC1200_STUN_ACK_SEQUENCE_HEX.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public string DSDBM_MDC1200_REVIVE_ACK_SEQUENCE_HEX
        {
            get { return Parent.DSDBM_MDC1200_REVIVE_ACK_SEQUENCE_HEX.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_MDC1200_REVIVE_ACK_SEQUENCE_HEX.set_ValueStringUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// Both _UI flags use the same int-to-dsdbm_enable_t cast as the inhibit flags and share
        /// its unchecked handling of unknown values.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_MDC_DECODE_ENABLED_UI
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_NETWORK_MDC_DECODE_ENABLED_UI.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_MDC_DECODE_ENABLED_UI.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public dsdbm_enable_t DSDBM_MDC_TONE_BLANKING_ENABLED_UI
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MDC_TONE_BLANKING_ENABLED_UI.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MDC_TONE_BLANKING_ENABLED_UI.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
    }
}
