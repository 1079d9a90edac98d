/*
 * Declares the table class for a talkgroup table together with its column handles. The constructor
 * hands a fixed numeric value and the partition to the base class, then fetches each column handle
 * by name into a readonly field. The class itself reads and writes no data; code that holds an
 * instance works through these public handles, each bound once at construction. The columns fall
 * into two groups: plain talkgroup columns, and a second group whose names carry VIRTUAL, VFIELD
 * or VIRTUAL_TG.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_TALKGROUP : DataSchemaItem<DSDBM_TALKGROUPRow>
    {
        public readonly IdbField DSDBM_TALKGROUP_ID;
        public readonly IdbField DSDBM_TALKGROUP_MEMBER_SET_ID;
        public readonly IdbField DSDBM_TALKGROUP_LABEL_POINTER;
        public readonly IdbField DSDBM_TALKGROUP_ENCRYPT_MODE;
        public readonly IdbField DSDBM_TALKGROUP_ENCRYPT_KEY_REFERENCE;
        public readonly IdbField DSDBM_TALKGROUP_ENCRYPT_KEY_SELECTABLE;
        public readonly IdbField DSDBM_TALKGROUP_FALLBACK_ENABLE;
        public readonly IdbField DSDBM_TALKGROUP_FALLBACK_CHANNEL;
        public readonly IdbField DSDBM_TALKGROUP_FAILSOFT_RX_FREQUENCY;
        public readonly IdbField DSDBM_TALKGROUP_FAILSOFT_TX_FREQUENCY;
        /// <summary>
        /// The virtual columns from here on are fetched exactly like the plain ones, and nothing in
        /// this class links a virtual column to its plain counterpart.
        /// </summary>
        public readonly IdbField DSDBM_VIRTUAL_TALKGROUP_ID;
        public readonly IdbField DSDBM_VIRTUAL_TALKGROUP_ID_HEX;
        public readonly IdbField DSDBM_VIRTUAL_TALKGROUP_LABEL;
        public readonly IdbField DSDBM_VIRTUAL_TG_TX_FREQ_UI;
        public readonly IdbField DSDBM_VIRTUAL_TG_RX_FREQ_UI;
        public readonly IdbField DSDBM_VIRTUAL_TG_ENCRYPTION_MODE;
        public readonly IdbField DSDBM_VIRTUAL_TG_ENCRYPTION_KEY_SELECTABLE;
        public readonly IdbField DSDBM_TALKGROUP_VFIELD_ENCR_KEY;
        public readonly IdbField DSDBM_VIRTUAL_TG_FAILSOFT_ZONE;
        public readonly IdbField DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL;
        /// <summary>
        /// This handle and the VFIELD key handle above are fetched under different names and kept
        /// as separate fields, so setting one does not go through the other.
        /// </summary>
        public readonly IdbField DSDBM_TALKGROUP_VIRTUAL_ENCR_KEY;
        public readonly IdbField DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID;
        /// <summary>
        /// Every handle is assigned here and nowhere else, since readonly fields can only be set in
        /// a constructor. Adding a column means adding both a field and a GetField line whose
        /// string matches the column name exactly.
        /// </summary>
        public DSDBM_TALKGROUP(IdbPartition partition) : base(202, partition)
        {
            DSDBM_TALKGROUP_ID = GetField("DSDBM_TALKGROUP_ID");
            DSDBM_TALKGROUP_MEMBER_SET_ID = GetField("DSDBM_TALKGROUP_MEMBER_SET_ID");
            DSDBM_TALKGROUP_LABEL_POINTER = GetField("DSDBM_TALKGROUP_LABEL_POINTER");
            DSDBM_TALKGROUP_ENCRYPT_MODE = GetField("DSDBM_TALKGROUP_ENCRYPT_MODE");
            DSDBM_TALKGROUP_ENCRYPT_KEY_REFERENCE = GetField("DSDBM_TALKGROUP_ENCRYPT_KEY_REFERENCE");
            DSDBM_TALKGROUP_ENCRYPT_KEY_SELECTABLE = GetField("DSDBM_TALKGROUP_ENCRYPT_KEY_SELECTABLE");
            DSDBM_TALKGROUP_FALLBACK_ENABLE = GetField("DSDBM_TALKGROUP_FALLBACK_ENABLE");
            DSDBM_TALKGROUP_FALLBACK_CHANNEL = GetField("DSDBM_TALKGROUP_FALLBACK_CHANNEL");
            DSDBM_TALKGROUP_FAILSOFT_RX_FREQUENCY = GetField("DSDBM_TALKGROUP_FAILSOFT_RX_FREQUENCY");
            DSDBM_TALKGROUP_FAILSOFT_TX_FREQUENCY = GetField("DSDBM_TALKGROUP_FAILSOFT_TX_FREQUENCY");
            DSDBM_VIRTUAL_TALKGROUP_ID = GetField("DSDBM_VIRTUAL_TALKGROUP_ID");
            DSDBM_VIRTUAL_TALKGROUP_ID_HEX = GetField("DSDBM_VIRTUAL_TALKGROUP_ID_HEX");
            DSDBM_VIRTUAL_TALKGROUP_LABEL = GetField("DSDBM_VIRTUAL_TALKGROUP_LABEL");
            DSDBM_VIRTUAL_TG_TX_FREQ_UI = GetField("DSDBM_VIRTUAL_TG_TX_FREQ_UI");
            DSDBM_VIRTUAL_TG_RX_FREQ_UI = GetField("DSDBM_VIRTUAL_TG_RX_FREQ_UI");
            DSDBM_VIRTUAL_TG_ENCRYPTION_MODE = GetField("DSDBM_VIRTUAL_TG_ENCRYPTION_MODE");
            DSDBM_VIRTUAL_TG_ENCRYPTION_KEY_SELECTABLE = GetField("DSDBM_VIRTUAL_TG_ENCRYPTION_KEY_SELECTABLE");
            DSDBM_TALKGROUP_VFIELD_ENCR_KEY = GetField("DSDBM_TALKGROUP_VFIELD_ENCR_KEY");
            DSDBM_VIRTUAL_TG_FAILSOFT_ZONE = GetField("DSDBM_VIRTUAL_TG_FAILSOFT_ZONE");
            DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL = GetField("DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL");
            DSDBM_TALKGROUP_VIRTUAL_ENCR_KEY = GetField("DSDBM_TALKGROUP_VIRTUAL_ENCR_KEY");
            DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID = GetField("DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID");
        }
    }
}
