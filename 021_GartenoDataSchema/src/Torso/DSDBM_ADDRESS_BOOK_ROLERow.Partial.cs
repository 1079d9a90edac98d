/*
 * Presents one DSDBM_ADDRESS_BOOK_ROLE record as typed properties, each forwarding its get and set
 * to the parent table's field at RecordNumber, with nothing held in the row itself.
 */
using Garteno.DataSchema.Torso;
using ComVectorLib1;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_ADDRESS_BOOK_ROLERow : Row<DSDBM_ADDRESS_BOOK_ROLE>
    {
        public int DSDBM_ADDRESS_BOOK_ROLE_ID
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_ROLE_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_ROLE_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_ADDRESS_BOOK_ROLE_LABEL_REF
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_ROLE_LABEL_REF.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_ROLE_LABEL_REF.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public VLong DSDBM_ADDRESS_BOOK_ROLE_MPT_ROLE_USED
        {
            // ANALOG_FM_ROLE_USED and P25_CONV_ROLE_USED are single dsdbm_enable_t values.
            // MPT_ROLE_USED instead is a number list, read and written whole as a VLong.
            get { return Parent.DSDBM_ADDRESS_BOOK_ROLE_MPT_ROLE_USED.get_ValueNumListUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_ROLE_MPT_ROLE_USED.set_ValueNumListUnsafe(RecordNumber, value); }
        }
        public dsdbm_enable_t DSDBM_ADDRESS_BOOK_ROLE_ANALOG_FM_ROLE_USED
        {
            // The enable enum is cast from the stored integer without validation, so an unexpected
            // number comes back as an unnamed dsdbm_enable_t value.
            get { return (dsdbm_enable_t)Parent.DSDBM_ADDRESS_BOOK_ROLE_ANALOG_FM_ROLE_USED.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_ROLE_ANALOG_FM_ROLE_USED.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public dsdbm_enable_t DSDBM_ADDRESS_BOOK_ROLE_P25_CONV_ROLE_USED
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_ADDRESS_BOOK_ROLE_P25_CONV_ROLE_USED.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_ROLE_P25_CONV_ROLE_USED.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public string DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL
        {
            // LABEL_VIRTUAL is a string stored separately from the integer LABEL_REF, and neither
            // setter updates the other.
            get { return Parent.DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL.set_ValueStringUnsafe(RecordNumber, value); }
        }
    }
}
