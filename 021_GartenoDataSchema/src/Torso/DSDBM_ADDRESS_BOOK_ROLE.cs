using Garteno.DataSchema.Torso;
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Torso
{
    public partial class DSDBM_ADDRESS_BOOK_ROLE : DataSchemaItem<DSDBM_ADDRESS_BOOK_ROLERow>
    {
        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_ROLE_ID field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_ROLE_ID;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_ROLE_LABEL_REF field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_ROLE_LABEL_REF;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_ROLE_MPT_ROLE_USED field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_ROLE_MPT_ROLE_USED;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_ROLE_ANALOG_FM_ROLE_USED field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_ROLE_ANALOG_FM_ROLE_USED;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_ROLE_P25_CONV_ROLE_USED field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_ROLE_P25_CONV_ROLE_USED;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL;
    }
}
