using Garteno.DataSchema.Torso;
using Types;

namespace Garteno.DataSchema.Torso
{
    public partial class DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV : DataSchemaItem<DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONVRow>
    {
        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ENTRY_REF field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ENTRY_REF;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ZONE_ID field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ZONE_ID;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_CHANNEL_GROUP field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_CHANNEL_GROUP;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ENTRY_TYPE field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ENTRY_TYPE;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_CALLID_SET_ID field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_CALLID_SET_ID;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_UNIT_ID field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_UNIT_ID;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_TALKGROUP_SET_ID field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_TALKGROUP_SET_ID;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_TALKGROUP field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_TALKGROUP;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_PHONE_CALL_SET_ID field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_PHONE_CALL_SET_ID;

        /// <summary>
        /// The DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_PHONE_CALL_STRING field.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_PHONE_CALL_STRING;
    }
}
