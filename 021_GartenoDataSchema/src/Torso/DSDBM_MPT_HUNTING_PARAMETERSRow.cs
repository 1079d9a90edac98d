/*
 * Gives a typed view of one record of the hunting-parameter fields. Each property forwards to the
 * matching IdbField on Parent, indexed by the inherited RecordNumber, so a row holds no values of
 * its own and every get or set goes straight to storage. Enum-typed properties cast the stored
 * integer to the enum on read and back to int on write. The three plain int properties pass values
 * through unchanged.
 */
namespace Garteno.DataSchema.Torso
{
	using System.Linq.Expressions;
	using Types;
	
	public class DSDBM_MPT_HUNTING_PARAMETERSRow:
		Row<DSDBM_MPT_HUNTING_PARAMETERS>
	{
		/// <summary>
		/// C# enum casts do not validate. A stored value with no named dsdbm_enable_t member comes
		/// back as an unnamed enum value instead of failing: a stored 7, for example, reads back as
		/// (dsdbm_enable_t)7.
		/// </summary>
		public dsdbm_enable_t DSDBM_MPT_BACKGROUND_HUNT
		{
			get { return (dsdbm_enable_t) this.Parent.DSDBM_MPT_BACKGROUND_HUNT.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_BACKGROUND_HUNT.set_ValueLongUnsafe(this.RecordNumber, (int) value); }
		}
		
		public dsdbm_enable_t DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED
		{
			get { return (dsdbm_enable_t) this.Parent.DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED.set_ValueLongUnsafe(this.RecordNumber, (int) value); }
		}
		
		public dsdbm_enable_t DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT
		{
			get { return (dsdbm_enable_t) this.Parent.DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT.set_ValueLongUnsafe(this.RecordNumber, (int) value); }
		}
		
		public dsdbm_voteNowType_t DSDBM_MPT_VOTE_NOW
		{
			get { return (dsdbm_voteNowType_t) this.Parent.DSDBM_MPT_VOTE_NOW.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_VOTE_NOW.set_ValueLongUnsafe(this.RecordNumber, (int) value); }
		}
		
		/// <summary>
		/// The value is stored and returned as a raw int with no range check here. Whatever the
		/// caller writes, including zero or negative values, goes to set_ValueLongUnsafe as is.
		/// </summary>
		public int DSDBM_MPT_VOTE_NOW_MARGIN
		{
			get { return this.Parent.DSDBM_MPT_VOTE_NOW_MARGIN.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_VOTE_NOW_MARGIN.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public dsdbm_enable_t DSDBM_MPT_SITE_SELECT
		{
			get { return (dsdbm_enable_t) this.Parent.DSDBM_MPT_SITE_SELECT.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_SITE_SELECT.set_ValueLongUnsafe(this.RecordNumber, (int) value); }
		}
		
		public int DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES
		{
			get { return this.Parent.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public dsdbm_enable_t DSDBM_MPT_REREGISTER_ON_POWERON
		{
			get { return (dsdbm_enable_t) this.Parent.DSDBM_MPT_REREGISTER_ON_POWERON.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_REREGISTER_ON_POWERON.set_ValueLongUnsafe(this.RecordNumber, (int) value); }
		}
		
		/// <summary>
		/// This property uses the same int cast pattern as the enable flags, with
		/// dsdbm_huntTypeOnRandomAccessFailure_t as the enum, so unnamed stored values pass through
		/// in the same way.
		/// </summary>
		public dsdbm_huntTypeOnRandomAccessFailure_t DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR
		{
			get { return (dsdbm_huntTypeOnRandomAccessFailure_t) this.Parent.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR.set_ValueLongUnsafe(this.RecordNumber, (int) value); }
		}
		
		/// <summary>
		/// The value is a plain int, and nothing in this row checks it against the identifier of
		/// any other record.
		/// </summary>
		public int DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID
		{
			get { return this.Parent.DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public dsdbm_enable_t DSDBM_MPT_DEREGISTER_ON_POWEROFF
		{
			get { return (dsdbm_enable_t) this.Parent.DSDBM_MPT_DEREGISTER_ON_POWEROFF.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_DEREGISTER_ON_POWEROFF.set_ValueLongUnsafe(this.RecordNumber, (int) value); }
		}
	}
}
