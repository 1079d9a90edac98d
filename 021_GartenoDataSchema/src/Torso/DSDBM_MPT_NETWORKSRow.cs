/*
 * Gives a typed view of one network record, forwarding each get and set to the parent's handle at
 * the inherited RecordNumber. Seven properties are integers or an integer-backed enum.
 * DSDBM_MPT_NETWORK_LABEL is the only string, and it goes through the string accessors instead of
 * the long ones.
 */
namespace Garteno.DataSchema.Torso
{
	using System.Linq.Expressions;
	using Types;
	
	public class DSDBM_MPT_NETWORKSRow:
		Row<DSDBM_MPT_NETWORKS>
	{
		/// <summary>
		/// The value is kept as a bare int and is not resolved to any label text in this class, so
		/// reading it returns only the stored number.
		/// </summary>
		public int DSDBM_MPT_NETWORKS_LABEL_REF
		{
			get { return this.Parent.DSDBM_MPT_NETWORKS_LABEL_REF.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NETWORKS_LABEL_REF.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_NETWORKS_PRESET_CALL_LABEL_REF
		{
			get { return this.Parent.DSDBM_MPT_NETWORKS_PRESET_CALL_LABEL_REF.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NETWORKS_PRESET_CALL_LABEL_REF.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_NETWORKS_STATUS_LABEL_REF
		{
			get { return this.Parent.DSDBM_MPT_NETWORKS_STATUS_LABEL_REF.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NETWORKS_STATUS_LABEL_REF.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_NETWORKS_SDM_LABEL_REF
		{
			get { return this.Parent.DSDBM_MPT_NETWORKS_SDM_LABEL_REF.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NETWORKS_SDM_LABEL_REF.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_NETWORKS_ID
		{
			get { return this.Parent.DSDBM_MPT_NETWORKS_ID.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NETWORKS_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		/// <summary>
		/// The value is stored as an int and cast to dsdbm_dmrNetworkType_t on read. Because the
		/// cast does not validate, an integer with no named member comes back as an unnamed enum
		/// value.
		/// </summary>
		public dsdbm_dmrNetworkType_t DSDBM_TRUNKED_NETWORK_TYPE
		{
			get { return (dsdbm_dmrNetworkType_t) this.Parent.DSDBM_TRUNKED_NETWORK_TYPE.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_TRUNKED_NETWORK_TYPE.set_ValueLongUnsafe(this.RecordNumber, (int) value); }
		}
		
		/// <summary>
		/// This is the only property here that uses get_ValueStringUnsafe and
		/// set_ValueStringUnsafe. This class passes the value on without trimming it or checking
		/// its length.
		/// </summary>
		public string DSDBM_MPT_NETWORK_LABEL
		{
			get { return this.Parent.DSDBM_MPT_NETWORK_LABEL.get_ValueStringUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NETWORK_LABEL.set_ValueStringUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_NETWORK_IDTRACKER
		{
			// Like the other integer properties, the value is read fresh from storage on every get
			// and is never cached in the row.
			get { return this.Parent.DSDBM_MPT_NETWORK_IDTRACKER.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NETWORK_IDTRACKER.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
	}
}
