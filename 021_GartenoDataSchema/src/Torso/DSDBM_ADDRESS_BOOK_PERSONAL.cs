using Garteno.DataSchema.Torso;
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Torso
{
    public partial class DSDBM_ADDRESS_BOOK_PERSONAL : DataSchemaItem<DSDBM_ADDRESS_BOOK_PERSONALRow>
    {
        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_NAME field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_NAME;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_TYPE field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_TYPE;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_STANDARD_ID field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_STANDARD_ID;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_MPT_REFS field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_MPT_REFS;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_P25_AND_CONV_REF field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_P25_AND_CONV_REF;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_ROLE_ID field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_ROLE_ID;
    }
}
