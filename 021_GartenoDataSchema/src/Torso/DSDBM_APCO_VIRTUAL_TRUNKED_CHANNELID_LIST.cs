/*
 * Exposes a seven-column table as a table class and row class pair. The table class resolves one
 * handle per column when it is built, and each row reads or writes its own record by passing
 * RecordNumber to the matching handle on Parent. Two columns are integers, four are strings, and
 * one is an enum stored as an integer, so each property picks the long or string accessor by its
 * declared type. Nothing is cached in a row, so a value set through one row object is what any
 * other row object for the same table and record reads next.
 */
using System;
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_VIRTUAL_TRUNKED_CHANNELID_LIST : DataSchemaItem<DSDBM_APCO_VIRTUAL_TRUNKED_CHANNELID_LISTRow>
    {
        public readonly IdbField DSDBM_CHANNEL_PROFILE_ID;
        public readonly IdbField DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER;
        public readonly IdbField DSDBM_APCO_TRUNKED_CHANNEL_LABEL;
        public readonly IdbField DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI;
        public readonly IdbField DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI;
        public readonly IdbField DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI;
        public readonly IdbField DSDBM_APCO_TRUNKED_CHANNEL_TYPE;
        /// <summary>
        /// Each name string has to match the column name used by the table, because the row class
        /// reaches every column only through these readonly handles.
        /// </summary>
        public DSDBM_APCO_VIRTUAL_TRUNKED_CHANNELID_LIST(IdbPartition partition) : base(1331, partition)
        {
            DSDBM_CHANNEL_PROFILE_ID = GetField("DSDBM_CHANNEL_PROFILE_ID");
            DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER = GetField("DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER");
            DSDBM_APCO_TRUNKED_CHANNEL_LABEL = GetField("DSDBM_APCO_TRUNKED_CHANNEL_LABEL");
            DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI = GetField("DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI");
            DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI = GetField("DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI");
            DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI = GetField("DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI");
            DSDBM_APCO_TRUNKED_CHANNEL_TYPE = GetField("DSDBM_APCO_TRUNKED_CHANNEL_TYPE");
        }
    }


    /// <summary>
    /// Every property reads or writes live through Parent at RecordNumber, so a row object is only
    /// as valid as the record number it carries.
    /// </summary>
    public class DSDBM_APCO_VIRTUAL_TRUNKED_CHANNELID_LISTRow : Row<DSDBM_APCO_VIRTUAL_TRUNKED_CHANNELID_LIST>
    {
        public Int32 DSDBM_CHANNEL_PROFILE_ID
        {
            get
            {
                return Parent.DSDBM_CHANNEL_PROFILE_ID.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_CHANNEL_PROFILE_ID.set_ValueLongUnsafe(RecordNumber,value);
            }
        }

        public Int32 DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER
        {
            get
            {
                return Parent.DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER.set_ValueLongUnsafe(RecordNumber,value);
            }
        }

        public string DSDBM_APCO_TRUNKED_CHANNEL_LABEL
        {
            get
            {
                return Parent.DSDBM_APCO_TRUNKED_CHANNEL_LABEL.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_APCO_TRUNKED_CHANNEL_LABEL.set_ValueStringUnsafe(RecordNumber,value);
            }
        }

        /// <summary>
        /// The base frequency, spacing and transmit offset columns are all strings, so no numeric
        /// conversion or range check happens here on the way in or out.
        /// </summary>
        public string DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI
        {
            get
            {
                return Parent.DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI.set_ValueStringUnsafe(RecordNumber,value);
            }
        }

        public string DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI
        {
            get
            {
                return Parent.DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI.set_ValueStringUnsafe(RecordNumber,value);
            }
        }

        public string DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI
        {
            get
            {
                return Parent.DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI.set_ValueStringUnsafe(RecordNumber,value);
            }
        }

        public cpapcv_trunkedChannelType_t DSDBM_APCO_TRUNKED_CHANNEL_TYPE
        {
            get
            {
                // The cast does not validate, so any stored integer comes back as a
                // cpapcv_trunkedChannelType_t, including one that names no member.
                return (cpapcv_trunkedChannelType_t) Parent.DSDBM_APCO_TRUNKED_CHANNEL_TYPE.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                // Writes the enum's underlying number; the explicit Int32 cast is required because
                // C# enums do not convert to integers implicitly.
                Parent.DSDBM_APCO_TRUNKED_CHANNEL_TYPE.set_ValueLongUnsafe(RecordNumber, (Int32)value);
            }
        }

    }
}
