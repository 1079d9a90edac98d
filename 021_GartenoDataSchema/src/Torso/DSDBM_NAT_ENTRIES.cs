/*
 * Sets up the NAT entry table by passing 92 and the partition to DataSchemaItem, then resolving
 * five column handles by name for DSDBM_NAT_ENTRIESRow.
 */
using ComVectorLib1;
using Types;
using Garteno.DataSchema.Torso;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_NAT_ENTRIES : DataSchemaItem<DSDBM_NAT_ENTRIESRow>
    {
        #region Fields
        /// <summary>
        /// The row stores this member set id as a plain Int32. This code does no lookup against the
        /// NAT list table.
        /// </summary>
        public readonly IdbField DSDBM_NAT_LIST_MEMBER_SET_ID;
        public readonly IdbField DSDBM_NAT_ENTRY_TYPE;
        public readonly IdbField DSDBM_NAT_WAN_PORT;
        public readonly IdbField DSDBM_NAT_LAN_PORT;
        public readonly IdbField DSDBM_NAT_LAN_IP_ADDRESS;
        #endregion

        #region Public constructors
        public DSDBM_NAT_ENTRIES(Types.IdbPartition partition)
            : base(92, partition)
        {
            DSDBM_NAT_LIST_MEMBER_SET_ID = GetField("DSDBM_NAT_LIST_MEMBER_SET_ID");
            DSDBM_NAT_ENTRY_TYPE = GetField("DSDBM_NAT_ENTRY_TYPE");
            DSDBM_NAT_WAN_PORT = GetField("DSDBM_NAT_WAN_PORT");
            DSDBM_NAT_LAN_PORT = GetField("DSDBM_NAT_LAN_PORT");
            DSDBM_NAT_LAN_IP_ADDRESS = GetField("DSDBM_NAT_LAN_IP_ADDRESS");
        }
        #endregion
    }

}
