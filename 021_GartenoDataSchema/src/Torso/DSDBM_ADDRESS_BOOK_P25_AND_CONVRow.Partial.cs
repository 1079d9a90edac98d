/*
 * Exposes one record of the DSDBM_ADDRESS_BOOK_P25_AND_CONV table as typed properties. No property
 * holds a value of its own. Each getter reads, and each setter writes, the parent table's field of
 * the same name at this row's RecordNumber, so two row objects with the same RecordNumber see the
 * same data. Most columns are plain integers; the entry type is converted to and from an enum at
 * the property boundary.
 */
using Garteno.DataSchema.Torso;

namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Row&lt;T&gt; supplies Parent, the table object that holds the IdbField columns, and
    /// RecordNumber. This class only maps each column to a typed property and adds no validation or
    /// caching.
    /// </summary>
    public class DSDBM_ADDRESS_BOOK_P25_AND_CONVRow : Row<DSDBM_ADDRESS_BOOK_P25_AND_CONV>
    {
        public int DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID
        {
            // Returns whatever integer the field holds at RecordNumber, with no range check in
            // this class.
            get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_REF
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_REF.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_REF.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_REF
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_REF.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_REF.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// The column is stored as an integer; this property turns it into
        /// dsdbm_p25AddressBookEntry_t on read and back into an int on write.
        /// </summary>
        public dsdbm_p25AddressBookEntry_t DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE
        {
            // C# enum casts do not check for defined members, so a stored number with no named
            // member, say 99, comes back as an enum value of 99 rather than throwing. Code that
            // switches on this type needs a default case.
            get { return (dsdbm_p25AddressBookEntry_t)Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE.get_ValueLongUnsafe(RecordNumber); }
            // (int)value stores the enum's underlying number, so renumbering the enum's members
            // changes what existing names write.
            set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public int DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// TALKGROUP_POINTER and the other _POINTER and _REF columns are read as plain ints; this
        /// class does not resolve them to other rows.
        /// </summary>
        public int DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_POINTER
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_POINTER.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_POINTER.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_POINTER
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_POINTER.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_POINTER.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP
        {
            get { return Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP.set_ValueLongUnsafe(RecordNumber, value); }
        }
    }
}
