/*
 * Gives typed access to the MPT address book schema item read from a given partition.
 * DSDBM_ADDRESS_BOOK_MPT looks up each of its twenty fields by name once, in its constructor, and
 * stores the handles in readonly fields. DSDBM_ADDRESS_BOOK_MPTRow wraps one record: each property
 * reads or writes through Parent's handle at RecordNumber. Values come back in three forms. Plain
 * integers pass through unchanged, enum-typed fields are cast to and from int, and a few text
 * fields use the string accessors. Because every access goes to the field store, two rows with the
 * same Parent and RecordNumber always see the same data.
 */
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// The generic argument names DSDBM_ADDRESS_BOOK_MPTRow as the row type, and that row type in
    /// turn names this class as its Parent.
    /// </summary>
    public class DSDBM_ADDRESS_BOOK_MPT : DataSchemaItem<DSDBM_ADDRESS_BOOK_MPTRow>
    {
        /// <summary>
        /// Rows read and write this network field as a plain integer.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID;
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID;                  /* ID for a mpt address book entry. */
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_ENTRY_REF;
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE;                /* The type of MPT Address Book entry. */
        /// <summary>
        /// Rows read and write the dial string as text. It sits beside separate integer PREFIX and
        /// IDENT fields, and nothing here keeps the text and the numbers consistent with each
        /// other.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING;
        /// <summary>
        /// Rows read and write this field as dsdbm_enable_t, the same enum type used by BROADCAST.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_ENTRY_USES_PREFIX_IDENT;
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_PREFIX;
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_IDENT;
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_CALL_ATTRIBUTE;
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_BROADCAST;
        /// <summary>
        /// The three 1343 fields that follow each use a different access form: BASE_IDENT is an
        /// int, NUM_DIGITS is a dsdbm_fleetNumberDigits_t and PREFIX_SPECIFIED is a dsdbm_yesNo_t.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_1343_BASE_IDENT;
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_1343_NUM_DIGITS;
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_SPECIFIED;
        /// <summary>
        /// The three fields ending in VIRTUAL are exposed by the row as plain read-write integers,
        /// with nothing in these classes treating them differently from stored fields.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL;
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL;
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL;
        /// <summary>
        /// Of the four ANN fields, LEAD and UIID are read as integers while PREFIX and FLEET are
        /// read as strings. Changing any of their types means changing the accessor pair in the row
        /// as well as the property type.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD;
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX;
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET;
        public readonly IdbField DSDBM_ADDRESS_BOOK_MPT_ANN_UIID;


        /// <summary>
        /// The base constructor receives 181 together with the partition. Each schema class passes
        /// a different number.
        /// </summary>
        public DSDBM_ADDRESS_BOOK_MPT(IdbPartition partition)
            : base(181, partition)
        {
            // The lookup strings match the C# field names exactly. Only the string decides which
            // field is resolved, so keep it if you rename the field.
            DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID = GetField("DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID");
            DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID = GetField("DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID");
            DSDBM_ADDRESS_BOOK_MPT_ENTRY_REF = GetField("DSDBM_ADDRESS_BOOK_MPT_ENTRY_REF");
            DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE = GetField("DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE");
            DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING = GetField("DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING");
            DSDBM_ADDRESS_BOOK_MPT_ENTRY_USES_PREFIX_IDENT = GetField("DSDBM_ADDRESS_BOOK_MPT_ENTRY_USES_PREFIX_IDENT");
            DSDBM_ADDRESS_BOOK_MPT_PREFIX = GetField("DSDBM_ADDRESS_BOOK_MPT_PREFIX");
            DSDBM_ADDRESS_BOOK_MPT_IDENT = GetField("DSDBM_ADDRESS_BOOK_MPT_IDENT");
            DSDBM_ADDRESS_BOOK_MPT_CALL_ATTRIBUTE = GetField("DSDBM_ADDRESS_BOOK_MPT_CALL_ATTRIBUTE");
            DSDBM_ADDRESS_BOOK_MPT_BROADCAST = GetField("DSDBM_ADDRESS_BOOK_MPT_BROADCAST");
            DSDBM_ADDRESS_BOOK_MPT_1343_BASE_IDENT = GetField("DSDBM_ADDRESS_BOOK_MPT_1343_BASE_IDENT");
            DSDBM_ADDRESS_BOOK_MPT_1343_NUM_DIGITS = GetField("DSDBM_ADDRESS_BOOK_MPT_1343_NUM_DIGITS");
            DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_SPECIFIED = GetField("DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_SPECIFIED");
            DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL = GetField("DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL");
            DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL = GetField("DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL");
            DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL = GetField("DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL");
            DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD = GetField("DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD");
            DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX = GetField("DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX");
            DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET = GetField("DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET");
            DSDBM_ADDRESS_BOOK_MPT_ANN_UIID = GetField("DSDBM_ADDRESS_BOOK_MPT_ANN_UIID");
        }
    }

    /// <summary>
    /// None of these properties cache anything. A set is written through at once, and a following
    /// get on the same record reads from the store again.
    /// </summary>
    public class DSDBM_ADDRESS_BOOK_MPTRow : Row<DSDBM_ADDRESS_BOOK_MPT>
    {
        /// <summary>
        /// Integer properties such as this one return whatever the numeric accessor yields for
        /// RecordNumber, with no bounds or default handling in this class.
        /// </summary>
        public int DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public int DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public int DSDBM_ADDRESS_BOOK_MPT_ENTRY_REF
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_REF.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_REF.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public dsdbm_mptAddressBookEntry_t DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE
        {
            get
            {
                // The cast to dsdbm_mptAddressBookEntry_t does not check that the integer is a
                // defined member, so an out-of-range stored value surfaces as an unnamed enum
                // value.
                return (dsdbm_mptAddressBookEntry_t)Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        /// <summary>
        /// This is the first of three string-valued properties in this row, along with ANN_PREFIX
        /// and ANN_FLEET. It uses the string accessors, so no numeric conversion happens.
        /// </summary>
        public string DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING.set_ValueStringUnsafe(RecordNumber, value);
            }
        }

        public dsdbm_enable_t DSDBM_ADDRESS_BOOK_MPT_ENTRY_USES_PREFIX_IDENT
        {
            get
            {
                // Both this field and BROADCAST are cast to dsdbm_enable_t. As with every enum
                // property here, any stored integer is accepted and nothing is validated.
                return (dsdbm_enable_t)Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_USES_PREFIX_IDENT.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_ENTRY_USES_PREFIX_IDENT.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public int DSDBM_ADDRESS_BOOK_MPT_PREFIX
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_MPT_PREFIX.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_PREFIX.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public int DSDBM_ADDRESS_BOOK_MPT_IDENT
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_MPT_IDENT.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_IDENT.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        /// <summary>
        /// The getter casts to dsdbm_callAttribute_t and the setter casts back to int. A round trip
        /// keeps the integer unchanged, even for values with no named member.
        /// </summary>
        public dsdbm_callAttribute_t DSDBM_ADDRESS_BOOK_MPT_CALL_ATTRIBUTE
        {
            get
            {
                return (dsdbm_callAttribute_t)Parent.DSDBM_ADDRESS_BOOK_MPT_CALL_ATTRIBUTE.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_CALL_ATTRIBUTE.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public dsdbm_enable_t DSDBM_ADDRESS_BOOK_MPT_BROADCAST
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_ADDRESS_BOOK_MPT_BROADCAST.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_BROADCAST.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public int DSDBM_ADDRESS_BOOK_MPT_1343_BASE_IDENT
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_MPT_1343_BASE_IDENT.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_1343_BASE_IDENT.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public dsdbm_fleetNumberDigits_t DSDBM_ADDRESS_BOOK_MPT_1343_NUM_DIGITS
        {
            get
            {
                // The stored integer becomes dsdbm_fleetNumberDigits_t without checking that it is
                // a defined member.
                return (dsdbm_fleetNumberDigits_t)Parent.DSDBM_ADDRESS_BOOK_MPT_1343_NUM_DIGITS.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_1343_NUM_DIGITS.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        /// <summary>
        /// This flag uses dsdbm_yesNo_t, the same enum type as the hidden flag on the main address
        /// book entry.
        /// </summary>
        public dsdbm_yesNo_t DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_SPECIFIED
        {
            get
            {
                return (dsdbm_yesNo_t)Parent.DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_SPECIFIED.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_SPECIFIED.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        /// <summary>
        /// The property is a plain int with both getter and setter, so callers can write this
        /// VIRTUAL field the same way as any stored field.
        /// </summary>
        public int DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public int DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public int DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        /// <summary>
        /// ANN_LEAD is integer-valued, while the two ANN fields after it use the string accessors.
        /// </summary>
        public int DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        /// <summary>
        /// The value is passed as text both ways through the string accessors for this record.
        /// </summary>
        public string DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX.set_ValueStringUnsafe(RecordNumber, value);
            }
        }

        public string DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET.set_ValueStringUnsafe(RecordNumber, value);
            }
        }

        /// <summary>
        /// The last ANN field goes back to the integer accessors, so its property type is int, not
        /// string.
        /// </summary>
        public int DSDBM_ADDRESS_BOOK_MPT_ANN_UIID
        {
            get
            {
                return Parent.DSDBM_ADDRESS_BOOK_MPT_ANN_UIID.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_ADDRESS_BOOK_MPT_ANN_UIID.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
    }
}
