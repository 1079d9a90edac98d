/*
 * Gives typed access to the address book entry schema item read from a given partition.
 * DSDBM_ADDRESS_BOOK looks up each field by name once, in its constructor, and keeps the handles
 * in readonly fields. DSDBM_ADDRESS_BOOKRow has one property per field, and each property reads or
 * writes that field for its own RecordNumber through the handles on Parent. A row therefore holds
 * no field values itself: every get or set goes straight to the field store, and a row can only
 * work after its Parent has been constructed.
 */
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// The generic argument ties this schema item to DSDBM_ADDRESS_BOOKRow, whose properties reach
    /// these handles through Parent.
    /// </summary>
    public class DSDBM_ADDRESS_BOOK : DataSchemaItem<DSDBM_ADDRESS_BOOKRow>
    {
        public readonly IdbField DSDBM_ADDRESS_BOOK_ENTRY_ID;                   /* A unique Address Book Entry ID given to the record.*/
        public readonly IdbField DSDBM_ADDRESS_BOOK_ENTRY_NAME_REF;
        public readonly IdbField DSDBM_ADDRESS_BOOK_ENTRY_HIDDEN;
        /// <summary>
        /// This is the only handle here that rows read and write as a VLong number list rather than
        /// a single integer.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_ENTRY_MPT_REFS;
        public readonly IdbField DSDBM_ADDRESS_BOOK_ENTRY_ANALOG_FM_REF;
        public readonly IdbField DSDBM_ADDRESS_BOOK_ENTRY_P25_CONV_REF;
        public readonly IdbField DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID;
        public readonly IdbField DSDBM_ADDRESS_BOOK_ENTRY_ROLE_REF;
        /// <summary>
        /// Rows read and write this handle as a string, the only text-valued field of this item.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL;

        /// <summary>
        /// Each schema class passes its own number to the base constructor, 180 here, together with
        /// the partition it reads from.
        /// </summary>
        public DSDBM_ADDRESS_BOOK(IdbPartition partition)
            : base(180, partition)
        {
            // Each lookup is keyed by a string equal to the C# field name, but only the string is
            // resolved, so renaming a field keeps the same lookup only if its string is left as it
            // is.
            DSDBM_ADDRESS_BOOK_ENTRY_ID = GetField("DSDBM_ADDRESS_BOOK_ENTRY_ID");
            DSDBM_ADDRESS_BOOK_ENTRY_NAME_REF = GetField("DSDBM_ADDRESS_BOOK_ENTRY_NAME_REF");
            DSDBM_ADDRESS_BOOK_ENTRY_HIDDEN = GetField("DSDBM_ADDRESS_BOOK_ENTRY_HIDDEN");
            DSDBM_ADDRESS_BOOK_ENTRY_MPT_REFS = GetField("DSDBM_ADDRESS_BOOK_ENTRY_MPT_REFS");
            DSDBM_ADDRESS_BOOK_ENTRY_ANALOG_FM_REF = GetField("DSDBM_ADDRESS_BOOK_ENTRY_ANALOG_FM_REF");
            DSDBM_ADDRESS_BOOK_ENTRY_P25_CONV_REF = GetField("DSDBM_ADDRESS_BOOK_ENTRY_P25_CONV_REF");
            DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID = GetField("DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID");
            DSDBM_ADDRESS_BOOK_ENTRY_ROLE_REF = GetField("DSDBM_ADDRESS_BOOK_ENTRY_ROLE_REF");
            DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL = GetField("DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL");
        }
    }

    /// <summary>
    /// Every property joins Parent's field handle with this row's RecordNumber, so no property
    /// keeps a value of its own between calls.
    /// </summary>
    public class DSDBM_ADDRESS_BOOKRow : Row<DSDBM_ADDRESS_BOOK>
    {
        /// <summary>
        /// Integer fields like this one pass through unchanged in both directions, with no
        /// conversion or range check.
        /// </summary>
        public int DSDBM_ADDRESS_BOOK_ENTRY_ID
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_ENTRY_ID.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_ENTRY_ID.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public int DSDBM_ADDRESS_BOOK_ENTRY_NAME_REF
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_ENTRY_NAME_REF.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_ENTRY_NAME_REF.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public dsdbm_yesNo_t DSDBM_ADDRESS_BOOK_ENTRY_HIDDEN
        {
            get
            {
                // The stored integer is cast to dsdbm_yesNo_t without validation, and C# enum
                // casts accept any integer, so an unexpected stored value comes back as an unnamed
                // enum value instead of failing.
                return (dsdbm_yesNo_t)Parent.DSDBM_ADDRESS_BOOK_ENTRY_HIDDEN.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                // Stores the enum's integer value, the inverse of the getter's cast.
                Parent.DSDBM_ADDRESS_BOOK_ENTRY_HIDDEN.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public VLong DSDBM_ADDRESS_BOOK_ENTRY_MPT_REFS
        {
            get
            {
                // The list accessor is used here, so callers work with a VLong holding several
                // numbers for the record, not a single int.
                return Parent.DSDBM_ADDRESS_BOOK_ENTRY_MPT_REFS.get_ValueNumListUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_ENTRY_MPT_REFS.set_ValueNumListUnsafe(RecordNumber, value);
            }
        }

        public int DSDBM_ADDRESS_BOOK_ENTRY_ANALOG_FM_REF
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_ENTRY_ANALOG_FM_REF.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_ENTRY_ANALOG_FM_REF.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public int DSDBM_ADDRESS_BOOK_ENTRY_P25_CONV_REF
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_ENTRY_P25_CONV_REF.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_ENTRY_P25_CONV_REF.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public int DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public int DSDBM_ADDRESS_BOOK_ENTRY_ROLE_REF
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_ENTRY_ROLE_REF.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_ENTRY_ROLE_REF.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public string DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL
        {
            get
            {
                // The string accessor pair is used here, unlike every other property in this row,
                // which goes through the numeric accessors.
                return Parent.DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL.set_ValueStringUnsafe(RecordNumber, value);
            }
        }
    }
}
