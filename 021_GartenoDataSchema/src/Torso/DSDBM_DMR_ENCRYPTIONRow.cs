/*
 * Gives typed access to one record of the encryption settings table. Each property forwards to the
 * matching field object held by Parent and passes this row's RecordNumber, so the row keeps no
 * values of its own. Integer columns pass straight through. Enable and default-mode columns are
 * cast between their enum types and int on each read and write. Because every get reads the field
 * again, a change made through another row object for the same record, or directly through
 * Parent's field, shows up at once. Every property depends on the Parent and RecordNumber that
 * Row<T> provides.
 */
using System;

using ComVectorLib1;

// DSDBM_DMR_ENCRYPTION

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_DMR_ENCRYPTIONRow : Row<DSDBM_DMR_ENCRYPTION>
	{
		public System.Int32 DSDBM_DMR_CRYPTO_NETWORK_ID
		{
			get
			{
				return Parent.DSDBM_DMR_CRYPTO_NETWORK_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_CRYPTO_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		} // property
		/// <summary>
		/// The cast from int to dsdbm_enable_t does no range check. A stored number outside the
		/// enum's defined members comes back as an undefined enum value rather than raising an
		/// error, so code that switches on it needs a default branch.
		/// </summary>
		public dsdbm_enable_t DSDBM_DMR_CRYPTO_ENABLE
		{
			get
			{
				return (dsdbm_enable_t)(Parent.DSDBM_DMR_CRYPTO_ENABLE.get_ValueLongUnsafe(RecordNumber));
			}
			set
			{
				Parent.DSDBM_DMR_CRYPTO_ENABLE.set_ValueLongUnsafe(RecordNumber, (int)(value));
			}
		} // property
		public System.Int32 DSDBM_DMR_CRYPTO_NETWORK_KEY_ID
		{
			get
			{
				return Parent.DSDBM_DMR_CRYPTO_NETWORK_KEY_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_CRYPTO_NETWORK_KEY_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		} // property
		public System.Int32 DSDBM_DMR_CRYPTO_NETWORK_KEY_REF
		{
			get
			{
				return Parent.DSDBM_DMR_CRYPTO_NETWORK_KEY_REF.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_CRYPTO_NETWORK_KEY_REF.set_ValueLongUnsafe(RecordNumber, value);
			}
		} // property
		public dsdbm_enable_t DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN
		{
			get
			{
				return (dsdbm_enable_t)(Parent.DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN.get_ValueLongUnsafe(RecordNumber));
			}
			set
			{
				Parent.DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN.set_ValueLongUnsafe(RecordNumber, (int)(value));
			}
		} // property
		public dsdbm_enable_t DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING
		{
			get
			{
				return (dsdbm_enable_t)(Parent.DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING.get_ValueLongUnsafe(RecordNumber));
			}
			set
			{
				Parent.DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING.set_ValueLongUnsafe(RecordNumber, (int)(value));
			}
		} // property
		public dsdbm_enable_t DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING
		{
			get
			{
				return (dsdbm_enable_t)(Parent.DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING.get_ValueLongUnsafe(RecordNumber));
			}
			set
			{
				Parent.DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING.set_ValueLongUnsafe(RecordNumber, (int)(value));
			}
		} // property
		/// <summary>
		/// This property and GROUP_CALLS_DEFAULT below read their int column into
		/// cpdmcr_cryptoDefaultEnable_t, not dsdbm_enable_t. Copying a value between the two enum
		/// types needs an explicit cast.
		/// </summary>
		public cpdmcr_cryptoDefaultEnable_t DSDBM_DMR_CRYPTO_INDIVIDUAL_CALLS_DEFAULT
		{
			get
			{
				return (cpdmcr_cryptoDefaultEnable_t)(Parent.DSDBM_DMR_CRYPTO_INDIVIDUAL_CALLS_DEFAULT.get_ValueLongUnsafe(RecordNumber));
			}
			set
			{
				Parent.DSDBM_DMR_CRYPTO_INDIVIDUAL_CALLS_DEFAULT.set_ValueLongUnsafe(RecordNumber, (int)(value));
			}
		} // property
		public cpdmcr_cryptoDefaultEnable_t DSDBM_DMR_CRYPTO_GROUP_CALLS_DEFAULT
		{
			get
			{
				return (cpdmcr_cryptoDefaultEnable_t)(Parent.DSDBM_DMR_CRYPTO_GROUP_CALLS_DEFAULT.get_ValueLongUnsafe(RecordNumber));
			}
			set
			{
				Parent.DSDBM_DMR_CRYPTO_GROUP_CALLS_DEFAULT.set_ValueLongUnsafe(RecordNumber, (int)(value));
			}
		} // property
		public dsdbm_enable_t DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE
		{
			get
			{
				return (dsdbm_enable_t)(Parent.DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE.get_ValueLongUnsafe(RecordNumber));
			}
			set
			{
				Parent.DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE.set_ValueLongUnsafe(RecordNumber, (int)(value));
			}
		} // property
	} // class DSDBM_DMR_ENCRYPTIONRow
} // namespace
