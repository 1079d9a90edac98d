/*
 * Declares a schema item that binds five columns, looked up as "SelcallID", "ValueTracker",
 * "Type", "Rx" and "Tx", to readonly IdbField handles. The binding happens in its constructor,
 * after the base has run with 1111 and the partition. Per-record access is typed by
 * DSDBM_INTERMEDIATE_CONTROL_STATUS_ENTRIESRow.
 */
using System;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Types;
namespace Garteno.DataSchema.Torso
{
    public class DSDBM_INTERMEDIATE_CONTROL_STATUS_ENTRIES : DataSchemaItem<DSDBM_INTERMEDIATE_CONTROL_STATUS_ENTRIESRow>
    {
        public readonly IdbField DSDBM_SELCALL_ID;
        public readonly IdbField DSDBM_VALUE_TRACKER;
        public readonly IdbField DSDBM_TYPE;
        public readonly IdbField DSDBM_RX;
        public readonly IdbField DSDBM_TX;
        public DSDBM_INTERMEDIATE_CONTROL_STATUS_ENTRIES(IdbPartition partition)
            : base(1111, partition)
        {
            DSDBM_SELCALL_ID = GetField("SelcallID");
            DSDBM_VALUE_TRACKER = GetField("ValueTracker");
            DSDBM_TYPE = GetField("Type");
            DSDBM_RX = GetField("Rx");
            DSDBM_TX = GetField("Tx");
        }
    }
}
