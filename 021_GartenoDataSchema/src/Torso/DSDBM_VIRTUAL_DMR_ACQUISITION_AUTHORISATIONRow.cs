/*
 * Exposes one record of the acquisition authorisation table as three typed properties that forward
 * to Parent's fields at RecordNumber. The authorisation type is cast between
 * dsdbm_dmrAcquisitionAuthorisation_t and int, and the other two properties are plain Int32
 * values.
 */
using System;

using ComVectorLib1;

// DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATION

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATIONRow : Row<DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATION>
	{
		public System.Int32 DSDBM_DMR_ACQ_AUTH_NIC_UID
		{
			get
			{
				return Parent.DSDBM_DMR_ACQ_AUTH_NIC_UID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_ACQ_AUTH_NIC_UID.set_ValueLongUnsafe(RecordNumber, value);
			}
		} // property
		/// <summary>
		/// The enum cast checks nothing, so an undefined stored number is returned as it is.
		/// </summary>
		public dsdbm_dmrAcquisitionAuthorisation_t DSDBM_DMR_ACQ_AUTH_TYPE
		{
			get
			{
				return (dsdbm_dmrAcquisitionAuthorisation_t)(Parent.DSDBM_DMR_ACQ_AUTH_TYPE.get_ValueLongUnsafe(RecordNumber));
			}
			set
			{
				Parent.DSDBM_DMR_ACQ_AUTH_TYPE.set_ValueLongUnsafe(RecordNumber, (int)(value));
			}
		} // property
		public System.Int32 DSDBM_DMR_ACQ_AUTH_CODE
		{
			get
			{
				return Parent.DSDBM_DMR_ACQ_AUTH_CODE.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_ACQ_AUTH_CODE.set_ValueLongUnsafe(RecordNumber, value);
			}
		} // property
	} // class DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATIONRow
} // namespace
