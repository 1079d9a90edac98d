/*
 * Binds the virtual DMR acquisition authorisation table in a partition. It passes a fixed table
 * number to the base constructor, then looks up its three columns by name with GetField. The
 * results go into readonly fields that the matching row class reads and writes through.
 */
using ComVectorLib1;
using Types;

// DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATION

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATION : DataSchemaItem<DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATIONRow>
	{
		public DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATION(IdbPartition partition)
			: base(2002, partition)
		{
			DSDBM_DMR_ACQ_AUTH_NIC_UID = GetField("DSDBM_DMR_ACQ_AUTH_NIC_UID");
			DSDBM_DMR_ACQ_AUTH_TYPE = GetField("DSDBM_DMR_ACQ_AUTH_TYPE");
			DSDBM_DMR_ACQ_AUTH_CODE = GetField("DSDBM_DMR_ACQ_AUTH_CODE");
		}
		public readonly IdbField DSDBM_DMR_ACQ_AUTH_NIC_UID;
		public readonly IdbField DSDBM_DMR_ACQ_AUTH_TYPE;
		public readonly IdbField DSDBM_DMR_ACQ_AUTH_CODE;
	} // class DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATION
} // namespace
