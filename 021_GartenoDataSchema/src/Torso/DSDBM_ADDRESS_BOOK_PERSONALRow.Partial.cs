/*
 * Presents one DSDBM_ADDRESS_BOOK_PERSONAL record as typed properties that forward every get and
 * set to the parent table's field at RecordNumber. Values go through one of three accessor kinds
 * chosen by column type: string, integer or number list. The entry type is cast to and from an
 * enum.
 */
using Garteno.DataSchema.Torso;
using ComVectorLib1;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_ADDRESS_BOOK_PERSONALRow : Row<DSDBM_ADDRESS_BOOK_PERSONAL>
    {
        public string DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_NAME
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_NAME.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_NAME.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public dsdbm_personalAddressBookEntry_t DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_TYPE
        {
            // The cast to dsdbm_personalAddressBookEntry_t does not validate, so an undefined
            // stored number comes back as an unnamed enum value.
            get { return (dsdbm_personalAddressBookEntry_t)Parent.DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_TYPE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public int DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_STANDARD_ID
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_STANDARD_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_STANDARD_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public VLong DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_MPT_REFS
        {
            // This column holds a list rather than a single number, so it is read and written
            // whole as a VLong through the NumList accessors.
            get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_MPT_REFS.get_ValueNumListUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_MPT_REFS.set_ValueNumListUnsafe(RecordNumber, value); }
        }
        public int DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_P25_AND_CONV_REF
        {
            // The P25_AND_CONV reference is a single int, while the MPT references above form a
            // list.
            get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_P25_AND_CONV_REF.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_P25_AND_CONV_REF.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_ROLE_ID
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_ROLE_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_ROLE_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
    }
}
