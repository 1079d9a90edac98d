/*
 * Wraps one record of the encryption key table as typed properties. Each property forwards to the
 * matching field on Parent at this row's RecordNumber, and no value is kept in the row. State and
 * key type are enums cast to and from int. The key data is read as a ComVectorLib1.VLong number
 * list, and the two virtual columns are read as strings.
 */
using System;

using ComVectorLib1;

// DSDBM_DMR_ENCRYPTION_KEYS

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_DMR_ENCRYPTION_KEYSRow : Row<DSDBM_DMR_ENCRYPTION_KEYS>
	{
		public cpdmcr_cryptoKeyState_t DSDBM_DMR_CRYPTO_STATE
		{
			get
			{
				return (cpdmcr_cryptoKeyState_t)(Parent.DSDBM_DMR_CRYPTO_STATE.get_ValueLongUnsafe(RecordNumber));
			}
			set
			{
				Parent.DSDBM_DMR_CRYPTO_STATE.set_ValueLongUnsafe(RecordNumber, (int)(value));
			}
		} // property
		public System.Int32 DSDBM_DMR_CRYPTO_KEY_ID
		{
			get
			{
				return Parent.DSDBM_DMR_CRYPTO_KEY_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_CRYPTO_KEY_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		} // property
		public cpdmcr_cryptoKeyType_t DSDBM_DMR_CRYPTO_KEY_TYPE
		{
			get
			{
				return (cpdmcr_cryptoKeyType_t)(Parent.DSDBM_DMR_CRYPTO_KEY_TYPE.get_ValueLongUnsafe(RecordNumber));
			}
			set
			{
				Parent.DSDBM_DMR_CRYPTO_KEY_TYPE.set_ValueLongUnsafe(RecordNumber, (int)(value));
			}
		} // property
		/// <summary>
		/// Unlike the scalar properties, this goes through the NumList accessors and returns a
		/// VLong. It is the only list-valued column in this row.
		/// </summary>
		public ComVectorLib1.VLong DSDBM_DMR_CRYPTO_KEY_DATA
		{
			get
			{
				return Parent.DSDBM_DMR_CRYPTO_KEY_DATA.get_ValueNumListUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_CRYPTO_KEY_DATA.set_ValueNumListUnsafe(RecordNumber, value);
			}
		} // property
		public System.String DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL
		{
			get
			{
				return Parent.DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL.set_ValueStringUnsafe(RecordNumber, value);
			}
		} // property
		public System.String DSDBM_DMR_CRYPTO_KEY_PASSWORD_VIRTUAL
		{
			get
			{
				return Parent.DSDBM_DMR_CRYPTO_KEY_PASSWORD_VIRTUAL.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DMR_CRYPTO_KEY_PASSWORD_VIRTUAL.set_ValueStringUnsafe(RecordNumber, value);
			}
		} // property
	} // class DSDBM_DMR_ENCRYPTION_KEYSRow
} // namespace
