/*
 * Binds the DSDBM_ADDRESS_BOOK_ROLE table to its partition and resolves its six columns by name
 * into the IdbField handles that DSDBM_ADDRESS_BOOK_ROLERow reads and writes through.
 */
using Garteno.DataSchema.Torso;
using Types;
using ComVectorLib1;
namespace Garteno.DataSchema.Torso
{
    public partial class DSDBM_ADDRESS_BOOK_ROLE : DataSchemaItem<DSDBM_ADDRESS_BOOK_ROLERow>
    {
        /// <summary>
        /// 183 goes to the base constructor with the partition. The six readonly handles must be
        /// assigned here, since C# allows no later assignment.
        /// </summary>
        public DSDBM_ADDRESS_BOOK_ROLE(IdbPartition partition) : base(183, partition)
        {
            DSDBM_ADDRESS_BOOK_ROLE_ID = GetField("DSDBM_ADDRESS_BOOK_ROLE_ID");
            DSDBM_ADDRESS_BOOK_ROLE_LABEL_REF = GetField("DSDBM_ADDRESS_BOOK_ROLE_LABEL_REF");
            DSDBM_ADDRESS_BOOK_ROLE_MPT_ROLE_USED = GetField("DSDBM_ADDRESS_BOOK_ROLE_MPT_ROLE_USED");
            DSDBM_ADDRESS_BOOK_ROLE_ANALOG_FM_ROLE_USED = GetField("DSDBM_ADDRESS_BOOK_ROLE_ANALOG_FM_ROLE_USED");
            DSDBM_ADDRESS_BOOK_ROLE_P25_CONV_ROLE_USED = GetField("DSDBM_ADDRESS_BOOK_ROLE_P25_CONV_ROLE_USED");
            DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL = GetField("DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL");
        }
    }
}
