/*
 * Gives typed access to one NAT entry. The member set id and both ports are Int32, the entry type
 * is cast through dsdbm_portType_t, and the LAN IP address is a VLong read and written with the
 * numeric-list accessors. Every property goes through Parent's field handle at this row's
 * RecordNumber.
 */
using System;
using ComVectorLib1;
using Types;
using Garteno.DataSchema.Torso;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_NAT_ENTRIESRow : Row<DSDBM_NAT_ENTRIES>
    {
        public Int32 DSDBM_NAT_LIST_MEMBER_SET_ID
        {
            get { return Parent.DSDBM_NAT_LIST_MEMBER_SET_ID.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_NAT_LIST_MEMBER_SET_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
        }

        public dsdbm_portType_t DSDBM_NAT_ENTRY_TYPE
        {
            get { return (dsdbm_portType_t)Parent.DSDBM_NAT_ENTRY_TYPE.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_NAT_ENTRY_TYPE.set_ValueLongUnsafe(this.RecordNumber, (int)value); }
        }

        public Int32 DSDBM_NAT_WAN_PORT
        {
            // No range check is applied, so any Int32, including values outside the 0 to 65535
            // port range, is stored as given.
            get { return Parent.DSDBM_NAT_WAN_PORT.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_NAT_WAN_PORT.set_ValueLongUnsafe(this.RecordNumber, value); }
        }

        public Int32 DSDBM_NAT_LAN_PORT
        {
            get { return Parent.DSDBM_NAT_LAN_PORT.get_ValueLongUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_NAT_LAN_PORT.set_ValueLongUnsafe(this.RecordNumber, value); }
        }

        public VLong DSDBM_NAT_LAN_IP_ADDRESS
        {
            // The address is carried as a numeric list rather than as a string, so callers supply
            // and receive its parts as numbers.
            get { return Parent.DSDBM_NAT_LAN_IP_ADDRESS.get_ValueNumListUnsafe(this.RecordNumber); }
            set { Parent.DSDBM_NAT_LAN_IP_ADDRESS.set_ValueNumListUnsafe(this.RecordNumber, value); }
        }

        #region Public constructors
        public DSDBM_NAT_ENTRIESRow()
        {
        }
        #endregion
    }

}
