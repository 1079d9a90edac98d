/*
 * Clears the schema name after a transfer by resetting DSDBM_SCHEMA_NAME to its default in record
 * 1 of two items. Each reset is skipped when that field is absent from the item's schema.
 */
namespace XpaCore.CommonTier
{
    using Garteno.DataSchema;

    using Types;

    public static class PostTransferProcessing
    {
        public static void ResetSchemaName(Iprovider destProvider)
        {
            // No need to work this out dynamically as it only works in one direction
            var headItem = (destProvider as IProviderReader<IdbPartition>).HeadPartition.Items[itemNumber.head];
            if (headItem.Fields.Exists("DSDBM_SCHEMA_NAME"))
            {
                headItem.Fields["DSDBM_SCHEMA_NAME"].ResetToDefault(1);
            }

            // This is the same item number, but looked up through the provider's own Items rather
            // than through its head partition, so the field is checked and reset a second time
            // there.
            var torsoItem = destProvider.Items[itemNumber.head];
            if (torsoItem.Fields.Exists("DSDBM_SCHEMA_NAME"))
            {
                torsoItem.Fields["DSDBM_SCHEMA_NAME"].ResetToDefault(1);
            }
        }
    }
}
