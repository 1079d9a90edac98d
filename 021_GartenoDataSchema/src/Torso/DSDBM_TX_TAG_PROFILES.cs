/*
 * Maps one schema table of tag profiles onto typed C# access, one record per profile.
 * DSDBM_TX_TAG_PROFILES is built per partition. Its constructor passes 194 and the partition to
 * the base class and resolves 34 IdbField handles by column name. The handles cover an id, a label
 * pointer, thirty tag switches, an RSSI age limit and a virtual label. The thirty switches form
 * six message kinds (voice, AVL, startup, data acquisition, external, fixed text) times five tag
 * kinds. DSDBM_TX_TAG_PROFILESRow stores nothing itself. Every property reads or writes the
 * parent's handle at the row's RecordNumber and converts between the stored int and the C# type.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Tag and Profile Definitions
    /// </summary>
    public class DSDBM_TX_TAG_PROFILES : DataSchemaItem <DSDBM_TX_TAG_PROFILESRow>
    {
        /// <summary>
        /// Unique number which identifies this record
        /// </summary>
        public readonly IdbField DSDBM_TX_TAG_PROFILE_ID;

        /// <summary>
        /// Stored and exposed as a plain int. The row does not resolve it into the label text.
        /// </summary>
        public readonly IdbField DSDBM_TX_TAG_PROFILE_LABEL_POINTER;

        /// <summary>
        /// First of thirty switch columns. Each message kind gets five, always in this order:
        /// operational data, AVL, data acquisition, diagnostics, operating mode. The row exposes
        /// every one as dsdbm_enable_t.
        /// </summary>
        public readonly IdbField DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG;

        public readonly IdbField DSDBM_TX_TAG_VOICE_AVL_TAG;

        public readonly IdbField DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG;

        public readonly IdbField DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG;

        public readonly IdbField DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG;

        /// <summary>
        /// The AVL message kind repeats the same five tag columns in the same order as voice.
        /// </summary>
        public readonly IdbField DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG;

        public readonly IdbField DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG;

        public readonly IdbField DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG;

        public readonly IdbField DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG;

        public readonly IdbField DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG;

        /// <summary>
        /// The startup message kind follows the same five-tag layout.
        /// </summary>
        public readonly IdbField DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG;

        public readonly IdbField DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG;

        public readonly IdbField DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG;

        public readonly IdbField DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG;

        public readonly IdbField DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG;

        /// <summary>
        /// The data acquisition message kind follows the same layout. Its third entry repeats the
        /// words DATA_ACQUISITION because the message kind and the tag kind share that name.
        /// </summary>
        public readonly IdbField DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG;

        public readonly IdbField DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG;

        public readonly IdbField DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG;

        public readonly IdbField DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG;

        public readonly IdbField DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG;

        /// <summary>
        /// The external message kind follows the same five-tag layout.
        /// </summary>
        public readonly IdbField DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG;

        public readonly IdbField DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG;

        public readonly IdbField DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG;

        public readonly IdbField DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG;

        public readonly IdbField DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG;

        /// <summary>
        /// The fixed text message kind is the last of the six groups of five switches.
        /// </summary>
        public readonly IdbField DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG;

        public readonly IdbField DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG;

        public readonly IdbField DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG;

        public readonly IdbField DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG;

        public readonly IdbField DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG;

        /// <summary>
        /// A plain int column, separate from the switch groups. The row reads and writes it with no
        /// enum cast.
        /// </summary>
        public readonly IdbField DSDBM_TX_TAG_RSSI_AGE_LIMIT;

        /// <summary>
        /// One of two string columns in this table. The other columns go through the int accessors.
        /// </summary>
        public readonly IdbField DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL;

        /// <summary>
        /// Initializes this DSDBM_TX_TAG_PROFILES DataSchemaItem
        /// </summary>
        /// <param name="partition">Partition this item is in</param>
        public DSDBM_TX_TAG_PROFILES(IdbPartition partition) : base(194, partition)
        {
            // Every handle is resolved here because readonly fields can only be set in a
            // constructor. Each literal must match its schema column exactly. Copying a
            // neighbouring line and leaving the old string would silently bind the wrong column,
            // since all these handles share the type IdbField.
            DSDBM_TX_TAG_PROFILE_ID=GetField("DSDBM_TX_TAG_PROFILE_ID");
            DSDBM_TX_TAG_PROFILE_LABEL_POINTER=GetField("DSDBM_TX_TAG_PROFILE_LABEL_POINTER");
            // The thirty tag lookups follow the declaration order, group by group. Adding a
            // message kind means five new fields, five lookups here and five row properties, all
            // in step.
            DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG=GetField("DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG");
            DSDBM_TX_TAG_VOICE_AVL_TAG=GetField("DSDBM_TX_TAG_VOICE_AVL_TAG");
            DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG=GetField("DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG");
            DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG=GetField("DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG");
            DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG=GetField("DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG");
            DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG=GetField("DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG");
            DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG=GetField("DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG");
            DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG=GetField("DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG");
            DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG=GetField("DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG");
            DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG=GetField("DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG");
            DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG=GetField("DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG");
            DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG=GetField("DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG");
            DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG=GetField("DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG");
            DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG=GetField("DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG");
            DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG=GetField("DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG");
            DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG=GetField("DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG");
            DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG=GetField("DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG");
            DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG=GetField("DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG");
            DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG=GetField("DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG");
            DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG=GetField("DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG");
            DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG=GetField("DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG");
            DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG=GetField("DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG");
            DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG=GetField("DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG");
            DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG=GetField("DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG");
            DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG=GetField("DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG");
            DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG=GetField("DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG");
            DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG=GetField("DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG");
            DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG=GetField("DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG");
            DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG=GetField("DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG");
            DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG=GetField("DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG");
            // The last two lookups cover the non-tag columns. Their string names must also match
            // the schema.
            DSDBM_TX_TAG_RSSI_AGE_LIMIT=GetField("DSDBM_TX_TAG_RSSI_AGE_LIMIT");
            DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL=GetField("DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL");
        }
    }
    
    /// <summary>
    /// Row for 'DSDBM_TX_TAG_PROFILES'
    /// </summary>
    public class DSDBM_TX_TAG_PROFILESRow : Row<DSDBM_TX_TAG_PROFILES>
    {
        /// <summary>
        /// Unique number which identifies this record
        /// </summary>
        public int DSDBM_TX_TAG_PROFILE_ID
        {
            get
            {
                // Like every int property in this row, the getter returns the accessor result
                // without a cast.
                return Parent.DSDBM_TX_TAG_PROFILE_ID.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                // Setting the id writes straight into the parent's storage for this record. This
                // row adds no uniqueness check.
                Parent.DSDBM_TX_TAG_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
    
        /// <summary>
        /// Exposed as the raw int. Following it to a label is left to callers.
        /// </summary>
        public int DSDBM_TX_TAG_PROFILE_LABEL_POINTER
        {
            get
            {
                return Parent.DSDBM_TX_TAG_PROFILE_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_PROFILE_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG
        {
            get
            {
                // Casting an int to an enum in C# does not validate it. A stored value that
                // matches no named dsdbm_enable_t member still comes back as that enum type,
                // carrying the raw number.
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                // The enum is cast back to int before writing, so whatever number the enum holds
                // is what gets stored.
                Parent.DSDBM_TX_TAG_VOICE_OPERATIONAL_DATA_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        /// <summary>
        /// Same pattern as above: the enum is cast on read and turned back into an int on write,
        /// for the voice AVL tag column.
        /// </summary>
        public dsdbm_enable_t DSDBM_TX_TAG_VOICE_AVL_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_VOICE_AVL_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_VOICE_AVL_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        /// <summary>
        /// This closes the voice group of five properties. The next group is the AVL message kind.
        /// </summary>
        public dsdbm_enable_t DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG
        {
            get
            {
                // The AVL message group starts here. It uses the same enum-to-int cast pattern, so
                // out-of-range stored values pass through unchecked.
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_AVL_MESSAGE_OPERATIONAL_DATA_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        /// <summary>
        /// This closes the AVL message group. The row properties follow the same order as the field
        /// declarations and the constructor lookups.
        /// </summary>
        public dsdbm_enable_t DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG
        {
            get
            {
                // The startup message group starts here. Each getter and setter is paired with the
                // matching handle on Parent, so a property must not be pointed at another group's
                // field.
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATIONAL_DATA_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        /// <summary>
        /// This closes the startup message group.
        /// </summary>
        public dsdbm_enable_t DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG
        {
            get
            {
                // The data acquisition message group starts here, with the same cast-on-read and
                // cast-on-write behaviour.
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        /// <summary>
        /// This closes the data acquisition message group.
        /// </summary>
        public dsdbm_enable_t DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG
        {
            get
            {
                // The external message group starts here. Like the others, it reads and writes at
                // this row's RecordNumber only.
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATIONAL_DATA_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        /// <summary>
        /// This closes the external message group.
        /// </summary>
        public dsdbm_enable_t DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG
        {
            get
            {
                // The fixed text message group starts here. It is the last of the six groups of
                // switch properties.
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATIONAL_DATA_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public dsdbm_enable_t DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        /// <summary>
        /// This is the thirtieth and final dsdbm_enable_t property. The properties after it go back
        /// to plain int and string types.
        /// </summary>
        public dsdbm_enable_t DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG
        {
            get
            {
                return (dsdbm_enable_t)Parent.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    
        public int DSDBM_TX_TAG_RSSI_AGE_LIMIT
        {
            get
            {
                // The value is returned as a bare int. This row applies no range or unit
                // conversion.
                return Parent.DSDBM_TX_TAG_RSSI_AGE_LIMIT.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                // Any int is accepted and stored as given. No lower or upper bound is enforced
                // here.
                Parent.DSDBM_TX_TAG_RSSI_AGE_LIMIT.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
    
        public string DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL
        {
            get
            {
                // Uses the string accessor pair rather than the int one. It must stay paired with
                // the field that was looked up under the same column name.
                return Parent.DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                // The string is written for this record through the parent's handle, just as the
                // int setters write theirs.
                Parent.DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL.set_ValueStringUnsafe(RecordNumber, value);
            }
        }
    }
    
}
