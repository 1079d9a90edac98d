/*
 * Exposes one record of the DSDBM_NETWORKS table as typed properties, each a thin pass-through to
 * the column of the same name held by the parent table. Every getter calls get_ValueLongUnsafe or
 * get_ValueStringUnsafe on that column with this row's RecordNumber, and every setter calls the
 * matching set_ method with the same record number, so the row object keeps no copy of any value.
 * Enum-typed properties convert between the enum and the stored integer with plain casts in both
 * directions, while int and string properties pass values through unchanged. No property touches
 * any column but its own, so related values such as an ID and its pointer must be kept consistent
 * by the caller.
 */
using XpaCore;
namespace Garteno.DataSchema.Torso
{
    
    /// <summary>
    /// Row view over DSDBM_NETWORKS. Parent and RecordNumber come from the
    /// Row&lt;DSDBM_NETWORKS&gt; base, and together they pick the cell each property reads and
    /// writes. Nothing is cached, so two reads of the same property each go back to the column, and
    /// a write is stored in the parent's column, not in this instance. The class adds no
    /// validation, locking or change tracking of its own; any such behaviour lives in the column
    /// methods it calls.
    /// </summary>
    public class DSDBM_NETWORKSRow : Row<DSDBM_NETWORKS>
    {
        
        /// <summary>
        /// Shows the pattern shared by every enum property below: the getter reads the integer cell
        /// at RecordNumber and casts it to the property's enum, and the setter casts the enum back
        /// to int before storing it. C# enum casts do not check membership. If the column holds 7
        /// and no dsdbm_enable_t member has that value, the getter still returns (dsdbm_enable_t)7
        /// without an exception, so a switch on the result needs a default branch.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_CALL_MUTE
        {
            get
            {
                // Each get is a fresh call into the column, so the result is whatever the cell
                // holds at the moment of the call, not a value captured when the row object was
                // created.
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_CALL_MUTE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                // The (int) cast lets the enum be stored, because the column setter takes an
                // integer. A member whose value is 1 is written as 1, and the getter above casts
                // that 1 back to the same member, so a write followed by a read round-trips.
                Parent.DSDBM_NETWORK_CALL_MUTE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// This is the first of three parallel inhibit flags; the EPTT1 and EPTT2 variants follow.
        /// Each has its own column, so enabling one leaves the other two as they were. A caller
        /// that wants all three set alike must assign each property.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_INHIBIT_PTTTX_WHEN_CALL_INACTIVE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_INHIBIT_PTTTX_WHEN_CALL_INACTIVE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_INHIBIT_PTTTX_WHEN_CALL_INACTIVE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_INHIBIT_EPTT1_TX_WHEN_CALL_INACTIVE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_INHIBIT_EPTT1_TX_WHEN_CALL_INACTIVE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_INHIBIT_EPTT1_TX_WHEN_CALL_INACTIVE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Final member of the inhibit trio. Its getter and setter differ from the two above only
        /// in the column they name, so copying one block to add a fourth variant also means adding
        /// a matching column to the parent table.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_INHIBIT_EPTT2_TX_WHEN_CALL_INACTIVE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_INHIBIT_EPTT2_TX_WHEN_CALL_INACTIVE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_INHIBIT_EPTT2_TX_WHEN_CALL_INACTIVE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Typed as cpcmbd_busyDetectType_t rather than dsdbm_enable_t, so its named values come
        /// from that enum, but storage follows the same integer path. A value taken from another
        /// enum would need an explicit cast to be assigned here, and this property would then store
        /// its raw number without complaint.
        /// </summary>
        public cpcmbd_busyDetectType_t DSDBM_NETWORK_BUSY_DETECT_TYPE
        {
            get
            {
                // The column holds only the number. Which enum it belongs to is decided solely by
                // this cast, so changing the property type changes how existing stored numbers are
                // read back.
                return ((cpcmbd_busyDetectType_t)(Parent.DSDBM_NETWORK_BUSY_DETECT_TYPE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_BUSY_DETECT_TYPE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Plain enable flag in its own column. The row neither validates nor defaults it; a record
        /// that has never been written returns whatever the column yields for that record number.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_PRE_DE_EMPHASISE_SIGNALLING
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_PRE_DE_EMPHASISE_SIGNALLING.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_PRE_DE_EMPHASISE_SIGNALLING.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// This on/off flag and the integer DSDBM_NETWORK_TX_DURATION_TIMER further down are
        /// separate columns. Turning timing off here does not clear or alter the stored timer
        /// value, and setting the timer does not enable timing.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_TX_DURATION_TIMING_ENABLED
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_TX_DURATION_TIMING_ENABLED.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_TX_DURATION_TIMING_ENABLED.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_AUDIBLE_SIDETONES
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_AUDIBLE_SIDETONES.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_AUDIBLE_SIDETONES.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// This enable flag is independent of the tone-blanking count and deactivation time
        /// declared later, and of DSDBM_MDC_TONE_BLANKING_ENABLED. Each of those four reads and
        /// writes only its own column.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_TONE_BLANKING_ENABLED
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_TONE_BLANKING_ENABLED.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_TONE_BLANKING_ENABLED.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// This flag is separate from the integer DSDBM_NETWORK_EMERGENCY_POINTER and from
        /// DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED. Writing any one of them leaves the
        /// others unchanged.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_EMERGENCY_ENABLE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_EMERGENCY_ENABLE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_EMERGENCY_ENABLE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// This monitor enable is stored apart from the overrides setting that follows, even though
        /// the names pair them. The row enforces no rule linking the two.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_HOOKSWITCH_MONITOR
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_HOOKSWITCH_MONITOR.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_HOOKSWITCH_MONITOR.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Shares the dsdbm_monOverrides_t type with DSDBM_NETWORK_MON_OVERRIDES_ALL_MUTES below
        /// but is a different column. Because the types match, the two properties can be assigned
        /// to each other directly, and mixing them up would compile without warning.
        /// </summary>
        public dsdbm_monOverrides_t DSDBM_NETWORK_HOOKSWITCH_MON_OVERRIDES_ALL_MUTES
        {
            get
            {
                return ((dsdbm_monOverrides_t)(Parent.DSDBM_NETWORK_HOOKSWITCH_MON_OVERRIDES_ALL_MUTES.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_HOOKSWITCH_MON_OVERRIDES_ALL_MUTES.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Typed as dsdbm_monitorOnTx_t, while the received-call counterpart below uses
        /// dsdbm_monitorOnRx_t. Because the types differ, assigning one property to the other does
        /// not compile without a cast, which helps keep the two settings from being swapped.
        /// </summary>
        public dsdbm_monitorOnTx_t DSDBM_NETWORK_MON_ON_CALL_ACK
        {
            get
            {
                return ((dsdbm_monitorOnTx_t)(Parent.DSDBM_NETWORK_MON_ON_CALL_ACK.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_MON_ON_CALL_ACK.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_monitorOnRx_t DSDBM_NETWORK_MON_ON_CALL_RECEIVED
        {
            get
            {
                return ((dsdbm_monitorOnRx_t)(Parent.DSDBM_NETWORK_MON_ON_CALL_RECEIVED.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_MON_ON_CALL_RECEIVED.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Same type and storage path as the hookswitch variant above, read from its own column.
        /// Callers that need both values must read both properties.
        /// </summary>
        public dsdbm_monOverrides_t DSDBM_NETWORK_MON_OVERRIDES_ALL_MUTES
        {
            get
            {
                return ((dsdbm_monOverrides_t)(Parent.DSDBM_NETWORK_MON_OVERRIDES_ALL_MUTES.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_MON_OVERRIDES_ALL_MUTES.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Enum companion to the integer DSDBM_NETWORK_AUTO_QUIET_TIMER declared later. The two are
        /// independent columns, and neither getter consults the other.
        /// </summary>
        public pscvmo_autoQuietCountdownType_t DSDBM_NETWORK_AUTO_QUIET_COUNTDOWN
        {
            get
            {
                return ((pscvmo_autoQuietCountdownType_t)(Parent.DSDBM_NETWORK_AUTO_QUIET_COUNTDOWN.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_AUTO_QUIET_COUNTDOWN.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// The ONE and TWO sequence flags map to distinct columns. There is no indexed accessor, so
        /// code that handles both must name each property explicitly.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_RX_SEQ_ONE_MONITOR_ON
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_RX_SEQ_ONE_MONITOR_ON.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_RX_SEQ_ONE_MONITOR_ON.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_RX_SEQ_TWO_MONITOR_ON
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_RX_SEQ_TWO_MONITOR_ON.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_RX_SEQ_TWO_MONITOR_ON.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Stored apart from DSDBM_NETWORK_WAIT_FOR_ACK_TIME and DSDBM_NETWORK_NO_ACK_RETRY_NUMBER.
        /// Disabling it here leaves those integers as they were, so they still read back their old
        /// values.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_EXPECT_ACK
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_EXPECT_ACK.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_EXPECT_ACK.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// This is one of three per-call-kind auto-ack flags (IND_ONE, IND_TWO, PRIORITY). Each is
        /// separate from the others, from DSDBM_NETWORK_AUTO_ACK_TYPE and from
        /// DSDBM_NETWORK_AUTO_ACK_DELAY, and this class does nothing to keep them consistent.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_IND_ONE_AUTO_ACK
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_IND_ONE_AUTO_ACK.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_IND_ONE_AUTO_ACK.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_IND_TWO_AUTO_ACK
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_IND_TWO_AUTO_ACK.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_IND_TWO_AUTO_ACK.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_PRIORITY_AUTO_ACK
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_PRIORITY_AUTO_ACK.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_PRIORITY_AUTO_ACK.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// The three RMR flags here are separate dsdbm_enable_t columns with identical handling.
        /// Each getter casts its own cell, so they can hold any mix of values.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_RMRACKNOWLEDGE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_RMRACKNOWLEDGE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_RMRACKNOWLEDGE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_RMRALERT
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_RMRALERT.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_RMRALERT.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_RMRCALL_CLEAR
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_RMRCALL_CLEAR.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_RMRCALL_CLEAR.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// This PTT-press tone flag is unrelated in storage to the over-beep flag that follows.
        /// Each keeps its own column cell for this record.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_REPEATER_ACCESS_TONE_ON_PTT_PRESS
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_REPEATER_ACCESS_TONE_ON_PTT_PRESS.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_REPEATER_ACCESS_TONE_ON_PTT_PRESS.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Only an on/off setting. The beep's numeric value lives in
        /// DSDBM_NETWORK_AUTO_OVER_BEEP_FREQUENCY and, separately, in
        /// DSDBM_AUTO_OVER_BEEP_FREQUENCY_UI, and this setter updates neither.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_AUTO_OVER_BEEP_ON_PTT_RELEASE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_AUTO_OVER_BEEP_ON_PTT_RELEASE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_AUTO_OVER_BEEP_ON_PTT_RELEASE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// This trailing flag and DSDBM_NETWORK_LEADING_ANI further down are independent enable
        /// columns. Both can be enabled or disabled at once, because nothing here makes them
        /// exclusive.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_TRAILING_ANI
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_TRAILING_ANI.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_TRAILING_ANI.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// This is the first of three parallel include-signalling flags, for PTT, EPTT1 and EPTT2.
        /// They are separate from the DSDBM_SIGNALLING_ON_PTTPRESS and
        /// DSDBM_SIGNALLING_ON_PTTRELEASE enums near the end of the class.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_INCLUDE_PTTSIGNALLING_WITH_PTT
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_INCLUDE_PTTSIGNALLING_WITH_PTT.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_INCLUDE_PTTSIGNALLING_WITH_PTT.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_INCLUDE_PTTSIGNALLING_WITH_EPTT1
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_INCLUDE_PTTSIGNALLING_WITH_EPTT1.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_INCLUDE_PTTSIGNALLING_WITH_EPTT1.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_INCLUDE_PTTSIGNALLING_WITH_EPTT2
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_INCLUDE_PTTSIGNALLING_WITH_EPTT2.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_INCLUDE_PTTSIGNALLING_WITH_EPTT2.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Stored on its own. Its value does not gate any other property here, because every getter
        /// in the class reads its column without checking other fields.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_SUPPRESS_PTTPRESS_SIGNALLING_WHEN_CHANNEL_BUSY
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_SUPPRESS_PTTPRESS_SIGNALLING_WHEN_CHANNEL_BUSY.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_SUPPRESS_PTTPRESS_SIGNALLING_WHEN_CHANNEL_BUSY.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// This enable is paired by name with DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT, but the two
        /// are written independently, so a timeout can be stored while the feature reads as
        /// disabled.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_DEFERRED_CALLING_ENABLED
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_DEFERRED_CALLING_ENABLED.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_DEFERRED_CALLING_ENABLED.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Uses the cpcvsl_autoAckType_t enum. As with every enum property here, a number stored
        /// earlier by other code is read back cast into this type whether or not it matches a named
        /// member.
        /// </summary>
        public cpcvsl_autoAckType_t DSDBM_NETWORK_AUTO_ACK_TYPE
        {
            get
            {
                return ((cpcvsl_autoAckType_t)(Parent.DSDBM_NETWORK_AUTO_ACK_TYPE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_AUTO_ACK_TYPE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Integer properties like this one skip the cast: the getter returns the column's result
        /// directly and the setter passes value unchanged, negatives included. Any range limit
        /// comes from the column or from the code that consumes the value.
        /// </summary>
        public int DSDBM_NETWORK_SIG_SYSTEM_POINTER
        {
            get
            {
                // The getter relies on get_ValueLongUnsafe returning a type that converts
                // implicitly to int. The enum properties cast the same call's result explicitly
                // instead.
                return Parent.DSDBM_NETWORK_SIG_SYSTEM_POINTER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_SIG_SYSTEM_POINTER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// This pointer is stored next to, but apart from, the emergency enable flag and the
        /// emergency alert pointer below. Changing one does not adjust the others.
        /// </summary>
        public int DSDBM_NETWORK_EMERGENCY_POINTER
        {
            get
            {
                return Parent.DSDBM_NETWORK_EMERGENCY_POINTER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_EMERGENCY_POINTER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// This leading flag is written and read on its own, apart from the trailing flag above and
        /// from the display flag for incoming values declared later.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_LEADING_ANI
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_LEADING_ANI.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_LEADING_ANI.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Plain integer. Nothing here enforces uniqueness across records, and changing it does not
        /// update any pointer, record or ID field in this row or in other rows.
        /// </summary>
        public int DSDBM_NETWORK_ID
        {
            get
            {
                return Parent.DSDBM_NETWORK_ID.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_ID.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Network type is held as an integer and presented through cpcvnw_networkType_t. The row
        /// applies no cross-check between this type and which other fields are filled in.
        /// </summary>
        public cpcvnw_networkType_t DSDBM_NETWORK_TYPE
        {
            get
            {
                return ((cpcvnw_networkType_t)(Parent.DSDBM_NETWORK_TYPE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_TYPE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// This count is separate from the tone-blanking enable flag and from
        /// DSDBM_NETWORK_TONE_BLANKING_DEACTIVATION_TIME. A value of zero or a negative number is
        /// passed through as written, because no lower bound is checked here.
        /// </summary>
        public int DSDBM_NETWORK_TONES_TO_ACTIVATE_TONE_BLANKING
        {
            get
            {
                return Parent.DSDBM_NETWORK_TONES_TO_ACTIVATE_TONE_BLANKING.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_TONES_TO_ACTIVATE_TONE_BLANKING.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The row applies no unit conversion, so the stored integer is exactly what callers get
        /// back. This timer is independent of DSDBM_NETWORK_TX_LOCKOUT_TIMER and
        /// DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL.
        /// </summary>
        public int DSDBM_NETWORK_TX_DURATION_TIMER
        {
            get
            {
                return Parent.DSDBM_NETWORK_TX_DURATION_TIMER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_TX_DURATION_TIMER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public int DSDBM_NETWORK_TX_LOCKOUT_TIMER
        {
            get
            {
                return Parent.DSDBM_NETWORK_TX_LOCKOUT_TIMER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_TX_LOCKOUT_TIMER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Time-valued integer passed straight through. It is not linked to the leading or trailing
        /// flags, so it keeps its value whichever way those are set.
        /// </summary>
        public int DSDBM_NETWORK_ANISUPPRESSION_TIME
        {
            get
            {
                return Parent.DSDBM_NETWORK_ANISUPPRESSION_TIME.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_ANISUPPRESSION_TIME.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// This is the first of six alert pointer columns, for individual one and two, group, super
        /// group, priority and emergency. Each is a bare integer, and the row does not check that
        /// the value refers to any existing record elsewhere.
        /// </summary>
        public int DSDBM_NETWORK_INDV_ONE_CALL_ALERT_POINTER
        {
            get
            {
                return Parent.DSDBM_NETWORK_INDV_ONE_CALL_ALERT_POINTER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_INDV_ONE_CALL_ALERT_POINTER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public int DSDBM_NETWORK_INDV_TWO_CALL_ALERT_POINTER
        {
            get
            {
                return Parent.DSDBM_NETWORK_INDV_TWO_CALL_ALERT_POINTER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_INDV_TWO_CALL_ALERT_POINTER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public int DSDBM_NETWORK_GROUP_CALL_ALERT_POINTER
        {
            get
            {
                return Parent.DSDBM_NETWORK_GROUP_CALL_ALERT_POINTER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_GROUP_CALL_ALERT_POINTER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Super group has its own pointer column, separate from the group pointer above, so
        /// assigning the group pointer does not copy into it.
        /// </summary>
        public int DSDBM_NETWORK_SUPER_GROUP_CALL_ALERT_POINTER
        {
            get
            {
                return Parent.DSDBM_NETWORK_SUPER_GROUP_CALL_ALERT_POINTER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_SUPER_GROUP_CALL_ALERT_POINTER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public int DSDBM_NETWORK_PRIORITY_CALL_ALERT_POINTER
        {
            get
            {
                return Parent.DSDBM_NETWORK_PRIORITY_CALL_ALERT_POINTER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_PRIORITY_CALL_ALERT_POINTER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public int DSDBM_NETWORK_EMERGENCY_CALL_ALERT_POINTER
        {
            get
            {
                return Parent.DSDBM_NETWORK_EMERGENCY_CALL_ALERT_POINTER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_EMERGENCY_CALL_ALERT_POINTER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The integer timer paired with the DSDBM_NETWORK_AUTO_QUIET_COUNTDOWN enum. Writing
        /// either leaves the other's cell alone.
        /// </summary>
        public int DSDBM_NETWORK_AUTO_QUIET_TIMER
        {
            get
            {
                return Parent.DSDBM_NETWORK_AUTO_QUIET_TIMER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_AUTO_QUIET_TIMER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The delay is stored apart from the auto-ack enables and type. The row does not clamp a
        /// negative or very large delay.
        /// </summary>
        public int DSDBM_NETWORK_AUTO_ACK_DELAY
        {
            get
            {
                return Parent.DSDBM_NETWORK_AUTO_ACK_DELAY.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_AUTO_ACK_DELAY.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Paired with DSDBM_NETWORK_NO_ACK_RETRY_NUMBER below. Both are raw integers, and how a
        /// wait of 0 or a retry count of 0 is treated depends entirely on the code that reads the
        /// columns.
        /// </summary>
        public int DSDBM_NETWORK_WAIT_FOR_ACK_TIME
        {
            get
            {
                return Parent.DSDBM_NETWORK_WAIT_FOR_ACK_TIME.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_WAIT_FOR_ACK_TIME.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public int DSDBM_NETWORK_NO_ACK_RETRY_NUMBER
        {
            get
            {
                return Parent.DSDBM_NETWORK_NO_ACK_RETRY_NUMBER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_NO_ACK_RETRY_NUMBER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The deactivation time for tone blanking is a separate integer column; it is not tied to
        /// the activation count above or to either tone-blanking enable.
        /// </summary>
        public int DSDBM_NETWORK_TONE_BLANKING_DEACTIVATION_TIME
        {
            get
            {
                return Parent.DSDBM_NETWORK_TONE_BLANKING_DEACTIVATION_TIME.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_TONE_BLANKING_DEACTIVATION_TIME.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// String properties use the ValueString pair of column methods instead of ValueLong. The
        /// row passes the string straight through, so any trimming, length limit or null handling
        /// happens in the column.
        /// </summary>
        public string DSDBM_NETWORK_NAME_FOR_SERVICE_KIT
        {
            get
            {
                return Parent.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT.get_ValueStringUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT.set_ValueStringUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Stored as a plain integer, handled exactly like the other pointer fields.
        /// </summary>
        public int DSDBM_NETWORK_SIBTPOINTER
        {
            get
            {
                return Parent.DSDBM_NETWORK_SIBTPOINTER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_SIBTPOINTER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// One of two over-beep frequency columns. DSDBM_AUTO_OVER_BEEP_FREQUENCY_UI near the end
        /// is separate, and writing this property does not update it, so the two can diverge unless
        /// callers set both.
        /// </summary>
        public int DSDBM_NETWORK_AUTO_OVER_BEEP_FREQUENCY
        {
            get
            {
                return Parent.DSDBM_NETWORK_AUTO_OVER_BEEP_FREQUENCY.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_AUTO_OVER_BEEP_FREQUENCY.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Raw integer with no lookup or range check at this level.
        /// </summary>
        public int DSDBM_NETWORK_PATCH_PRESET_POINTER
        {
            get
            {
                return Parent.DSDBM_NETWORK_PATCH_PRESET_POINTER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_PATCH_PRESET_POINTER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// This flag and DSDBM_NETWORK_DISPLAY_CALLER_ID below are independent display enables.
        /// Each is cast from its own cell.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_DISPLAY_INCOMING_ANI
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_DISPLAY_INCOMING_ANI.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_DISPLAY_INCOMING_ANI.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_DISPLAY_CALLER_ID
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_DISPLAY_CALLER_ID.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_DISPLAY_CALLER_ID.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Despite the ENABLED suffix, this is typed dsdbm_progSignallingEnabledMode_t rather than
        /// dsdbm_enable_t, so code that treats it as a simple on/off flag must use that enum's
        /// members instead of dsdbm_enable_t values.
        /// </summary>
        public dsdbm_progSignallingEnabledMode_t DSDBM_NETWORK_PROG_SIGNALLING_TEMPORARY_ENABLED
        {
            get
            {
                return ((dsdbm_progSignallingEnabledMode_t)(Parent.DSDBM_NETWORK_PROG_SIGNALLING_TEMPORARY_ENABLED.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_PROG_SIGNALLING_TEMPORARY_ENABLED.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Integer column presented through dsdbm_guiProfileType_t. An undefined number reads back
        /// as an unnamed enum value, not as an error.
        /// </summary>
        public dsdbm_guiProfileType_t DSDBM_NETWORK_GUI_PROFILE_TYPE
        {
            get
            {
                return ((dsdbm_guiProfileType_t)(Parent.DSDBM_NETWORK_GUI_PROFILE_TYPE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_GUI_PROFILE_TYPE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// This list ID, DSDBM_NETWORK_MDC_ANI_LIST_POINTER below and the string
        /// DSDBM_NETWORK_ANILIST_LABEL near the end are three separate columns. Changing the ID
        /// leaves the pointer and label unchanged, so the caller must update all three together.
        /// </summary>
        public int DSDBM_NETWORK_MDC_ANI_LIST_ID
        {
            get
            {
                return Parent.DSDBM_NETWORK_MDC_ANI_LIST_ID.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_MDC_ANI_LIST_ID.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public int DSDBM_NETWORK_MDC_ANI_LIST_POINTER
        {
            get
            {
                return Parent.DSDBM_NETWORK_MDC_ANI_LIST_POINTER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_MDC_ANI_LIST_POINTER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// This decode enable is separate from DSDBM_MDC_TONE_BLANKING_ENABLED and from the MDC
        /// list fields. Each property reads only its own cell.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_MDC_DECODE_ENABLED
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_MDC_DECODE_ENABLED.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_MDC_DECODE_ENABLED.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Timeout counterpart of DSDBM_NETWORK_DEFERRED_CALLING_ENABLED. It is stored and returned
        /// as is whether or not that flag is set.
        /// </summary>
        public int DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT
        {
            get
            {
                return Parent.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Simple enable column with the standard cast in each direction.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_SUSPEND_SCANNING
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_SUSPEND_SCANNING.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_SUSPEND_SCANNING.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// The name lacks the NETWORK_ part, yet it reads the parent column of the same name like
        /// every other property. It is distinct from DSDBM_NETWORK_TONE_BLANKING_ENABLED, so each
        /// must be set on its own.
        /// </summary>
        public dsdbm_enable_t DSDBM_MDC_TONE_BLANKING_ENABLED
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_MDC_TONE_BLANKING_ENABLED.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_MDC_TONE_BLANKING_ENABLED.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// A third transmit-timer integer, independent of the duration and lockout timers. It is
        /// passed through without bounds.
        /// </summary>
        public int DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL
        {
            get
            {
                return Parent.DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The TX and RX status-update enables are stored in two columns. Enabling one direction
        /// does not enable the other.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// The destination uses psapcv_statusMsgUpdateDestination_t, while the strapped individual
        /// destination below is a separate plain integer. Choosing a destination kind here does not
        /// fill in or clear that integer.
        /// </summary>
        public psapcv_statusMsgUpdateDestination_t DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION
        {
            get
            {
                return ((psapcv_statusMsgUpdateDestination_t)(Parent.DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public int DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST
        {
            get
            {
                return Parent.DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Typed psapcv_apcoStrappedSelectable_t. It is separate from
        /// DSDBM_NETWORK_TALKGROUP_SET_ID and DSDBM_NETWORK_TALKGROUP_SET_POINTER, which keep their
        /// values whatever is chosen here.
        /// </summary>
        public psapcv_apcoStrappedSelectable_t DSDBM_NETWORK_TALKGROUP_SELECTABLE
        {
            get
            {
                return ((psapcv_apcoStrappedSelectable_t)(Parent.DSDBM_NETWORK_TALKGROUP_SELECTABLE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_TALKGROUP_SELECTABLE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// This is the first of three ID/POINTER pairs (STATUSID, TALKGROUP, CALLID). Within each
        /// pair the two integers sit in different columns, and neither setter recomputes the other,
        /// so an ID and its pointer can disagree unless the caller writes both.
        /// </summary>
        public int DSDBM_NETWORK_STATUSID_SET_ID
        {
            get
            {
                return Parent.DSDBM_NETWORK_STATUSID_SET_ID.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_STATUSID_SET_ID.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public int DSDBM_NETWORK_STATUSID_SET_POINTER
        {
            get
            {
                return Parent.DSDBM_NETWORK_STATUSID_SET_POINTER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_STATUSID_SET_POINTER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public int DSDBM_NETWORK_TALKGROUP_SET_ID
        {
            get
            {
                return Parent.DSDBM_NETWORK_TALKGROUP_SET_ID.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_TALKGROUP_SET_ID.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public int DSDBM_NETWORK_TALKGROUP_SET_POINTER
        {
            get
            {
                return Parent.DSDBM_NETWORK_TALKGROUP_SET_POINTER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_TALKGROUP_SET_POINTER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public int DSDBM_NETWORK_CALLID_SET_ID
        {
            get
            {
                return Parent.DSDBM_NETWORK_CALLID_SET_ID.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_CALLID_SET_ID.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public int DSDBM_NETWORK_CALLID_SET_POINTER
        {
            get
            {
                return Parent.DSDBM_NETWORK_CALLID_SET_POINTER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_CALLID_SET_POINTER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// This is the first of three confirmed-delivery flags (individual call, status update,
        /// message update). They are independent columns of dsdbm_enable_t.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_INDIVIDUAL_CALL_CONFIRMED
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_INDIVIDUAL_CALL_CONFIRMED.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_INDIVIDUAL_CALL_CONFIRMED.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_STATUS_UPDATE_CONFIRMED
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_STATUS_UPDATE_CONFIRMED.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_STATUS_UPDATE_CONFIRMED.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_MESSAGE_UPDATE_CONFIRMED
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_MESSAGE_UPDATE_CONFIRMED.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_MESSAGE_UPDATE_CONFIRMED.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// The profile ID and DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_RECORD are separate integers,
        /// with the GPS format declared between them. Declaration order has no effect, because each
        /// property addresses its column by name.
        /// </summary>
        public int DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID
        {
            get
            {
                return Parent.DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Reporting format enum locrep_gpsReportingFormat_t, stored apart from the report trigger
        /// profile fields on either side.
        /// </summary>
        public locrep_gpsReportingFormat_t DSDBM_NETWORK_GPS_REPORTING_FORMAT
        {
            get
            {
                return ((locrep_gpsReportingFormat_t)(Parent.DSDBM_NETWORK_GPS_REPORTING_FORMAT.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_GPS_REPORTING_FORMAT.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public int DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_RECORD
        {
            get
            {
                return Parent.DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_RECORD.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_RECORD.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// The RX and TX enables for call alert, and those for radio check below, form four
        /// independent columns. Each direction is switched separately.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_CALL_ALERT_RX_ENABLE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_CALL_ALERT_TX_ENABLE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_RADIO_CHECK_TX_ENABLE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_RADIO_CHECK_TX_ENABLE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_RADIO_CHECK_TX_ENABLE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Radio unit monitor RX enable. It is distinct from the TX enable and from the integer
        /// DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME, which sits between the two.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Time value for the monitor, passed through unchanged. It keeps its value even if the TX
        /// enable below reads as disabled.
        /// </summary>
        public int DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME
        {
            get
            {
                return Parent.DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_ENABLE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_ENABLE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_ENABLE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// The inhibit and uninhibit RX enables are separate columns, and one combined TX enable
        /// covers both directions of sending. The three are set independently.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_INHIBIT_RX_ENABLE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_INHIBIT_RX_ENABLE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_INHIBIT_RX_ENABLE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_UNINHIBIT_RX_ENABLE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_INHIBIT_UNINHIBIT_TX_ENABLE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_INHIBIT_UNINHIBIT_TX_ENABLE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_INHIBIT_UNINHIBIT_TX_ENABLE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public dsdbm_enable_t DSDBM_NETWORK_LATE_ENTRY_FAST_UNMUTE
        {
            get
            {
                return ((dsdbm_enable_t)(Parent.DSDBM_NETWORK_LATE_ENTRY_FAST_UNMUTE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_NETWORK_LATE_ENTRY_FAST_UNMUTE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Another ID/RECORD pair like the report trigger profile. The two integers are
        /// independent, so updating the profile ID alone leaves DSDBM_NETWORK_TRU_PROFILE_RECORD
        /// unchanged.
        /// </summary>
        public int DSDBM_NETWORK_TRU_PROFILE_ID
        {
            get
            {
                return Parent.DSDBM_NETWORK_TRU_PROFILE_ID.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_TRU_PROFILE_ID.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public int DSDBM_NETWORK_TRU_PROFILE_RECORD
        {
            get
            {
                return Parent.DSDBM_NETWORK_TRU_PROFILE_RECORD.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_TRU_PROFILE_RECORD.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public int DSDBM_NETWORK_SIGNALLING_ID
        {
            get
            {
                return Parent.DSDBM_NETWORK_SIGNALLING_ID.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_SIGNALLING_ID.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Plain integer read and write with no special handling.
        /// </summary>
        public int DSDBM_NETWORK_ITEM
        {
            get
            {
                return Parent.DSDBM_NETWORK_ITEM.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_ITEM.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public int DSDBM_NETWORK_IDTRACKER
        {
            get
            {
                return Parent.DSDBM_NETWORK_IDTRACKER.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_IDTRACKER.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Integer time value with no conversion or clamping in the row.
        /// </summary>
        public int DSDBM_NETWORK_MAX_CYCLING_TIME
        {
            get
            {
                return Parent.DSDBM_NETWORK_MAX_CYCLING_TIME.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_MAX_CYCLING_TIME.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Press and release use different enum types, pcapps_signalOnPttPress_t and
        /// pcapps_signallingOnPTTRelease_t, so one cannot be assigned to the other without a cast.
        /// Both are stored as plain integers.
        /// </summary>
        public pcapps_signalOnPttPress_t DSDBM_SIGNALLING_ON_PTTPRESS
        {
            get
            {
                return ((pcapps_signalOnPttPress_t)(Parent.DSDBM_SIGNALLING_ON_PTTPRESS.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_SIGNALLING_ON_PTTPRESS.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public pcapps_signallingOnPTTRelease_t DSDBM_SIGNALLING_ON_PTTRELEASE
        {
            get
            {
                return ((pcapps_signallingOnPTTRelease_t)(Parent.DSDBM_SIGNALLING_ON_PTTRELEASE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_SIGNALLING_ON_PTTRELEASE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// This begins the selcall alert block. Sequence 1, sequence 2, group, all, priority and
        /// emergency each have a duration integer, a uicm_callAlertType_t alert type and two
        /// uiexdb_externalAlertPriority_t external priorities, each in its own column. Super group
        /// has a duration column of its own.
        /// </summary>
        public int DSDBM_SELCALL_INDIV_CALL_ALERT_DURATION_1
        {
            get
            {
                return Parent.DSDBM_SELCALL_INDIV_CALL_ALERT_DURATION_1.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_SELCALL_INDIV_CALL_ALERT_DURATION_1.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public uicm_callAlertType_t DSDBM_SEQUENCE_1ALERT_TYPE
        {
            get
            {
                return ((uicm_callAlertType_t)(Parent.DSDBM_SEQUENCE_1ALERT_TYPE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_SEQUENCE_1ALERT_TYPE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// External alert 1 and 2 priorities for decode 1 share a type but not a column. Setting
        /// one leaves the other untouched.
        /// </summary>
        public uiexdb_externalAlertPriority_t DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_1
        {
            get
            {
                return ((uiexdb_externalAlertPriority_t)(Parent.DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_1.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_1.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public uiexdb_externalAlertPriority_t DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_1
        {
            get
            {
                return ((uiexdb_externalAlertPriority_t)(Parent.DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_1.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_1.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// The duration for sequence 2 is stored separately from
        /// DSDBM_SELCALL_INDIV_CALL_ALERT_DURATION_1, so the two can hold different values.
        /// </summary>
        public int DSDBM_SELCALL_INDIV_CALL_ALERT_DURATION_2
        {
            get
            {
                return Parent.DSDBM_SELCALL_INDIV_CALL_ALERT_DURATION_2.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_SELCALL_INDIV_CALL_ALERT_DURATION_2.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public uicm_callAlertType_t DSDBM_SEQUENCE_2ALERT_TYPE
        {
            get
            {
                return ((uicm_callAlertType_t)(Parent.DSDBM_SEQUENCE_2ALERT_TYPE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_SEQUENCE_2ALERT_TYPE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public uiexdb_externalAlertPriority_t DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_2
        {
            get
            {
                return ((uiexdb_externalAlertPriority_t)(Parent.DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_2.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_2.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public uiexdb_externalAlertPriority_t DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_2
        {
            get
            {
                return ((uiexdb_externalAlertPriority_t)(Parent.DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_2.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_2.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Group alert duration. It is independent of
        /// DSDBM_SELCALL_SUPER_GROUP_CALL_ALERT_DURATION, which follows.
        /// </summary>
        public int DSDBM_SELCALL_GROUP_CALL_ALERT_DURATION
        {
            get
            {
                return Parent.DSDBM_SELCALL_GROUP_CALL_ALERT_DURATION.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_SELCALL_GROUP_CALL_ALERT_DURATION.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public int DSDBM_SELCALL_SUPER_GROUP_CALL_ALERT_DURATION
        {
            get
            {
                return Parent.DSDBM_SELCALL_SUPER_GROUP_CALL_ALERT_DURATION.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_SELCALL_SUPER_GROUP_CALL_ALERT_DURATION.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public uicm_callAlertType_t DSDBM_GROUP_CALL_ALERT_TYPE
        {
            get
            {
                return ((uicm_callAlertType_t)(Parent.DSDBM_GROUP_CALL_ALERT_TYPE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_GROUP_CALL_ALERT_TYPE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public uiexdb_externalAlertPriority_t DSDBM_EXTERNAL_ALERT_1_PRIORITY_GROUP
        {
            get
            {
                return ((uiexdb_externalAlertPriority_t)(Parent.DSDBM_EXTERNAL_ALERT_1_PRIORITY_GROUP.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_EXTERNAL_ALERT_1_PRIORITY_GROUP.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public uiexdb_externalAlertPriority_t DSDBM_EXTERNAL_ALERT_2_PRIORITY_GROUP
        {
            get
            {
                return ((uiexdb_externalAlertPriority_t)(Parent.DSDBM_EXTERNAL_ALERT_2_PRIORITY_GROUP.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_EXTERNAL_ALERT_2_PRIORITY_GROUP.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Duration for the all-call group. It uses a different name prefix from the SELCALL
        /// durations but is still a plain integer pass-through to its own column.
        /// </summary>
        public int DSDBM_T99ALL_CALL_ALERT_DURATION
        {
            get
            {
                return Parent.DSDBM_T99ALL_CALL_ALERT_DURATION.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_T99ALL_CALL_ALERT_DURATION.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public uicm_callAlertType_t DSDBM_ALL_CALL_ALERT_TYPE
        {
            get
            {
                return ((uicm_callAlertType_t)(Parent.DSDBM_ALL_CALL_ALERT_TYPE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_ALL_CALL_ALERT_TYPE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public uiexdb_externalAlertPriority_t DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL
        {
            get
            {
                return ((uiexdb_externalAlertPriority_t)(Parent.DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public uiexdb_externalAlertPriority_t DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL
        {
            get
            {
                return ((uiexdb_externalAlertPriority_t)(Parent.DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Priority call duration, followed by its alert type and two external priorities. As with
        /// the other groups, writing the duration does not touch those three.
        /// </summary>
        public int DSDBM_SELCALL_PRIORITY_CALL_ALERT_DURATION
        {
            get
            {
                return Parent.DSDBM_SELCALL_PRIORITY_CALL_ALERT_DURATION.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_SELCALL_PRIORITY_CALL_ALERT_DURATION.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public uicm_callAlertType_t DSDBM_PRIORITY_CALL_ALERT_TYPE
        {
            get
            {
                return ((uicm_callAlertType_t)(Parent.DSDBM_PRIORITY_CALL_ALERT_TYPE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_PRIORITY_CALL_ALERT_TYPE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public uiexdb_externalAlertPriority_t DSDBM_EXTERNAL_ALERT_1_PRIORITY_PRIORITY
        {
            get
            {
                return ((uiexdb_externalAlertPriority_t)(Parent.DSDBM_EXTERNAL_ALERT_1_PRIORITY_PRIORITY.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_EXTERNAL_ALERT_1_PRIORITY_PRIORITY.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public uiexdb_externalAlertPriority_t DSDBM_EXTERNAL_ALERT_2_PRIORITY_PRIORITY
        {
            get
            {
                return ((uiexdb_externalAlertPriority_t)(Parent.DSDBM_EXTERNAL_ALERT_2_PRIORITY_PRIORITY.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_EXTERNAL_ALERT_2_PRIORITY_PRIORITY.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// Emergency call duration. It is separate from DSDBM_NETWORK_EMERGENCY_CALL_ALERT_POINTER
        /// earlier in the class, so the two emergency alert values are set independently.
        /// </summary>
        public int DSDBM_SELCALL_EMERGENCY_CALL_ALERT_DURATION
        {
            get
            {
                return Parent.DSDBM_SELCALL_EMERGENCY_CALL_ALERT_DURATION.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_SELCALL_EMERGENCY_CALL_ALERT_DURATION.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        public uicm_callAlertType_t DSDBM_EMERGENCY_CALL_ALERT_TYPE
        {
            get
            {
                return ((uicm_callAlertType_t)(Parent.DSDBM_EMERGENCY_CALL_ALERT_TYPE.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_EMERGENCY_CALL_ALERT_TYPE.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public uiexdb_externalAlertPriority_t DSDBM_EXTERNAL_ALERT_1_PRIORITY_EMERGENCY
        {
            get
            {
                return ((uiexdb_externalAlertPriority_t)(Parent.DSDBM_EXTERNAL_ALERT_1_PRIORITY_EMERGENCY.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_EXTERNAL_ALERT_1_PRIORITY_EMERGENCY.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public uiexdb_externalAlertPriority_t DSDBM_EXTERNAL_ALERT_2_PRIORITY_EMERGENCY
        {
            get
            {
                return ((uiexdb_externalAlertPriority_t)(Parent.DSDBM_EXTERNAL_ALERT_2_PRIORITY_EMERGENCY.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_EXTERNAL_ALERT_2_PRIORITY_EMERGENCY.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// This is the first of three gps_sendOnPttType_t settings, for PTT, EPTT1 and EPTT2. Each
        /// is its own column, cast the same way as the other enum properties.
        /// </summary>
        public gps_sendOnPttType_t DSDBM_CBO_GPSNETWORK_SEND_POS_ON_PTT
        {
            get
            {
                return ((gps_sendOnPttType_t)(Parent.DSDBM_CBO_GPSNETWORK_SEND_POS_ON_PTT.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_CBO_GPSNETWORK_SEND_POS_ON_PTT.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public gps_sendOnPttType_t DSDBM_CBO_GPSNETWORK_SEND_POS_ON_EPTT1
        {
            get
            {
                return ((gps_sendOnPttType_t)(Parent.DSDBM_CBO_GPSNETWORK_SEND_POS_ON_EPTT1.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_CBO_GPSNETWORK_SEND_POS_ON_EPTT1.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        public gps_sendOnPttType_t DSDBM_CBO_GPSNETWORK_SEND_POS_ON_EPTT2
        {
            get
            {
                return ((gps_sendOnPttType_t)(Parent.DSDBM_CBO_GPSNETWORK_SEND_POS_ON_EPTT2.get_ValueLongUnsafe(this.RecordNumber)));
            }
            set
            {
                Parent.DSDBM_CBO_GPSNETWORK_SEND_POS_ON_EPTT2.set_ValueLongUnsafe(this.RecordNumber, ((int)(value)));
            }
        }
        
        /// <summary>
        /// The suppression time is a separate integer. It is not tied to the three send-position
        /// settings above, so it keeps its value when they change.
        /// </summary>
        public int DSDBM_PTT_GPS_SUPPRESSION_TIME
        {
            get
            {
                return Parent.DSDBM_PTT_GPS_SUPPRESSION_TIME.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_PTT_GPS_SUPPRESSION_TIME.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// Second over-beep frequency column, distinct from DSDBM_NETWORK_AUTO_OVER_BEEP_FREQUENCY.
        /// The row keeps no link between the two, so their values can differ.
        /// </summary>
        public int DSDBM_AUTO_OVER_BEEP_FREQUENCY_UI
        {
            get
            {
                return Parent.DSDBM_AUTO_OVER_BEEP_FREQUENCY_UI.get_ValueLongUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_AUTO_OVER_BEEP_FREQUENCY_UI.set_ValueLongUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// String label stored beside, but apart from, the MDC list ID and pointer. Renaming it
        /// does not alter either integer.
        /// </summary>
        public string DSDBM_NETWORK_ANILIST_LABEL
        {
            get
            {
                return Parent.DSDBM_NETWORK_ANILIST_LABEL.get_ValueStringUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_ANILIST_LABEL.set_ValueStringUnsafe(this.RecordNumber, value);
            }
        }
        
        /// <summary>
        /// A second service-kit name string in its own column. DSDBM_NETWORK_NAME_FOR_SERVICE_KIT
        /// is not updated when this one is written, or the reverse.
        /// </summary>
        public string DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE
        {
            get
            {
                return Parent.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE.get_ValueStringUnsafe(this.RecordNumber);
            }
            set
            {
                Parent.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE.set_ValueStringUnsafe(this.RecordNumber, value);
            }
        }
    }
}
