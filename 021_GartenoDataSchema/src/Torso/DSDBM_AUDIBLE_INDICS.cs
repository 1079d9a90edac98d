/*
 * Gives named, typed access to the eighteen fields of one record type. DSDBM_AUDIBLE_INDICS passes
 * the partition and the value 4 to its base constructor, then resolves every field handle with
 * GetField. DSDBM_AUDIBLE_INDICSRow keeps no values itself: each property goes to its Parent's
 * matching handle at the row's RecordNumber. Seventeen properties use the integer accessors,
 * casting to an enum where one is declared. Only the label uses the string accessors.
 */
using XpaCore;
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_AUDIBLE_INDICS : DataSchemaItem<DSDBM_AUDIBLE_INDICSRow>
    {
        #region Constructor and Fields
        /// <summary>
        /// These handles are readonly and are assigned only in the constructor below. Because the
        /// base constructor runs before the constructor body, each GetField call comes after the
        /// base has received the partition.
        /// </summary>
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATOR_ENABLED_FLAG;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATOR_PROG_INDEX;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATORS_REPEAT_FLAG;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATORS_TONESET;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATORS_ID;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATOR_ENABLED_IN_QUIET_MODE;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATOR_ENABLED_IN_SILENT_MODE;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATOR_TYPE;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATOR_PRIORITY;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATOR_NUMBER_CADENCES;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATOR_TM9300_VISIBLE;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATOR_TP9300_VISIBLE;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATOR_TM9100_VISIBLE;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATOR_TP9100_VISIBLE;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATOR_TM9400_VISIBLE;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATOR_TP9400_VISIBLE;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATOR_LABEL;

        /// <summary>
        /// Provide access to the fields in the DSDBM_AUDIBLE_INDICS using named parameters instead of index based mapping of the fields.
        /// </summary>
        public DSDBM_AUDIBLE_INDICS(Types.IdbPartition partition) : base(4, partition)
        {
            // Map the fields.
            DSDBM_AUDIBLE_INDICATOR_ENABLED_FLAG = GetField("EnabledFlag");
            // The first three keys are short names ("EnabledFlag", "ProgIndex", "RepeatFlag") that
            // differ from their members. Renaming a member keeps its binding, but editing a key
            // string changes which field the handle refers to.
            DSDBM_AUDIBLE_INDICATOR_PROG_INDEX = GetField("ProgIndex");
            DSDBM_AUDIBLE_INDICATORS_REPEAT_FLAG = GetField("RepeatFlag");
            // From this line on, each key is the member's own identifier spelled out as a string.
            // Keys are still plain strings, so renaming the member alone does not change the
            // lookup.
            DSDBM_AUDIBLE_INDICATORS_TONESET = GetField("DSDBM_AUDIBLE_INDICATORS_TONESET");
            DSDBM_AUDIBLE_INDICATORS_ID = GetField("DSDBM_AUDIBLE_INDICATORS_ID");
            DSDBM_AUDIBLE_INDICATOR_ENABLED_IN_QUIET_MODE = GetField("DSDBM_AUDIBLE_INDICATOR_ENABLED_IN_QUIET_MODE");
            DSDBM_AUDIBLE_INDICATOR_ENABLED_IN_SILENT_MODE = GetField("DSDBM_AUDIBLE_INDICATOR_ENABLED_IN_SILENT_MODE");
            DSDBM_AUDIBLE_INDICATOR_TYPE = GetField("DSDBM_AUDIBLE_INDICATOR_TYPE");
            DSDBM_AUDIBLE_INDICATOR_PRIORITY = GetField("DSDBM_AUDIBLE_INDICATOR_PRIORITY");
            DSDBM_AUDIBLE_INDICATOR_NUMBER_CADENCES = GetField("DSDBM_AUDIBLE_INDICATOR_NUMBER_CADENCES");
            DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID = GetField("DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID");
            // The six _VISIBLE handles each have their own key, so each flag is stored and changed
            // independently of the other five.
            DSDBM_AUDIBLE_INDICATOR_TM9300_VISIBLE = GetField("DSDBM_AUDIBLE_INDICATOR_TM9300_VISIBLE");
            DSDBM_AUDIBLE_INDICATOR_TP9300_VISIBLE = GetField("DSDBM_AUDIBLE_INDICATOR_TP9300_VISIBLE");
            DSDBM_AUDIBLE_INDICATOR_TM9100_VISIBLE = GetField("DSDBM_AUDIBLE_INDICATOR_TM9100_VISIBLE");
            DSDBM_AUDIBLE_INDICATOR_TP9100_VISIBLE = GetField("DSDBM_AUDIBLE_INDICATOR_TP9100_VISIBLE");
            DSDBM_AUDIBLE_INDICATOR_TM9400_VISIBLE = GetField("DSDBM_AUDIBLE_INDICATOR_TM9400_VISIBLE");
            DSDBM_AUDIBLE_INDICATOR_TP9400_VISIBLE = GetField("DSDBM_AUDIBLE_INDICATOR_TP9400_VISIBLE");
            DSDBM_AUDIBLE_INDICATOR_LABEL = GetField("DSDBM_AUDIBLE_INDICATOR_LABEL");
        }
        #endregion
    }

    /// <summary>
    /// The row type holds only its place in the table through RecordNumber. Every property below
    /// reads or writes through Parent, so changes made through one row are stored in the parent's
    /// fields rather than in this object.
    /// </summary>
    public class DSDBM_AUDIBLE_INDICSRow : Row<DSDBM_AUDIBLE_INDICS>
    {
        //----------------------------------------------------------------------------
        #region Properties
        //----------------------------------------------------------------------------

        public dsdbm_enable_t DSDBM_AUDIBLE_INDICATOR_ENABLED_FLAG
        {
            get
            {
                // The integer from the parent's field is cast straight to dsdbm_enable_t. A stored
                // value with no named member is not rejected and comes back as that raw number.
                return (dsdbm_enable_t)this.Parent.DSDBM_AUDIBLE_INDICATOR_ENABLED_FLAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                // The setter stores the enum's integer value, which is the same integer the getter
                // casts back. So a value written here reads back unchanged.
                this.Parent.DSDBM_AUDIBLE_INDICATOR_ENABLED_FLAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public int DSDBM_AUDIBLE_INDICATOR_PROG_INDEX
        {
            get
            {
                // The program index is a plain int both ways. This property applies no cast and no
                // range check.
                return this.Parent.DSDBM_AUDIBLE_INDICATOR_PROG_INDEX.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_AUDIBLE_INDICATOR_PROG_INDEX.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public dsdbm_enable_t DSDBM_AUDIBLE_INDICATORS_REPEAT_FLAG
        {
            get
            {
                return (dsdbm_enable_t)this.Parent.DSDBM_AUDIBLE_INDICATORS_REPEAT_FLAG.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_AUDIBLE_INDICATORS_REPEAT_FLAG.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public pcapps_mptToneSet_t DSDBM_AUDIBLE_INDICATORS_TONESET
        {
            get
            {
                // The tone set follows the same cast pattern as the flags: stored as an integer
                // and cast to pcapps_mptToneSet_t on read.
                return (pcapps_mptToneSet_t)this.Parent.DSDBM_AUDIBLE_INDICATORS_TONESET.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_AUDIBLE_INDICATORS_TONESET.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public uicmau_audibleIndicatorIdList_t DSDBM_AUDIBLE_INDICATORS_ID
        {
            get
            {
                // This property and DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID share the enum type
                // uicmau_audibleIndicatorIdList_t but are bound to different keys. Writing one
                // does not change the other.
                return (uicmau_audibleIndicatorIdList_t)this.Parent.DSDBM_AUDIBLE_INDICATORS_ID.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_AUDIBLE_INDICATORS_ID.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public dsdbm_enable_t DSDBM_AUDIBLE_INDICATOR_ENABLED_IN_QUIET_MODE
        {
            get
            {
                return (dsdbm_enable_t)this.Parent.DSDBM_AUDIBLE_INDICATOR_ENABLED_IN_QUIET_MODE.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_AUDIBLE_INDICATOR_ENABLED_IN_QUIET_MODE.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public dsdbm_enable_t DSDBM_AUDIBLE_INDICATOR_ENABLED_IN_SILENT_MODE
        {
            get
            {
                return (dsdbm_enable_t)this.Parent.DSDBM_AUDIBLE_INDICATOR_ENABLED_IN_SILENT_MODE.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_AUDIBLE_INDICATOR_ENABLED_IN_SILENT_MODE.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public uicmau_indicatorType_t DSDBM_AUDIBLE_INDICATOR_TYPE
        {
            get
            {
                // The type is cast to uicmau_indicatorType_t on read and stored as its integer
                // value on write, like the other enum properties.
                return (uicmau_indicatorType_t)this.Parent.DSDBM_AUDIBLE_INDICATOR_TYPE.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_AUDIBLE_INDICATOR_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public uicmau_indicatorPriority_t DSDBM_AUDIBLE_INDICATOR_PRIORITY
        {
            get
            {
                // The priority is kept as the integer value of uicmau_indicatorPriority_t. Any
                // ordering among priorities is decided by whoever reads this value, not by this
                // property.
                return (uicmau_indicatorPriority_t)this.Parent.DSDBM_AUDIBLE_INDICATOR_PRIORITY.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_AUDIBLE_INDICATOR_PRIORITY.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public int DSDBM_AUDIBLE_INDICATOR_NUMBER_CADENCES
        {
            get
            {
                // The cadence count is a raw int. Zero or negative numbers pass through unchanged
                // because this property does not check them.
                return this.Parent.DSDBM_AUDIBLE_INDICATOR_NUMBER_CADENCES.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_AUDIBLE_INDICATOR_NUMBER_CADENCES.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public uicmau_audibleIndicatorIdList_t DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID
        {
            get
            {
                // This property is typed like DSDBM_AUDIBLE_INDICATORS_ID but uses the key
                // "DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID", so its value is stored separately.
                return (uicmau_audibleIndicatorIdList_t)this.Parent.DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public dsdbm_enable_t DSDBM_AUDIBLE_INDICATOR_TM9300_VISIBLE
        {
            get
            {
                // Each visibility flag uses its own handle. Setting it for one of the six does not
                // change the others.
                return (dsdbm_enable_t)this.Parent.DSDBM_AUDIBLE_INDICATOR_TM9300_VISIBLE.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_AUDIBLE_INDICATOR_TM9300_VISIBLE.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public dsdbm_enable_t DSDBM_AUDIBLE_INDICATOR_TP9300_VISIBLE
        {
            get
            {
                return (dsdbm_enable_t)this.Parent.DSDBM_AUDIBLE_INDICATOR_TP9300_VISIBLE.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_AUDIBLE_INDICATOR_TP9300_VISIBLE.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public dsdbm_enable_t DSDBM_AUDIBLE_INDICATOR_TM9100_VISIBLE
        {
            get
            {
                return (dsdbm_enable_t)this.Parent.DSDBM_AUDIBLE_INDICATOR_TM9100_VISIBLE.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_AUDIBLE_INDICATOR_TM9100_VISIBLE.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public dsdbm_enable_t DSDBM_AUDIBLE_INDICATOR_TP9100_VISIBLE
        {
            get
            {
                return (dsdbm_enable_t)this.Parent.DSDBM_AUDIBLE_INDICATOR_TP9100_VISIBLE.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_AUDIBLE_INDICATOR_TP9100_VISIBLE.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public dsdbm_enable_t DSDBM_AUDIBLE_INDICATOR_TM9400_VISIBLE
        {
            get
            {
                return (dsdbm_enable_t)this.Parent.DSDBM_AUDIBLE_INDICATOR_TM9400_VISIBLE.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_AUDIBLE_INDICATOR_TM9400_VISIBLE.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public dsdbm_enable_t DSDBM_AUDIBLE_INDICATOR_TP9400_VISIBLE
        {
            get
            {
                return (dsdbm_enable_t)this.Parent.DSDBM_AUDIBLE_INDICATOR_TP9400_VISIBLE.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_AUDIBLE_INDICATOR_TP9400_VISIBLE.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public string DSDBM_AUDIBLE_INDICATOR_LABEL
        {
            get
            {
                // The label is the only text property in this row, so it goes through
                // get_ValueStringUnsafe instead of the integer accessor.
                return this.Parent.DSDBM_AUDIBLE_INDICATOR_LABEL.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                // The value is handed to set_ValueStringUnsafe exactly as given. This property
                // does no trimming, length check or null check of its own.
                this.Parent.DSDBM_AUDIBLE_INDICATOR_LABEL.set_ValueStringUnsafe(RecordNumber, value);
            }
        }
        
        #endregion

    }
    
}
