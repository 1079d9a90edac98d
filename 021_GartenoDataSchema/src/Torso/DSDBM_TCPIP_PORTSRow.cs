/*
 * Exposes one port record. The id and type are cast to dsdbm_portId_t and dsdbm_portType_t and the
 * number is a plain Int32, all through Parent's fields at this row's RecordNumber.
 */
using System;
using ComVectorLib1;
using Types;
using Garteno.DataSchema.Torso;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_TCPIP_PORTSRow : Row<DSDBM_TCPIP_PORTS>
    {
        public dsdbm_portId_t DSDBM_PORT_ID
        {
            get { return (dsdbm_portId_t)Parent.DSDBM_PORT_ID.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_PORT_ID.set_ValueLongUnsafe(this.RecordNumber, (int)value); }
        }

        public dsdbm_portType_t DSDBM_PORT_TYPE
        {
            // DSDBM_NAT_ENTRIESRow uses the same dsdbm_portType_t enum for DSDBM_NAT_ENTRY_TYPE,
            // so both columns store the same number for the same member.
            get { return (dsdbm_portType_t)Parent.DSDBM_PORT_TYPE.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_PORT_TYPE.set_ValueLongUnsafe(this.RecordNumber, (int)value); }
        }

        public Int32 DSDBM_PORT_NUMBER
        {
            get { return Parent.DSDBM_PORT_NUMBER.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_PORT_NUMBER.set_ValueLongUnsafe(this.RecordNumber, value); }
        }

        #region Public constructors
        public DSDBM_TCPIP_PORTSRow()
        {
        }
        #endregion
    }

}
