/*
 * Binds a set of named fields in an IdbPartition to typed members. The constructor passes 108 and
 * the partition to the DataSchemaItem base, then resolves eleven field names into readonly
 * IdbField handles. DSDBM_MPT_HUNTING_PARAMETERSRow reads and writes per-record values only
 * through these handles, so they hold nothing until this constructor has run.
 */
namespace Garteno.DataSchema.Torso
{
	using Types;
	
	public class DSDBM_MPT_HUNTING_PARAMETERS:
		DataSchemaItem<DSDBM_MPT_HUNTING_PARAMETERSRow>
	{
		public readonly IdbField DSDBM_MPT_BACKGROUND_HUNT;
		public readonly IdbField DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED;
		public readonly IdbField DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT;
		public readonly IdbField DSDBM_MPT_VOTE_NOW;
		public readonly IdbField DSDBM_MPT_VOTE_NOW_MARGIN;
		public readonly IdbField DSDBM_MPT_SITE_SELECT;
		public readonly IdbField DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES;
		public readonly IdbField DSDBM_MPT_REREGISTER_ON_POWERON;
		public readonly IdbField DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR;
		public readonly IdbField DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID;
		public readonly IdbField DSDBM_MPT_DEREGISTER_ON_POWEROFF;

		/// <summary>
		/// Each handle is looked up once, here, by a name string spelled exactly like its member.
		/// The string, not the member name, selects the stored field, so renaming a member leaves
		/// its binding unchanged unless the string is changed too.
		/// </summary>
		public DSDBM_MPT_HUNTING_PARAMETERS(IdbPartition partition)
			: base(108, partition)
		{
			this.DSDBM_MPT_BACKGROUND_HUNT = GetField("DSDBM_MPT_BACKGROUND_HUNT");
			this.DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED = GetField("DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED");
			this.DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT = GetField("DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT");
			this.DSDBM_MPT_VOTE_NOW = GetField("DSDBM_MPT_VOTE_NOW");
			this.DSDBM_MPT_VOTE_NOW_MARGIN = GetField("DSDBM_MPT_VOTE_NOW_MARGIN");
			this.DSDBM_MPT_SITE_SELECT = GetField("DSDBM_MPT_SITE_SELECT");
			this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES = GetField("DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES");
			this.DSDBM_MPT_REREGISTER_ON_POWERON = GetField("DSDBM_MPT_REREGISTER_ON_POWERON");
			this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR = GetField("DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR");
			this.DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID = GetField("DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID");
			this.DSDBM_MPT_DEREGISTER_ON_POWEROFF = GetField("DSDBM_MPT_DEREGISTER_ON_POWEROFF");
		}
	}
}
