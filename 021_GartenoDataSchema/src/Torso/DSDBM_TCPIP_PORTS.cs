/*
 * Binds the TCP/IP port table by handing 94 and the partition to DataSchemaItem, then looking up
 * the port id, type and number columns by name for DSDBM_TCPIP_PORTSRow.
 */
using ComVectorLib1;
using Types;
using Garteno.DataSchema.Torso;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_TCPIP_PORTS : DataSchemaItem<DSDBM_TCPIP_PORTSRow>
    {
        #region Fields
        public readonly IdbField DSDBM_PORT_ID;
        public readonly IdbField DSDBM_PORT_TYPE;
        public readonly IdbField DSDBM_PORT_NUMBER;
        #endregion

        #region Public constructors
        public DSDBM_TCPIP_PORTS(Types.IdbPartition partition)
            : base(94, partition)
        {
            DSDBM_PORT_ID = GetField("DSDBM_PORT_ID");
            DSDBM_PORT_TYPE = GetField("DSDBM_PORT_TYPE");
            DSDBM_PORT_NUMBER = GetField("DSDBM_PORT_NUMBER");
        }
        #endregion
    }

}
