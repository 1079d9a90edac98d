using Garteno.DataSchema.Torso;
using Types;

namespace Garteno.DataSchema.Torso
{
    public partial class DSDBM_ADDRESS_BOOK_PERSONAL_MPT : DataSchemaItem<DSDBM_ADDRESS_BOOK_PERSONAL_MPTRow>
    {
        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_NETWORK_ID field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_NETWORK_ID;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_REF field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_REF;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_TYPE field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_TYPE;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_MPT_DIAL_STRING field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_MPT_DIAL_STRING;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_USES_PREFIX_IDENT field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_USES_PREFIX_IDENT;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_MPT_PREFIX field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_MPT_PREFIX;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_MPT_IDENT field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_MPT_IDENT;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_MPT_CALL_ATTRIBUTE field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_MPT_CALL_ATTRIBUTE;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_MPT_BROADCAST field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_MPT_BROADCAST;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_MPT_1343_BASE_IDENT field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_MPT_1343_BASE_IDENT;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_MPT_1343_NUM_DIGITS field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_MPT_1343_NUM_DIGITS;
    }
}
