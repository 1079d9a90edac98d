/*
 * Presents one DSDBM_ADDRESS_BOOK_PERSONAL_MPT record as typed properties. Every getter and setter
 * forwards to the parent table's field of the same name at this row's RecordNumber, and the row
 * keeps no copy. Integers and the five enum-typed columns all go through the same integer
 * accessor, with the enums cast on each read and write; the one string column uses the string
 * accessor.
 */
using Garteno.DataSchema.Torso;

namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// No checks run between columns. For example, PREFIX and IDENT can be set whatever
    /// USES_PREFIX_IDENT holds, since each setter writes only its own field.
    /// </summary>
    public class DSDBM_ADDRESS_BOOK_PERSONAL_MPTRow : Row<DSDBM_ADDRESS_BOOK_PERSONAL_MPT>
    {
        public int DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_NETWORK_ID
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_REF
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_REF.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_REF.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public dsdbm_mptAddressBookEntry_t DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_TYPE
        {
            // Enum casts do not validate, so a stored number outside the named members of
            // dsdbm_mptAddressBookEntry_t comes back as an unnamed value, not an error.
            get { return (dsdbm_mptAddressBookEntry_t)Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_TYPE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public string DSDBM_ADDRESS_BOOK_PERSONAL_MPT_DIAL_STRING
        {
            // DIAL_STRING is the only text column here, so it uses the String accessors instead of
            // the integer ones.
            get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_DIAL_STRING.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_DIAL_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public dsdbm_enable_t DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_USES_PREFIX_IDENT
        {
            // USES_PREFIX_IDENT and BROADCAST both map to dsdbm_enable_t; a write stores
            // (int)value, the underlying number of the enum member.
            get { return (dsdbm_enable_t)Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_USES_PREFIX_IDENT.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_ENTRY_USES_PREFIX_IDENT.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public int DSDBM_ADDRESS_BOOK_PERSONAL_MPT_PREFIX
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_PREFIX.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_PREFIX.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_ADDRESS_BOOK_PERSONAL_MPT_IDENT
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_IDENT.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_IDENT.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public dsdbm_callAttribute_t DSDBM_ADDRESS_BOOK_PERSONAL_MPT_CALL_ATTRIBUTE
        {
            // dsdbm_callAttribute_t is stored by its underlying number, so changing that enum's
            // numbering changes what stored records mean.
            get { return (dsdbm_callAttribute_t)Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_CALL_ATTRIBUTE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_CALL_ATTRIBUTE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public dsdbm_enable_t DSDBM_ADDRESS_BOOK_PERSONAL_MPT_BROADCAST
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_BROADCAST.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_BROADCAST.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public int DSDBM_ADDRESS_BOOK_PERSONAL_MPT_1343_BASE_IDENT
        {
            // 1343_BASE_IDENT is a plain int and 1343_NUM_DIGITS an enum. Each is read and written
            // on its own, and no derived value is computed here.
            get { return Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_1343_BASE_IDENT.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_1343_BASE_IDENT.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public dsdbm_fleetNumberDigits_t DSDBM_ADDRESS_BOOK_PERSONAL_MPT_1343_NUM_DIGITS
        {
            get { return (dsdbm_fleetNumberDigits_t)Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_1343_NUM_DIGITS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_PERSONAL_MPT_1343_NUM_DIGITS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
    }
}
