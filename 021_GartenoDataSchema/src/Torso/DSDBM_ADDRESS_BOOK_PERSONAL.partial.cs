/*
 * Binds the DSDBM_ADDRESS_BOOK_PERSONAL table to its partition and looks up each of its six
 * columns once by name, keeping the IdbField handles that row objects read and write through.
 */
using Garteno.DataSchema.Torso;
using Types;
using ComVectorLib1;
namespace Garteno.DataSchema.Torso
{
    public partial class DSDBM_ADDRESS_BOOK_PERSONAL : DataSchemaItem<DSDBM_ADDRESS_BOOK_PERSONALRow>
    {
        /// <summary>
        /// The readonly handles can be assigned only here, after the base constructor has received
        /// 190 and the partition.
        /// </summary>
        public DSDBM_ADDRESS_BOOK_PERSONAL(IdbPartition partition) : base(190, partition)
        {
            DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_NAME = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_NAME");
            DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_TYPE = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_TYPE");
            DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_STANDARD_ID = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_STANDARD_ID");
            DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_MPT_REFS = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_MPT_REFS");
            DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_P25_AND_CONV_REF = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_P25_AND_CONV_REF");
            DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_ROLE_ID = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_ROLE_ID");
        }
    }
}
