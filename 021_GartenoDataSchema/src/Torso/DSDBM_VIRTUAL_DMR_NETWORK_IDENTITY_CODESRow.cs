/*
 * Presents one record of the network identity codes table as typed properties. Each property
 * forwards to the matching field on Parent at this row's RecordNumber, with no caching in the row.
 * The label is a string, the model and control category are enums cast to and from int, and the
 * identifier columns, including the UID, are plain Int32 values.
 */
using System;

using ComVectorLib1;

// DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODES

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODESRow : Row<DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODES>
	{
		public System.Int32 DSDBM_DMR_NIC_NETWORK_ID
		{
			get
			{
				return Parent.DSDBM_DMR_NIC_NETWORK_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_NIC_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		} // property
		/// <summary>
		/// Uses the string accessors. How a null value is handled is left to the IdbField.
		/// </summary>
		public System.String DSDBM_DMR_NIC_NAV_LABEL
		{
			get
			{
				return Parent.DSDBM_DMR_NIC_NAV_LABEL.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_NIC_NAV_LABEL.set_ValueStringUnsafe(RecordNumber, value);
			}
		} // property
		public dsdbm_dmrNetworkModel_t DSDBM_DMR_MODEL
		{
			get
			{
				return (dsdbm_dmrNetworkModel_t)(Parent.DSDBM_DMR_MODEL.get_ValueLongUnsafe(RecordNumber));
			}
			set
			{
				Parent.DSDBM_DMR_MODEL.set_ValueLongUnsafe(RecordNumber, (int)(value));
			}
		} // property
		public System.Int32 DSDBM_DMR_LA
		{
			get
			{
				return Parent.DSDBM_DMR_LA.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_LA.set_ValueLongUnsafe(RecordNumber, value);
			}
		} // property
		public System.Int32 DSDBM_DMR_NETWORK_IDENTITY_CODE
		{
			get
			{
				return Parent.DSDBM_DMR_NETWORK_IDENTITY_CODE.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_NETWORK_IDENTITY_CODE.set_ValueLongUnsafe(RecordNumber, value);
			}
		} // property
		/// <summary>
		/// Stored as a plain Int32 like the other columns. Nothing in this row checks it for
		/// uniqueness or range, so any value the field accepts is written.
		/// </summary>
		public System.Int32 DSDBM_DMR_NETWORK_IDENTITY_CODES_UID
		{
			get
			{
				return Parent.DSDBM_DMR_NETWORK_IDENTITY_CODES_UID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_NETWORK_IDENTITY_CODES_UID.set_ValueLongUnsafe(RecordNumber, value);
			}
		} // property
		public dsdbm_dmrControlCategory_t DSDBM_DMR_CONTROL_CATEGORY
		{
			get
			{
				return (dsdbm_dmrControlCategory_t)(Parent.DSDBM_DMR_CONTROL_CATEGORY.get_ValueLongUnsafe(RecordNumber));
			}
			set
			{
				Parent.DSDBM_DMR_CONTROL_CATEGORY.set_ValueLongUnsafe(RecordNumber, (int)(value));
			}
		} // property
	} // class DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODESRow
} // namespace
