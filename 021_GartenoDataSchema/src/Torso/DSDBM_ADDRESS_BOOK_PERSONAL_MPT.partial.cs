/*
 * Binds the DSDBM_ADDRESS_BOOK_PERSONAL_MPT table to its partition and resolves its eleven columns
 * by name into the readonly IdbField handles that DSDBM_ADDRESS_BOOK_PERSONAL_MPTRow uses.
 */
using Garteno.DataSchema.Torso;
using Types;
namespace Garteno.DataSchema.Torso
{
    public partial class DSDBM_ADDRESS_BOOK_PERSONAL_MPT : DataSchemaItem<DSDBM_ADDRESS_BOOK_PERSONAL_MPTRow>
    {
        /// <summary>
        /// Passes 191 and the partition to the base constructor, which C# runs before these
        /// lookups; the readonly handles can be assigned only here.
        /// </summary>
        public DSDBM_ADDRESS_BOOK_PERSONAL_MPT(IdbPartition partition) : base(191, partition)
        {
            // Each lookup uses a string literal, not the member name. Renaming a member leaves the
            // looked-up column unchanged, while editing the string changes it.
            DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_NETWORK_ID = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_NETWORK_ID");
            DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_REF = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_REF");
            DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_TYPE = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_TYPE");
            DSDBM_ADDRESS_BOOK_PERSONAL_MPT_DIAL_STRING = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_MPT_DIAL_STRING");
            DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_USES_PREFIX_IDENT = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_USES_PREFIX_IDENT");
            DSDBM_ADDRESS_BOOK_PERSONAL_MPT_PREFIX = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_MPT_PREFIX");
            DSDBM_ADDRESS_BOOK_PERSONAL_MPT_IDENT = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_MPT_IDENT");
            DSDBM_ADDRESS_BOOK_PERSONAL_MPT_CALL_ATTRIBUTE = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_MPT_CALL_ATTRIBUTE");
            DSDBM_ADDRESS_BOOK_PERSONAL_MPT_BROADCAST = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_MPT_BROADCAST");
            DSDBM_ADDRESS_BOOK_PERSONAL_MPT_1343_BASE_IDENT = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_MPT_1343_BASE_IDENT");
            DSDBM_ADDRESS_BOOK_PERSONAL_MPT_1343_NUM_DIGITS = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_MPT_1343_NUM_DIGITS");
        }
    }
}
