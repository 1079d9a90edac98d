/*
 * Resolves the column handles of a network parameters table for one partition. The constructor
 * passes the fixed number 105 to the base class and fetches each of the 41 columns by name into a
 * readonly IdbField. After construction these handles are the only state the class holds, and its
 * generic argument ties the table to the DSDBM_MPT_NETWORK_PARAMSRow type.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Declares only handles and a constructor. Reading or writing a value means calling a handle
    /// with a record number chosen by the caller, as the Row classes in the other tables do.
    /// </summary>
    public class DSDBM_MPT_NETWORK_PARAMS : DataSchemaItem<DSDBM_MPT_NETWORK_PARAMSRow>
    {
        public readonly IdbField DSDBM_MPT_NZ1;
        public readonly IdbField DSDBM_MPT_NZ2;
        public readonly IdbField DSDBM_MPT_TS;
        /// <summary>
        /// Each CONTINUOUS and TIMESHARED pair is two independent columns with their own handles,
        /// so writing one leaves the other unchanged.
        /// </summary>
        public readonly IdbField DSDBM_MPT_NC1_CONTINUOUS;
        public readonly IdbField DSDBM_MPT_NC1_TIMESHARED;
        public readonly IdbField DSDBM_MPT_NC2_CONTINUOUS;
        public readonly IdbField DSDBM_MPT_NC2_TIMESHARED;
        public readonly IdbField DSDBM_MPT_NV_CONTINUOUS;
        public readonly IdbField DSDBM_MPT_NV_TIMESHARED;
        public readonly IdbField DSDBM_MPT_NX1_CONTINUOUS;
        public readonly IdbField DSDBM_MPT_NX1_TIMESHARED;
        public readonly IdbField DSDBM_MPT_NX2_CONTINUOUS;
        public readonly IdbField DSDBM_MPT_NX2_TIMESHARED;
        public readonly IdbField DSDBM_MPT_NW;
        public readonly IdbField DSDBM_MPT_ND1;
        public readonly IdbField DSDBM_MPT_ND2;
        public readonly IdbField DSDBM_MPT_NE;
        public readonly IdbField DSDBM_MPT_NR;
        public readonly IdbField DSDBM_MPT_TC;
        public readonly IdbField DSDBM_MPT_TD;
        public readonly IdbField DSDBM_MPT_TJ;
        public readonly IdbField DSDBM_MPT_TN;
        public readonly IdbField DSDBM_MPT_TT;
        public readonly IdbField DSDBM_MPT_TA;
        public readonly IdbField DSDBM_MPT_TB;
        public readonly IdbField DSDBM_MPT_TP;
        public readonly IdbField DSDBM_MPT_TW;
        public readonly IdbField DSDBM_MPT_TL;
        public readonly IdbField DSDBM_MPT_TH;
        public readonly IdbField DSDBM_MPT_NS;
        public readonly IdbField DSDBM_MPT_LM1;
        public readonly IdbField DSDBM_MPT_LM2;
        public readonly IdbField DSDBM_MPT_LM3;
        public readonly IdbField DSDBM_MPT_LM4;
        public readonly IdbField DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID;
        public readonly IdbField DSDBM_MPT_L0_THRESHOLD;
        public readonly IdbField DSDBM_MPT_L2_THRESHOLD;
        public readonly IdbField DSDBM_MPT_DMR_TF;
        public readonly IdbField DSDBM_MPT_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL;
        /// <summary>
        /// DSDBM_MPT_TL, DSDBM_MPT_TL_MINS and DSDBM_MPT_TL_SECS are three separate columns, each
        /// fetched on its own; nothing in this class derives one from the others.
        /// </summary>
        public readonly IdbField DSDBM_MPT_TL_MINS;
        public readonly IdbField DSDBM_MPT_TL_SECS;

        /// <summary>
        /// This is the only place the handles can be assigned, since they are readonly. A field
        /// whose lookup line is dropped keeps its default of null for the object's whole life.
        /// </summary>
        public DSDBM_MPT_NETWORK_PARAMS(IdbPartition partition) : base(105, partition)
        {
            // Each string literal repeats its field name exactly. Adding a column means adding
            // both a field and a lookup line here with the same spelling.
            DSDBM_MPT_NZ1 = GetField("DSDBM_MPT_NZ1");
            DSDBM_MPT_NZ2 = GetField("DSDBM_MPT_NZ2");
            DSDBM_MPT_TS = GetField("DSDBM_MPT_TS");
            DSDBM_MPT_NC1_CONTINUOUS = GetField("DSDBM_MPT_NC1_CONTINUOUS");
            DSDBM_MPT_NC1_TIMESHARED = GetField("DSDBM_MPT_NC1_TIMESHARED");
            DSDBM_MPT_NC2_CONTINUOUS = GetField("DSDBM_MPT_NC2_CONTINUOUS");
            DSDBM_MPT_NC2_TIMESHARED = GetField("DSDBM_MPT_NC2_TIMESHARED");
            DSDBM_MPT_NV_CONTINUOUS = GetField("DSDBM_MPT_NV_CONTINUOUS");
            DSDBM_MPT_NV_TIMESHARED = GetField("DSDBM_MPT_NV_TIMESHARED");
            DSDBM_MPT_NX1_CONTINUOUS = GetField("DSDBM_MPT_NX1_CONTINUOUS");
            DSDBM_MPT_NX1_TIMESHARED = GetField("DSDBM_MPT_NX1_TIMESHARED");
            DSDBM_MPT_NX2_CONTINUOUS = GetField("DSDBM_MPT_NX2_CONTINUOUS");
            DSDBM_MPT_NX2_TIMESHARED = GetField("DSDBM_MPT_NX2_TIMESHARED");
            DSDBM_MPT_NW = GetField("DSDBM_MPT_NW");
            DSDBM_MPT_ND1 = GetField("DSDBM_MPT_ND1");
            DSDBM_MPT_ND2 = GetField("DSDBM_MPT_ND2");
            DSDBM_MPT_NE = GetField("DSDBM_MPT_NE");
            DSDBM_MPT_NR = GetField("DSDBM_MPT_NR");
            DSDBM_MPT_TC = GetField("DSDBM_MPT_TC");
            DSDBM_MPT_TD = GetField("DSDBM_MPT_TD");
            DSDBM_MPT_TJ = GetField("DSDBM_MPT_TJ");
            DSDBM_MPT_TN = GetField("DSDBM_MPT_TN");
            DSDBM_MPT_TT = GetField("DSDBM_MPT_TT");
            DSDBM_MPT_TA = GetField("DSDBM_MPT_TA");
            DSDBM_MPT_TB = GetField("DSDBM_MPT_TB");
            DSDBM_MPT_TP = GetField("DSDBM_MPT_TP");
            DSDBM_MPT_TW = GetField("DSDBM_MPT_TW");
            DSDBM_MPT_TL = GetField("DSDBM_MPT_TL");
            DSDBM_MPT_TH = GetField("DSDBM_MPT_TH");
            DSDBM_MPT_NS = GetField("DSDBM_MPT_NS");
            DSDBM_MPT_LM1 = GetField("DSDBM_MPT_LM1");
            DSDBM_MPT_LM2 = GetField("DSDBM_MPT_LM2");
            DSDBM_MPT_LM3 = GetField("DSDBM_MPT_LM3");
            DSDBM_MPT_LM4 = GetField("DSDBM_MPT_LM4");
            // The network ID column's name includes this table's name, and the other tables here
            // use differently spelled network ID columns, so a lookup string cannot be copied from
            // one table to another.
            DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID = GetField("DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID");
            DSDBM_MPT_L0_THRESHOLD = GetField("DSDBM_MPT_L0_THRESHOLD");
            DSDBM_MPT_L2_THRESHOLD = GetField("DSDBM_MPT_L2_THRESHOLD");
            DSDBM_MPT_DMR_TF = GetField("DSDBM_MPT_DMR_TF");
            DSDBM_MPT_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL = GetField("DSDBM_MPT_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL");
            DSDBM_MPT_TL_MINS = GetField("DSDBM_MPT_TL_MINS");
            DSDBM_MPT_TL_SECS = GetField("DSDBM_MPT_TL_SECS");
        }
    }
}
