/*
 * Binds the encryption key table in a given partition. The base constructor receives a fixed table
 * number and the partition. Each readonly IdbField is then looked up through GetField by its
 * column name. The DSDBM_DMR_ENCRYPTION_KEYSRow properties read and write through these fields, so
 * all six must be assigned here before any row is used.
 */
using ComVectorLib1;
using Types;

// DSDBM_DMR_ENCRYPTION_KEYS

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_DMR_ENCRYPTION_KEYS : DataSchemaItem<DSDBM_DMR_ENCRYPTION_KEYSRow>
	{
		public DSDBM_DMR_ENCRYPTION_KEYS(IdbPartition partition)
			: base(179, partition)
		{
			DSDBM_DMR_CRYPTO_STATE = GetField("DSDBM_DMR_CRYPTO_STATE");
			DSDBM_DMR_CRYPTO_KEY_ID = GetField("DSDBM_DMR_CRYPTO_KEY_ID");
			DSDBM_DMR_CRYPTO_KEY_TYPE = GetField("DSDBM_DMR_CRYPTO_KEY_TYPE");
			DSDBM_DMR_CRYPTO_KEY_DATA = GetField("DSDBM_DMR_CRYPTO_KEY_DATA");
			DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL = GetField("DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL");
			DSDBM_DMR_CRYPTO_KEY_PASSWORD_VIRTUAL = GetField("DSDBM_DMR_CRYPTO_KEY_PASSWORD_VIRTUAL");
		}
		public readonly IdbField DSDBM_DMR_CRYPTO_STATE;
		public readonly IdbField DSDBM_DMR_CRYPTO_KEY_ID;
		public readonly IdbField DSDBM_DMR_CRYPTO_KEY_TYPE;
		public readonly IdbField DSDBM_DMR_CRYPTO_KEY_DATA;
		public readonly IdbField DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL;
		public readonly IdbField DSDBM_DMR_CRYPTO_KEY_PASSWORD_VIRTUAL;
	} // class DSDBM_DMR_ENCRYPTION_KEYS
} // namespace
