/*
 * Gives typed access to a thirteen-column table. DSDBM_DMR_NETWORK_PARAMS binds every column to an
 * IdbField by name in its constructor, which passes 166 and the partition to its base.
 * DSDBM_DMR_NETWORK_PARAMSRow exposes these columns as properties of one record. Eleven of them,
 * the network id and DSDBM_DMR_NW through DSDBM_DMR_TW, move as raw ints; the two STUN flags are
 * cast to and from dsdbm_enable_t. Each get or set is a single call on a Parent handle with
 * RecordNumber, so the table must be constructed before any row is used.
 */
namespace Garteno.DataSchema.Torso
{
    using Types;
    using ComVectorLib1;
    using Garteno.DataSchema;
    
    /// <summary>
    /// Thirteen readonly handles, shared by every row of this table and fixed once the constructor
    /// finishes.
    /// </summary>
    public class DSDBM_DMR_NETWORK_PARAMS : DataSchemaItem<DSDBM_DMR_NETWORK_PARAMSRow>
    {
        # region Fields

        public readonly IdbField DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID;
        public readonly IdbField DSDBM_DMR_NW;
        public readonly IdbField DSDBM_DMR_ND1;
        public readonly IdbField DSDBM_DMR_ND2;
        public readonly IdbField DSDBM_DMR_NE;
        public readonly IdbField DSDBM_DMR_NR;
        public readonly IdbField DSDBM_DMR_TC;
        public readonly IdbField DSDBM_DMR_TD;
        public readonly IdbField DSDBM_DMR_TJ;
        public readonly IdbField DSDBM_DMR_TT;
        public readonly IdbField DSDBM_DMR_TW;
        public readonly IdbField DSDBM_DMR_STUN_REQUIRES_AUTH;
        public readonly IdbField DSDBM_DMR_STUN_ENABLED;
        
        # endregion
        
        /// <summary>
        /// Lookups run only after the base constructor has received 166 and the partition. Each
        /// string equals its field's name, so the two must be renamed together.
        /// </summary>
        public DSDBM_DMR_NETWORK_PARAMS(IdbPartition partition)
                : base(166, partition)
        {
            DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID = GetField("DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID");
            DSDBM_DMR_NW = GetField("DSDBM_DMR_NW");
            DSDBM_DMR_ND1 = GetField("DSDBM_DMR_ND1");
            DSDBM_DMR_ND2 = GetField("DSDBM_DMR_ND2");
            DSDBM_DMR_NE = GetField("DSDBM_DMR_NE");
            DSDBM_DMR_NR = GetField("DSDBM_DMR_NR");
            DSDBM_DMR_TC = GetField("DSDBM_DMR_TC");
            DSDBM_DMR_TD = GetField("DSDBM_DMR_TD");
            DSDBM_DMR_TJ = GetField("DSDBM_DMR_TJ");
            DSDBM_DMR_TT = GetField("DSDBM_DMR_TT");
            DSDBM_DMR_TW = GetField("DSDBM_DMR_TW");
            DSDBM_DMR_STUN_REQUIRES_AUTH = GetField("DSDBM_DMR_STUN_REQUIRES_AUTH");
            DSDBM_DMR_STUN_ENABLED = GetField("DSDBM_DMR_STUN_ENABLED");
        }
    }

    /// <summary>
    /// These properties store no column values of their own. RecordNumber picks the record, and
    /// Parent supplies the handles.
    /// </summary>
    public class DSDBM_DMR_NETWORK_PARAMSRow : Row<DSDBM_DMR_NETWORK_PARAMS>
    {
        # region Properties

        public int DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID
        {
            get { return Parent.DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// DSDBM_DMR_NW through DSDBM_DMR_TW all follow one pattern: int in, int out, with no range
        /// check or unit conversion in this layer. The store receives whatever int the caller sets.
        /// </summary>
        public int DSDBM_DMR_NW
        {
            get { return Parent.DSDBM_DMR_NW.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_NW.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_DMR_ND1
        {
            get { return Parent.DSDBM_DMR_ND1.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_ND1.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_DMR_ND2
        {
            get { return Parent.DSDBM_DMR_ND2.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_ND2.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_DMR_NE
        {
            get { return Parent.DSDBM_DMR_NE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_NE.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_DMR_NR
        {
            get { return Parent.DSDBM_DMR_NR.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_NR.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_DMR_TC
        {
            get { return Parent.DSDBM_DMR_TC.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_TC.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_DMR_TD
        {
            get { return Parent.DSDBM_DMR_TD.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_TD.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_DMR_TJ
        {
            get { return Parent.DSDBM_DMR_TJ.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_TJ.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_DMR_TT
        {
            get { return Parent.DSDBM_DMR_TT.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_TT.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_DMR_TW
        {
            get { return Parent.DSDBM_DMR_TW.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_TW.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// Unchecked int-to-enum cast: a stored number that matches no dsdbm_enable_t member is
        /// still returned, as an undefined value. The setter writes the underlying number back.
        /// </summary>
        public dsdbm_enable_t DSDBM_DMR_STUN_REQUIRES_AUTH
        {
            get { return (dsdbm_enable_t)(Parent.DSDBM_DMR_STUN_REQUIRES_AUTH.get_ValueLongUnsafe(RecordNumber)); }
            set { Parent.DSDBM_DMR_STUN_REQUIRES_AUTH.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Read and written independently of DSDBM_DMR_STUN_REQUIRES_AUTH; neither property checks
        /// the other's value.
        /// </summary>
        public dsdbm_enable_t DSDBM_DMR_STUN_ENABLED
        {
            get { return (dsdbm_enable_t)(Parent.DSDBM_DMR_STUN_ENABLED.get_ValueLongUnsafe(RecordNumber)); }
            set { Parent.DSDBM_DMR_STUN_ENABLED.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        # endregion
    }
}
