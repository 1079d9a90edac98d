/*
 * Binds a five-column table to a typed table class and row class. The constructor looks up each
 * column handle by name, and each row property forwards a get or set to that handle along with the
 * row's RecordNumber. The receive and transmit frequencies and the label are strings, and the list
 * id is an integer. The channel type is an enum carried through the integer accessors, with a cast
 * in each direction.
 */
using System;
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_VIRTUAL_TRUNKED_CONTROL_CHANNELS : DataSchemaItem<DSDBM_APCO_VIRTUAL_TRUNKED_CONTROL_CHANNELSRow>
    {
        public readonly IdbField DSDBM_CC_CHANNEL_LIST_ID;
        public readonly IdbField DSDBM_APCO_CC_RX_FREQ_UI;
        public readonly IdbField DSDBM_APCO_CC_TX_FREQ_UI;
        public readonly IdbField DSDBM_APCO_CC_CHANNEL_TYPE_UI;
        public readonly IdbField DSDBM_APCO_CC_VFIELD_LABEL;
        /// <summary>
        /// These lookups run once per table object, and the row properties rely on every handle
        /// being set by the time any row is used.
        /// </summary>
        public DSDBM_APCO_VIRTUAL_TRUNKED_CONTROL_CHANNELS(IdbPartition partition) : base(1332, partition)
        {
            DSDBM_CC_CHANNEL_LIST_ID = GetField("DSDBM_CC_CHANNEL_LIST_ID");
            DSDBM_APCO_CC_RX_FREQ_UI = GetField("DSDBM_APCO_CC_RX_FREQ_UI");
            DSDBM_APCO_CC_TX_FREQ_UI = GetField("DSDBM_APCO_CC_TX_FREQ_UI");
            DSDBM_APCO_CC_CHANNEL_TYPE_UI = GetField("DSDBM_APCO_CC_CHANNEL_TYPE_UI");
            DSDBM_APCO_CC_VFIELD_LABEL = GetField("DSDBM_APCO_CC_VFIELD_LABEL");
        }
    }


    public class DSDBM_APCO_VIRTUAL_TRUNKED_CONTROL_CHANNELSRow : Row<DSDBM_APCO_VIRTUAL_TRUNKED_CONTROL_CHANNELS>
    {
        public Int32 DSDBM_CC_CHANNEL_LIST_ID
        {
            get
            {
                return Parent.DSDBM_CC_CHANNEL_LIST_ID.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_CC_CHANNEL_LIST_ID.set_ValueLongUnsafe(RecordNumber,value);
            }
        }

        public string DSDBM_APCO_CC_RX_FREQ_UI
        {
            get
            {
                return Parent.DSDBM_APCO_CC_RX_FREQ_UI.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_APCO_CC_RX_FREQ_UI.set_ValueStringUnsafe(RecordNumber,value);
            }
        }

        public string DSDBM_APCO_CC_TX_FREQ_UI
        {
            get
            {
                return Parent.DSDBM_APCO_CC_TX_FREQ_UI.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_APCO_CC_TX_FREQ_UI.set_ValueStringUnsafe(RecordNumber,value);
            }
        }

        public pscvcc_controlChannelType_t DSDBM_APCO_CC_CHANNEL_TYPE_UI
        {
            get
            {
                // The cast from the stored integer is unchecked, so an out-of-range number yields
                // an unnamed enum value rather than an error. The setter casts back to Int32 so
                // that it can use the same integer accessor pair.
                return (pscvcc_controlChannelType_t) Parent.DSDBM_APCO_CC_CHANNEL_TYPE_UI.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_APCO_CC_CHANNEL_TYPE_UI.set_ValueLongUnsafe(RecordNumber, (Int32)value);
            }
        }

        public string DSDBM_APCO_CC_VFIELD_LABEL
        {
            get
            {
                return Parent.DSDBM_APCO_CC_VFIELD_LABEL.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_APCO_CC_VFIELD_LABEL.set_ValueStringUnsafe(RecordNumber,value);
            }
        }

    }
}
