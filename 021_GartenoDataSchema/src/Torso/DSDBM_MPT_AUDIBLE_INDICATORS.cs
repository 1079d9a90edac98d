/*
 * Describes the audible-indicator data schema item and gives typed access to its values for each
 * record. When the item class is built over a partition, it looks up one field handle per column
 * by name and keeps each handle in a readonly field. Row objects cache no values. Each row
 * property reaches through Parent to the matching handle and reads or writes the cell at the row's
 * RecordNumber. Twelve columns are exposed as dsdbm_enable_t and the tone-set column as
 * pcapps_mptToneSet_t, and every one is converted by a plain cast to and from the stored integer.
 */
using XpaCore;
namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Audible Indicators
    ///
    /// <para>
    /// Array entry type is DSDBM_MPT_AUDIBLE_INDICATORSRow ( <seealso
    /// cref="Garteno.DataSchema.Torso.DSDBM_MPT_AUDIBLE_INDICATORSRow" /> )
    /// </para>
    /// </summary>
    public class DSDBM_MPT_AUDIBLE_INDICATORS : DataSchemaItem<DSDBM_MPT_AUDIBLE_INDICATORSRow>
    {
        /// <summary>
        /// The handles are readonly, so they can only be assigned in the constructor below. Every
        /// row of this item shares each handle and picks its own cell by passing its record number.
        /// </summary>
        public readonly Types.IdbField DSDBM_MPT_ALERT_SPEECH_CALLS;
        public readonly Types.IdbField DSDBM_MPT_ALERT_NPD_CALLS;
        public readonly Types.IdbField DSDBM_MPT_ALERT_STATUS_CALLS;
        public readonly Types.IdbField DSDBM_MPT_ALERT_SDM_CALLS;
        public readonly Types.IdbField DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS;
        public readonly Types.IdbField DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS;
        public readonly Types.IdbField DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS;
        public readonly Types.IdbField DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS;
        public readonly Types.IdbField DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS;
        public readonly Types.IdbField DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS;
        public readonly Types.IdbField DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS;
        public readonly Types.IdbField DSDBM_AUDIBLE_INDICATOR_TONESET;
        public readonly Types.IdbField DSDBM_MPT_ALERT_END_OF_VOICE_OVER;

        /// <summary>
        /// C# runs the base constructor first, so 113 and the partition have already reached the
        /// base when GetField is first called. Every string must match the schema's column name
        /// exactly. The strings repeat the member names, so renaming a member must leave its string
        /// as it is.
        /// </summary>
        public DSDBM_MPT_AUDIBLE_INDICATORS(Types.IdbPartition partition)
            : base(113, partition)
        {
            DSDBM_MPT_ALERT_SPEECH_CALLS = GetField("DSDBM_MPT_ALERT_SPEECH_CALLS");
            DSDBM_MPT_ALERT_NPD_CALLS = GetField("DSDBM_MPT_ALERT_NPD_CALLS");
            DSDBM_MPT_ALERT_STATUS_CALLS = GetField("DSDBM_MPT_ALERT_STATUS_CALLS");
            DSDBM_MPT_ALERT_SDM_CALLS = GetField("DSDBM_MPT_ALERT_SDM_CALLS");
            DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS = GetField("DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS");
            DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS = GetField("DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS");
            DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS = GetField("DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS");
            DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS = GetField("DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS");
            DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS = GetField("DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS");
            DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS = GetField("DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS");
            DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS = GetField("DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS");
            DSDBM_AUDIBLE_INDICATOR_TONESET = GetField("DSDBM_AUDIBLE_INDICATOR_TONESET");
            DSDBM_MPT_ALERT_END_OF_VOICE_OVER = GetField("DSDBM_MPT_ALERT_END_OF_VOICE_OVER");
        }
    }

    /// <summary>
    /// This array entry type if for data schema items of type DSDBM_MPT_AUDIBLE_INDICATORS ( <seealso
    /// cref="Garteno.DataSchema.Torso.DSDBM_MPT_AUDIBLE_INDICATORS" /> )
    /// </summary>
    public class DSDBM_MPT_AUDIBLE_INDICATORSRow : Row<DSDBM_MPT_AUDIBLE_INDICATORS>
    {
        /// <summary>
        /// The getter casts the stored integer straight to dsdbm_enable_t. C# enum casts do not
        /// check the value, so a stored number with no named member comes back as that raw number
        /// instead of failing.
        /// </summary>
        public dsdbm_enable_t DSDBM_MPT_ALERT_SPEECH_CALLS
        {
            get
            {
                // No value is held in the property. Each get reads the parent's field at
                // RecordNumber, so it sees writes made through any other row object for the same
                // record.
                return (dsdbm_enable_t) Parent.DSDBM_MPT_ALERT_SPEECH_CALLS.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                // The setter stores (int)value. A value outside the named members of
                // dsdbm_enable_t is still written, because nothing here validates it.
                Parent.DSDBM_MPT_ALERT_SPEECH_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public dsdbm_enable_t DSDBM_MPT_ALERT_NPD_CALLS
        {
            get
            {
                return (dsdbm_enable_t) Parent.DSDBM_MPT_ALERT_NPD_CALLS.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_ALERT_NPD_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public dsdbm_enable_t DSDBM_MPT_ALERT_STATUS_CALLS
        {
            get
            {
                return (dsdbm_enable_t) Parent.DSDBM_MPT_ALERT_STATUS_CALLS.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_ALERT_STATUS_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public dsdbm_enable_t DSDBM_MPT_ALERT_SDM_CALLS
        {
            get
            {
                return (dsdbm_enable_t) Parent.DSDBM_MPT_ALERT_SDM_CALLS.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_ALERT_SDM_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public dsdbm_enable_t DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS
        {
            get
            {
                return (dsdbm_enable_t) Parent.DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public dsdbm_enable_t DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS
        {
            get
            {
                return (dsdbm_enable_t) Parent.DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        /// <summary>
        /// This property follows the same read and write pattern as the others; only the line
        /// layout differs. It addresses its column through its own handle, so changing one property
        /// cannot affect another property's column.
        /// </summary>
        public dsdbm_enable_t DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS
        {
            get
            {
                return
                    (dsdbm_enable_t)
                    Parent.DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public dsdbm_enable_t DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS
        {
            get
            {
                return (dsdbm_enable_t) Parent.DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public dsdbm_enable_t DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS
        {
            get
            {
                return (dsdbm_enable_t) Parent.DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        /// <summary>
        /// The non-emergency and emergency switches are separate columns with separate handles.
        /// Setting one leaves the other unchanged, and nothing in this class keeps them consistent
        /// with the SPEECH pair above.
        /// </summary>
        public dsdbm_enable_t DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS
        {
            get
            {
                return
                    (dsdbm_enable_t) Parent.DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public dsdbm_enable_t DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS
        {
            get
            {
                return (dsdbm_enable_t) Parent.DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        /// <summary>
        /// This is the only property typed as pcapps_mptToneSet_t instead of dsdbm_enable_t. The
        /// conversion is the same unchecked cast in both directions, so the column holds the enum's
        /// underlying integer.
        /// </summary>
        public pcapps_mptToneSet_t DSDBM_AUDIBLE_INDICATOR_TONESET
        {
            get
            {
                return (pcapps_mptToneSet_t) Parent.DSDBM_AUDIBLE_INDICATOR_TONESET.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_AUDIBLE_INDICATOR_TONESET.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        /// <summary>
        /// It is declared last, matching the handle order in the item class. Property order has no
        /// effect on storage, since each property reaches its column by handle, not by position.
        /// </summary>
        public dsdbm_enable_t DSDBM_MPT_ALERT_END_OF_VOICE_OVER
        {
            get
            {
                return (dsdbm_enable_t) Parent.DSDBM_MPT_ALERT_END_OF_VOICE_OVER.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_ALERT_END_OF_VOICE_OVER.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
    }
}
