/*
 * Gives callers one entry point to a long set of DSDBM_ objects, all built over the single
 * Types.IdbPartition handed to the constructor. Each read-only property builds its object on first
 * read by passing that partition to the object's constructor, keeps it in a private backing field,
 * and returns the kept object on later reads, so creating a Torso builds none of them. Calls may
 * come in any order: any property may be read first, and reading one never constructs another. The
 * partition is the only state the properties share, and nothing in this class replaces it or
 * clears a kept object once it is set.
 */
namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Holds only the partition and the lazily built objects; it has no methods besides the
    /// constructor, so all behaviour of the DSDBM_ objects lives in their own types.
    /// </summary>
    public class Torso
    {
        /// <summary>
        /// Passed unchanged to each DSDBM_ constructor below; this class assigns it only in the
        /// constructor, so all objects one Torso builds receive this same partition.
        /// </summary>
        private Types.IdbPartition _partition;

        /// <summary>
        /// Stores the partition without checking or using it; a null partition is kept as is and
        /// first reaches a DSDBM_ constructor when some property is first read.
        /// </summary>
        public Torso(Types.IdbPartition partition)
        {
            _partition = partition;
        }

        /// <summary>
        /// Backing field for the first lazy property; it stays null until the getter runs and the
        /// constructor returns. The same field-plus-getter pattern is used for each property in
        /// this class.
        /// </summary>
        private Garteno.DataSchema.Torso.DSDBM_ANNUNCIATOR_INDICATOR _DSDBM_ANNUNCIATOR_INDICATOR;
        /// <summary>
        /// Read-only: with no setter, callers can use the kept object but cannot swap or clear it,
        /// so it lives as long as this Torso does.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_ANNUNCIATOR_INDICATOR DSDBM_ANNUNCIATOR_INDICATOR
        {
            get 
            {
                // This null check makes construction happen once per Torso: after the first read
                // that completes, the field is non-null and this branch is skipped.
                if (_DSDBM_ANNUNCIATOR_INDICATOR == null)
                {
                    // The short name after new resolves to the type
                    // Garteno.DataSchema.Torso.DSDBM_ANNUNCIATOR_INDICATOR, not to the same-named
                    // property, because C# looks up only types there. If this constructor throws,
                    // the field is left null, the exception reaches the caller, and the next read
                    // tries again.
                    _DSDBM_ANNUNCIATOR_INDICATOR = new DSDBM_ANNUNCIATOR_INDICATOR(_partition);
                }

                // Returns the kept reference, so two reads on one Torso give the same object and
                // state changed through one read is seen through the other.
                return _DSDBM_ANNUNCIATOR_INDICATOR; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_AUDIBLE_INDICS _DSDBM_AUDIBLE_INDICS;
        /// <summary>
        /// Built on first read from the shared partition; a different type, with its own field,
        /// from DSDBM_AUDIBLE_INDICATORS_PROG_DATA and DSDBM_AUDIBLE_INDICATORS_ON_UI further down.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_AUDIBLE_INDICS DSDBM_AUDIBLE_INDICS
        {
            get 
            {
                if (_DSDBM_AUDIBLE_INDICS == null)
                {
                    _DSDBM_AUDIBLE_INDICS = new DSDBM_AUDIBLE_INDICS(_partition);
                }

                return _DSDBM_AUDIBLE_INDICS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_CHANNEL _DSDBM_CHANNEL;
        /// <summary>
        /// First read constructs DSDBM_CHANNEL over the partition and keeps it; reading it builds
        /// none of the other channel-related objects, such as DSDBM_TDMA_CHANNEL.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_CHANNEL DSDBM_CHANNEL
        {
            get 
            {
                if (_DSDBM_CHANNEL == null)
                {
                    _DSDBM_CHANNEL = new DSDBM_CHANNEL(_partition);
                }

                return _DSDBM_CHANNEL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_CHANNEL_IN_ZONE _DSDBM_CHANNEL_IN_ZONE;
        /// <summary>
        /// Not the same as DSDBM_CHANNELS_IN_ZONE further down: the names differ by one letter, but
        /// they are separate types with separate fields, so the two never share an instance.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_CHANNEL_IN_ZONE DSDBM_CHANNEL_IN_ZONE
        {
            get 
            {
                if (_DSDBM_CHANNEL_IN_ZONE == null)
                {
                    _DSDBM_CHANNEL_IN_ZONE = new DSDBM_CHANNEL_IN_ZONE(_partition);
                }

                return _DSDBM_CHANNEL_IN_ZONE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DATA _DSDBM_DATA;
        /// <summary>
        /// Created once, when first read, by passing the stored partition; later reads skip
        /// construction and hand back the same DSDBM_DATA.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DATA DSDBM_DATA
        {
            get 
            {
                if (_DSDBM_DATA == null)
                {
                    _DSDBM_DATA = new DSDBM_DATA(_partition);
                }

                return _DSDBM_DATA; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DISPLAY_INDICATOR _DSDBM_DISPLAY_INDICATOR;
        /// <summary>
        /// Lazy like its neighbours: the DSDBM_DISPLAY_INDICATOR constructor runs only on the first
        /// read that finds the field null.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DISPLAY_INDICATOR DSDBM_DISPLAY_INDICATOR
        {
            get 
            {
                if (_DSDBM_DISPLAY_INDICATOR == null)
                {
                    _DSDBM_DISPLAY_INDICATOR = new DSDBM_DISPLAY_INDICATOR(_partition);
                }

                return _DSDBM_DISPLAY_INDICATOR; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_TORSO_PROXY_ACTION _DSDBM_TORSO_PROXY_ACTION;
        /// <summary>
        /// Gets the partition given to this Torso, so it reads from the same partition as each
        /// other DSDBM_ object this instance builds.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_TORSO_PROXY_ACTION DSDBM_TORSO_PROXY_ACTION
        {
            get 
            {
                if (_DSDBM_TORSO_PROXY_ACTION == null)
                {
                    _DSDBM_TORSO_PROXY_ACTION = new DSDBM_TORSO_PROXY_ACTION(_partition);
                }

                return _DSDBM_TORSO_PROXY_ACTION; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_UI_FK_PROXY_ASSOCIATION _DSDBM_UI_FK_PROXY_ASSOCIATION;
        /// <summary>
        /// Constructed on first access and kept; a second Torso over the same partition builds its
        /// own DSDBM_UI_FK_PROXY_ASSOCIATION rather than sharing this one.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_UI_FK_PROXY_ASSOCIATION DSDBM_UI_FK_PROXY_ASSOCIATION
        {
            get 
            {
                if (_DSDBM_UI_FK_PROXY_ASSOCIATION == null)
                {
                    _DSDBM_UI_FK_PROXY_ASSOCIATION = new DSDBM_UI_FK_PROXY_ASSOCIATION(_partition);
                }

                return _DSDBM_UI_FK_PROXY_ASSOCIATION; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_FN_KEY _DSDBM_FN_KEY;
        /// <summary>
        /// Separate from DSDBM_FN_KEY_EMERGENCY_DURESS_TIMING and DSDBM_FUNCTION_KEYS_UI further
        /// down; each has its own field and is built only when read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_FN_KEY DSDBM_FN_KEY
        {
            get 
            {
                if (_DSDBM_FN_KEY == null)
                {
                    _DSDBM_FN_KEY = new DSDBM_FN_KEY(_partition);
                }

                return _DSDBM_FN_KEY; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_GROUP _DSDBM_GROUP;
        /// <summary>
        /// DSDBM_GROUP is built on first read; DSDBM_GROUP_GLOBALS and DSDBM_GROUP_MEMBER below are
        /// not created as a side effect.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_GROUP DSDBM_GROUP
        {
            get 
            {
                if (_DSDBM_GROUP == null)
                {
                    _DSDBM_GROUP = new DSDBM_GROUP(_partition);
                }

                return _DSDBM_GROUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_GROUP_GLOBALS _DSDBM_GROUP_GLOBALS;
        /// <summary>
        /// Lazy getter: returns the kept DSDBM_GROUP_GLOBALS if one exists, otherwise constructs it
        /// over the partition, stores it, and returns it.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_GROUP_GLOBALS DSDBM_GROUP_GLOBALS
        {
            get 
            {
                if (_DSDBM_GROUP_GLOBALS == null)
                {
                    _DSDBM_GROUP_GLOBALS = new DSDBM_GROUP_GLOBALS(_partition);
                }

                return _DSDBM_GROUP_GLOBALS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_GROUP_MEMBER _DSDBM_GROUP_MEMBER;
        /// <summary>
        /// A failed first construction leaves the field null, so a later read of DSDBM_GROUP_MEMBER
        /// retries instead of returning a half-built object.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_GROUP_MEMBER DSDBM_GROUP_MEMBER
        {
            get 
            {
                if (_DSDBM_GROUP_MEMBER == null)
                {
                    _DSDBM_GROUP_MEMBER = new DSDBM_GROUP_MEMBER(_partition);
                }

                return _DSDBM_GROUP_MEMBER; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MONITOR_FLAGS _DSDBM_MONITOR_FLAGS;
        /// <summary>
        /// Created once per Torso, on demand; reading it costs one constructor call the first time
        /// and a field read afterwards.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MONITOR_FLAGS DSDBM_MONITOR_FLAGS
        {
            get 
            {
                if (_DSDBM_MONITOR_FLAGS == null)
                {
                    _DSDBM_MONITOR_FLAGS = new DSDBM_MONITOR_FLAGS(_partition);
                }

                return _DSDBM_MONITOR_FLAGS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_NETWORKS _DSDBM_NETWORKS;
        /// <summary>
        /// Distinct from DSDBM_MPT_NETWORKS further down: another type with another backing field,
        /// each built only when its own property is read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_NETWORKS DSDBM_NETWORKS
        {
            get 
            {
                if (_DSDBM_NETWORKS == null)
                {
                    _DSDBM_NETWORKS = new DSDBM_NETWORKS(_partition);
                }

                return _DSDBM_NETWORKS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SECURITY_LOCK _DSDBM_SECURITY_LOCK;
        /// <summary>
        /// First read passes the partition to the DSDBM_SECURITY_LOCK constructor; later reads
        /// return the object already stored.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SECURITY_LOCK DSDBM_SECURITY_LOCK
        {
            get 
            {
                if (_DSDBM_SECURITY_LOCK == null)
                {
                    _DSDBM_SECURITY_LOCK = new DSDBM_SECURITY_LOCK(_partition);
                }

                return _DSDBM_SECURITY_LOCK; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_PROGRAMMABLE_ACTION _DSDBM_PROGRAMMABLE_ACTION;
        /// <summary>
        /// No setter, so the kept DSDBM_PROGRAMMABLE_ACTION cannot be replaced from outside; a
        /// fresh one needs a fresh Torso.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_PROGRAMMABLE_ACTION DSDBM_PROGRAMMABLE_ACTION
        {
            get 
            {
                if (_DSDBM_PROGRAMMABLE_ACTION == null)
                {
                    _DSDBM_PROGRAMMABLE_ACTION = new DSDBM_PROGRAMMABLE_ACTION(_partition);
                }

                return _DSDBM_PROGRAMMABLE_ACTION; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_PTTOPERATION _DSDBM_PTTOPERATION;
        /// <summary>
        /// Separate from DSDBM_PTT and DSDBM_MPT_PTT_OPERATION further down; each property
        /// constructs only its own type.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_PTTOPERATION DSDBM_PTTOPERATION
        {
            get 
            {
                if (_DSDBM_PTTOPERATION == null)
                {
                    _DSDBM_PTTOPERATION = new DSDBM_PTTOPERATION(_partition);
                }

                return _DSDBM_PTTOPERATION; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MDC_ANI_LIST_SET _DSDBM_MDC_ANI_LIST_SET;
        /// <summary>
        /// Built lazily from the partition; DSDBM_MDC_ANI_MEMBERS and DSDBM_MDC_VIRTUAL_ANILIST
        /// keep their own fields and are not touched by this read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MDC_ANI_LIST_SET DSDBM_MDC_ANI_LIST_SET
        {
            get 
            {
                if (_DSDBM_MDC_ANI_LIST_SET == null)
                {
                    _DSDBM_MDC_ANI_LIST_SET = new DSDBM_MDC_ANI_LIST_SET(_partition);
                }

                return _DSDBM_MDC_ANI_LIST_SET; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MDC_ANI_MEMBERS _DSDBM_MDC_ANI_MEMBERS;
        /// <summary>
        /// Constructed the first time it is read and returned unchanged on later reads of this
        /// Torso.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MDC_ANI_MEMBERS DSDBM_MDC_ANI_MEMBERS
        {
            get 
            {
                if (_DSDBM_MDC_ANI_MEMBERS == null)
                {
                    _DSDBM_MDC_ANI_MEMBERS = new DSDBM_MDC_ANI_MEMBERS(_partition);
                }

                return _DSDBM_MDC_ANI_MEMBERS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SELCALL _DSDBM_SELCALL;
        /// <summary>
        /// First access builds DSDBM_SELCALL over the partition; none of the DSDBM_SELCALL_
        /// properties below are built by it.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SELCALL DSDBM_SELCALL
        {
            get 
            {
                if (_DSDBM_SELCALL == null)
                {
                    _DSDBM_SELCALL = new DSDBM_SELCALL(_partition);
                }

                return _DSDBM_SELCALL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SELCALL_FIXED_FORMAT_BURSTS _DSDBM_SELCALL_FIXED_FORMAT_BURSTS;
        /// <summary>
        /// Lazy: the DSDBM_SELCALL_FIXED_FORMAT_BURSTS constructor runs only while the field is
        /// still null.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SELCALL_FIXED_FORMAT_BURSTS DSDBM_SELCALL_FIXED_FORMAT_BURSTS
        {
            get 
            {
                if (_DSDBM_SELCALL_FIXED_FORMAT_BURSTS == null)
                {
                    _DSDBM_SELCALL_FIXED_FORMAT_BURSTS = new DSDBM_SELCALL_FIXED_FORMAT_BURSTS(_partition);
                }

                return _DSDBM_SELCALL_FIXED_FORMAT_BURSTS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SELCALL_TONE_SETUP _DSDBM_SELCALL_TONE_SETUP;
        /// <summary>
        /// Not to be confused with DSDBM_SELCALL_TONE_SET further down; separate types, fields and
        /// instances.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SELCALL_TONE_SETUP DSDBM_SELCALL_TONE_SETUP
        {
            get 
            {
                if (_DSDBM_SELCALL_TONE_SETUP == null)
                {
                    _DSDBM_SELCALL_TONE_SETUP = new DSDBM_SELCALL_TONE_SETUP(_partition);
                }

                return _DSDBM_SELCALL_TONE_SETUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SELCALL_CONTROL_STATUS _DSDBM_SELCALL_CONTROL_STATUS;
        /// <summary>
        /// Constructed over the shared partition on first read and kept for the life of this Torso.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SELCALL_CONTROL_STATUS DSDBM_SELCALL_CONTROL_STATUS
        {
            get 
            {
                if (_DSDBM_SELCALL_CONTROL_STATUS == null)
                {
                    _DSDBM_SELCALL_CONTROL_STATUS = new DSDBM_SELCALL_CONTROL_STATUS(_partition);
                }

                return _DSDBM_SELCALL_CONTROL_STATUS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SPECS _DSDBM_SPECS;
        /// <summary>
        /// The partition is the only argument DSDBM_SPECS receives from here; no other Torso state
        /// is passed in.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SPECS DSDBM_SPECS
        {
            get 
            {
                if (_DSDBM_SPECS == null)
                {
                    _DSDBM_SPECS = new DSDBM_SPECS(_partition);
                }

                return _DSDBM_SPECS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SUBAUD_SETTINGS _DSDBM_SUBAUD_SETTINGS;
        /// <summary>
        /// Built on demand; a read that throws during construction leaves the field null so the
        /// next read calls the constructor again.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SUBAUD_SETTINGS DSDBM_SUBAUD_SETTINGS
        {
            get 
            {
                if (_DSDBM_SUBAUD_SETTINGS == null)
                {
                    _DSDBM_SUBAUD_SETTINGS = new DSDBM_SUBAUD_SETTINGS(_partition);
                }

                return _DSDBM_SUBAUD_SETTINGS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_T99DEC _DSDBM_T99DEC;
        /// <summary>
        /// Returns the same DSDBM_T99DEC reference on each read after the first completes.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_T99DEC DSDBM_T99DEC
        {
            get 
            {
                if (_DSDBM_T99DEC == null)
                {
                    _DSDBM_T99DEC = new DSDBM_T99DEC(_partition);
                }

                return _DSDBM_T99DEC; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_UI _DSDBM_UI;
        /// <summary>
        /// First read constructs DSDBM_UI; DSDBM_UI_FK_PROXY_ASSOCIATION and DSDBM_FUNCTION_KEYS_UI
        /// are distinct properties with their own lazy fields.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_UI DSDBM_UI
        {
            get 
            {
                if (_DSDBM_UI == null)
                {
                    _DSDBM_UI = new DSDBM_UI(_partition);
                }

                return _DSDBM_UI; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_PROG_SIGNALLING_LIST _DSDBM_PROG_SIGNALLING_LIST;
        /// <summary>
        /// Lazily created from the stored partition, then returned from the backing field without
        /// rebuilding.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_PROG_SIGNALLING_LIST DSDBM_PROG_SIGNALLING_LIST
        {
            get 
            {
                if (_DSDBM_PROG_SIGNALLING_LIST == null)
                {
                    _DSDBM_PROG_SIGNALLING_LIST = new DSDBM_PROG_SIGNALLING_LIST(_partition);
                }

                return _DSDBM_PROG_SIGNALLING_LIST; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_AUDIO_INFO _DSDBM_AUDIO_INFO;
        /// <summary>
        /// One DSDBM_AUDIO_INFO per Torso: the null check allows construction only while nothing is
        /// stored.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_AUDIO_INFO DSDBM_AUDIO_INFO
        {
            get 
            {
                if (_DSDBM_AUDIO_INFO == null)
                {
                    _DSDBM_AUDIO_INFO = new DSDBM_AUDIO_INFO(_partition);
                }

                return _DSDBM_AUDIO_INFO; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SELCALL_TONE_SET _DSDBM_SELCALL_TONE_SET;
        /// <summary>
        /// Differs from DSDBM_SELCALL_TONE_SETUP above only in its name ending; the types and
        /// fields are separate, so each is built independently.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SELCALL_TONE_SET DSDBM_SELCALL_TONE_SET
        {
            get 
            {
                if (_DSDBM_SELCALL_TONE_SET == null)
                {
                    _DSDBM_SELCALL_TONE_SET = new DSDBM_SELCALL_TONE_SET(_partition);
                }

                return _DSDBM_SELCALL_TONE_SET; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SELCALL_FREE_FORMAT_SEQUENCES _DSDBM_SELCALL_FREE_FORMAT_SEQUENCES;
        /// <summary>
        /// Built on first read and kept; reading it does not build
        /// DSDBM_SELCALL_FIXED_FORMAT_BURSTS or any other selcall object.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SELCALL_FREE_FORMAT_SEQUENCES DSDBM_SELCALL_FREE_FORMAT_SEQUENCES
        {
            get 
            {
                if (_DSDBM_SELCALL_FREE_FORMAT_SEQUENCES == null)
                {
                    _DSDBM_SELCALL_FREE_FORMAT_SEQUENCES = new DSDBM_SELCALL_FREE_FORMAT_SEQUENCES(_partition);
                }

                return _DSDBM_SELCALL_FREE_FORMAT_SEQUENCES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SUBAUD_CTCSS_TABLE _DSDBM_SUBAUD_CTCSS_TABLE;
        /// <summary>
        /// Constructed over the partition on demand; DSDBM_SUBAUD_DCS_TABLE and
        /// DSDBM_PCA_CTCSS_LOOKUP are separate lazy properties.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SUBAUD_CTCSS_TABLE DSDBM_SUBAUD_CTCSS_TABLE
        {
            get 
            {
                if (_DSDBM_SUBAUD_CTCSS_TABLE == null)
                {
                    _DSDBM_SUBAUD_CTCSS_TABLE = new DSDBM_SUBAUD_CTCSS_TABLE(_partition);
                }

                return _DSDBM_SUBAUD_CTCSS_TABLE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_CALL_ALERT _DSDBM_CALL_ALERT;
        /// <summary>
        /// The first read pays for construction; later reads are a null check and a field return.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_CALL_ALERT DSDBM_CALL_ALERT
        {
            get 
            {
                if (_DSDBM_CALL_ALERT == null)
                {
                    _DSDBM_CALL_ALERT = new DSDBM_CALL_ALERT(_partition);
                }

                return _DSDBM_CALL_ALERT; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_EXTERNAL_ALERT _DSDBM_EXTERNAL_ALERT;
        /// <summary>
        /// Separate from DSDBM_MPT_EXTERNAL_ALERT and DSDBM_EXTERNAL_ALERT_CADENCE_TABLE; each has
        /// its own backing field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_EXTERNAL_ALERT DSDBM_EXTERNAL_ALERT
        {
            get 
            {
                if (_DSDBM_EXTERNAL_ALERT == null)
                {
                    _DSDBM_EXTERNAL_ALERT = new DSDBM_EXTERNAL_ALERT(_partition);
                }

                return _DSDBM_EXTERNAL_ALERT; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_EMERGENCY _DSDBM_EMERGENCY;
        /// <summary>
        /// Lazy getter over the shared partition; the stored DSDBM_EMERGENCY cannot be reset
        /// through this class.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_EMERGENCY DSDBM_EMERGENCY
        {
            get 
            {
                if (_DSDBM_EMERGENCY == null)
                {
                    _DSDBM_EMERGENCY = new DSDBM_EMERGENCY(_partition);
                }

                return _DSDBM_EMERGENCY; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_PROG_DIG_IO _DSDBM_PROG_DIG_IO;
        /// <summary>
        /// Created once when first needed; DSDBM_PROG_DIG_OUT below is a different type built only
        /// by its own property.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_PROG_DIG_IO DSDBM_PROG_DIG_IO
        {
            get 
            {
                if (_DSDBM_PROG_DIG_IO == null)
                {
                    _DSDBM_PROG_DIG_IO = new DSDBM_PROG_DIG_IO(_partition);
                }

                return _DSDBM_PROG_DIG_IO; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_PROG_DIG_OUT _DSDBM_PROG_DIG_OUT;
        /// <summary>
        /// First read passes the partition to DSDBM_PROG_DIG_OUT and keeps the result for later
        /// reads.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_PROG_DIG_OUT DSDBM_PROG_DIG_OUT
        {
            get 
            {
                if (_DSDBM_PROG_DIG_OUT == null)
                {
                    _DSDBM_PROG_DIG_OUT = new DSDBM_PROG_DIG_OUT(_partition);
                }

                return _DSDBM_PROG_DIG_OUT; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_BCD_LINE_ID _DSDBM_BCD_LINE_ID;
        /// <summary>
        /// Built on demand and kept; DSDBM_BCD_EVENT_TABLE further down is not created by this
        /// read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_BCD_LINE_ID DSDBM_BCD_LINE_ID
        {
            get 
            {
                if (_DSDBM_BCD_LINE_ID == null)
                {
                    _DSDBM_BCD_LINE_ID = new DSDBM_BCD_LINE_ID(_partition);
                }

                return _DSDBM_BCD_LINE_ID; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_PROG_IO_GLOBAL _DSDBM_PROG_IO_GLOBAL;
        /// <summary>
        /// Construction happens only when the field is null, so at most one kept
        /// DSDBM_PROG_IO_GLOBAL results per completed first read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_PROG_IO_GLOBAL DSDBM_PROG_IO_GLOBAL
        {
            get 
            {
                if (_DSDBM_PROG_IO_GLOBAL == null)
                {
                    _DSDBM_PROG_IO_GLOBAL = new DSDBM_PROG_IO_GLOBAL(_partition);
                }

                return _DSDBM_PROG_IO_GLOBAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_AUDIO_SRC_TAP_CONFIG _DSDBM_AUDIO_SRC_TAP_CONFIG;
        /// <summary>
        /// Lazy: nothing of DSDBM_AUDIO_SRC_TAP_CONFIG exists until this property is read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_AUDIO_SRC_TAP_CONFIG DSDBM_AUDIO_SRC_TAP_CONFIG
        {
            get 
            {
                if (_DSDBM_AUDIO_SRC_TAP_CONFIG == null)
                {
                    _DSDBM_AUDIO_SRC_TAP_CONFIG = new DSDBM_AUDIO_SRC_TAP_CONFIG(_partition);
                }

                return _DSDBM_AUDIO_SRC_TAP_CONFIG; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_AUDIBLE_INDICATORS_PROG_DATA _DSDBM_AUDIBLE_INDICATORS_PROG_DATA;
        /// <summary>
        /// Distinct from DSDBM_AUDIBLE_INDICS above even though both names refer to audible
        /// indicators; separate types and fields.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_AUDIBLE_INDICATORS_PROG_DATA DSDBM_AUDIBLE_INDICATORS_PROG_DATA
        {
            get 
            {
                if (_DSDBM_AUDIBLE_INDICATORS_PROG_DATA == null)
                {
                    _DSDBM_AUDIBLE_INDICATORS_PROG_DATA = new DSDBM_AUDIBLE_INDICATORS_PROG_DATA(_partition);
                }

                return _DSDBM_AUDIBLE_INDICATORS_PROG_DATA; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SUBAUD_DCS_TABLE _DSDBM_SUBAUD_DCS_TABLE;
        /// <summary>
        /// Constructed from the partition on first read; the CTCSS table above and this DCS table
        /// never share an instance.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SUBAUD_DCS_TABLE DSDBM_SUBAUD_DCS_TABLE
        {
            get 
            {
                if (_DSDBM_SUBAUD_DCS_TABLE == null)
                {
                    _DSDBM_SUBAUD_DCS_TABLE = new DSDBM_SUBAUD_DCS_TABLE(_partition);
                }

                return _DSDBM_SUBAUD_DCS_TABLE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DTMF_NETWORK_TONE_SETUP _DSDBM_DTMF_NETWORK_TONE_SETUP;
        /// <summary>
        /// Built lazily; DSDBM_DTMF_PATCH_TONE_SETUP further down is a separate type with its own
        /// field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DTMF_NETWORK_TONE_SETUP DSDBM_DTMF_NETWORK_TONE_SETUP
        {
            get 
            {
                if (_DSDBM_DTMF_NETWORK_TONE_SETUP == null)
                {
                    _DSDBM_DTMF_NETWORK_TONE_SETUP = new DSDBM_DTMF_NETWORK_TONE_SETUP(_partition);
                }

                return _DSDBM_DTMF_NETWORK_TONE_SETUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DTMF_NETWORK _DSDBM_DTMF_NETWORK;
        /// <summary>
        /// First read builds DSDBM_DTMF_NETWORK; the DSDBM_DTMF_NETWORK_ properties around it are
        /// not built as a side effect.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DTMF_NETWORK DSDBM_DTMF_NETWORK
        {
            get 
            {
                if (_DSDBM_DTMF_NETWORK == null)
                {
                    _DSDBM_DTMF_NETWORK = new DSDBM_DTMF_NETWORK(_partition);
                }

                return _DSDBM_DTMF_NETWORK; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DTMF_NETWORK_TX_CALL_SEQUENCES _DSDBM_DTMF_NETWORK_TX_CALL_SEQUENCES;
        /// <summary>
        /// Separate from DSDBM_TX_CALL_SEQUENCES further down; the two names share a suffix but are
        /// different types.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DTMF_NETWORK_TX_CALL_SEQUENCES DSDBM_DTMF_NETWORK_TX_CALL_SEQUENCES
        {
            get 
            {
                if (_DSDBM_DTMF_NETWORK_TX_CALL_SEQUENCES == null)
                {
                    _DSDBM_DTMF_NETWORK_TX_CALL_SEQUENCES = new DSDBM_DTMF_NETWORK_TX_CALL_SEQUENCES(_partition);
                }

                return _DSDBM_DTMF_NETWORK_TX_CALL_SEQUENCES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DTMF_NETWORK_PRESET_SEQUENCES _DSDBM_DTMF_NETWORK_PRESET_SEQUENCES;
        /// <summary>
        /// Not the same object as DSDBM_DTMF_PRESET_SEQUENCES or
        /// DSDBM_MDC1200_NETWORK_PRESET_SEQUENCES; each is kept in its own field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DTMF_NETWORK_PRESET_SEQUENCES DSDBM_DTMF_NETWORK_PRESET_SEQUENCES
        {
            get 
            {
                if (_DSDBM_DTMF_NETWORK_PRESET_SEQUENCES == null)
                {
                    _DSDBM_DTMF_NETWORK_PRESET_SEQUENCES = new DSDBM_DTMF_NETWORK_PRESET_SEQUENCES(_partition);
                }

                return _DSDBM_DTMF_NETWORK_PRESET_SEQUENCES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DTMF_PATCH_CONFIGURATION _DSDBM_DTMF_PATCH_CONFIGURATION;
        /// <summary>
        /// Constructed over the partition on first access and returned as is afterwards.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DTMF_PATCH_CONFIGURATION DSDBM_DTMF_PATCH_CONFIGURATION
        {
            get 
            {
                if (_DSDBM_DTMF_PATCH_CONFIGURATION == null)
                {
                    _DSDBM_DTMF_PATCH_CONFIGURATION = new DSDBM_DTMF_PATCH_CONFIGURATION(_partition);
                }

                return _DSDBM_DTMF_PATCH_CONFIGURATION; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DTMF_PATCH_SEQUENCES _DSDBM_DTMF_PATCH_SEQUENCES;
        /// <summary>
        /// Lazily created; the first read that completes fixes which DSDBM_DTMF_PATCH_SEQUENCES
        /// instance this Torso returns.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DTMF_PATCH_SEQUENCES DSDBM_DTMF_PATCH_SEQUENCES
        {
            get 
            {
                if (_DSDBM_DTMF_PATCH_SEQUENCES == null)
                {
                    _DSDBM_DTMF_PATCH_SEQUENCES = new DSDBM_DTMF_PATCH_SEQUENCES(_partition);
                }

                return _DSDBM_DTMF_PATCH_SEQUENCES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_PPP _DSDBM_PPP;
        /// <summary>
        /// Built once on demand from the stored partition and returned on later reads.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_PPP DSDBM_PPP
        {
            get 
            {
                if (_DSDBM_PPP == null)
                {
                    _DSDBM_PPP = new DSDBM_PPP(_partition);
                }

                return _DSDBM_PPP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_GPS _DSDBM_GPS;
        /// <summary>
        /// Separate from the other DSDBM_GPS_ properties further down; reading this builds only
        /// DSDBM_GPS.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_GPS DSDBM_GPS
        {
            get 
            {
                if (_DSDBM_GPS == null)
                {
                    _DSDBM_GPS = new DSDBM_GPS(_partition);
                }

                return _DSDBM_GPS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_BCD_EVENT_TABLE _DSDBM_BCD_EVENT_TABLE;
        /// <summary>
        /// Constructed the first time it is read; DSDBM_BCD_LINE_ID above keeps its own field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_BCD_EVENT_TABLE DSDBM_BCD_EVENT_TABLE
        {
            get 
            {
                if (_DSDBM_BCD_EVENT_TABLE == null)
                {
                    _DSDBM_BCD_EVENT_TABLE = new DSDBM_BCD_EVENT_TABLE(_partition);
                }

                return _DSDBM_BCD_EVENT_TABLE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_EXTERNAL_ALERT_CADENCE_TABLE _DSDBM_EXTERNAL_ALERT_CADENCE_TABLE;
        /// <summary>
        /// Distinct from DSDBM_EXTERNAL_ALERT above; reading either property leaves the other
        /// unbuilt.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_EXTERNAL_ALERT_CADENCE_TABLE DSDBM_EXTERNAL_ALERT_CADENCE_TABLE
        {
            get 
            {
                if (_DSDBM_EXTERNAL_ALERT_CADENCE_TABLE == null)
                {
                    _DSDBM_EXTERNAL_ALERT_CADENCE_TABLE = new DSDBM_EXTERNAL_ALERT_CADENCE_TABLE(_partition);
                }

                return _DSDBM_EXTERNAL_ALERT_CADENCE_TABLE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DTMF_PATCH_TONE_SETUP _DSDBM_DTMF_PATCH_TONE_SETUP;
        /// <summary>
        /// Lazy getter; construction cost is paid only on the first read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DTMF_PATCH_TONE_SETUP DSDBM_DTMF_PATCH_TONE_SETUP
        {
            get 
            {
                if (_DSDBM_DTMF_PATCH_TONE_SETUP == null)
                {
                    _DSDBM_DTMF_PATCH_TONE_SETUP = new DSDBM_DTMF_PATCH_TONE_SETUP(_partition);
                }

                return _DSDBM_DTMF_PATCH_TONE_SETUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_ALPHA_LABELS _DSDBM_ALPHA_LABELS;
        /// <summary>
        /// Built on first read over the shared partition; the several label properties below are
        /// separate lazy objects.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_ALPHA_LABELS DSDBM_ALPHA_LABELS
        {
            get 
            {
                if (_DSDBM_ALPHA_LABELS == null)
                {
                    _DSDBM_ALPHA_LABELS = new DSDBM_ALPHA_LABELS(_partition);
                }

                return _DSDBM_ALPHA_LABELS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SINGLE_IN_BAND_TONE _DSDBM_SINGLE_IN_BAND_TONE;
        /// <summary>
        /// Constructed on demand and kept; no other Torso state is passed in besides the partition.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SINGLE_IN_BAND_TONE DSDBM_SINGLE_IN_BAND_TONE
        {
            get 
            {
                if (_DSDBM_SINGLE_IN_BAND_TONE == null)
                {
                    _DSDBM_SINGLE_IN_BAND_TONE = new DSDBM_SINGLE_IN_BAND_TONE(_partition);
                }

                return _DSDBM_SINGLE_IN_BAND_TONE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_FIXED_FORMAT_PRESET_CALLS _DSDBM_FIXED_FORMAT_PRESET_CALLS;
        /// <summary>
        /// First read creates DSDBM_FIXED_FORMAT_PRESET_CALLS; the other preset-call properties are
        /// separate types.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_FIXED_FORMAT_PRESET_CALLS DSDBM_FIXED_FORMAT_PRESET_CALLS
        {
            get 
            {
                if (_DSDBM_FIXED_FORMAT_PRESET_CALLS == null)
                {
                    _DSDBM_FIXED_FORMAT_PRESET_CALLS = new DSDBM_FIXED_FORMAT_PRESET_CALLS(_partition);
                }

                return _DSDBM_FIXED_FORMAT_PRESET_CALLS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_HOME_STATUS_LABELS _DSDBM_HOME_STATUS_LABELS;
        /// <summary>
        /// Lazy: DSDBM_HOME_STATUS_LABELS is created when first read and reused afterwards.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_HOME_STATUS_LABELS DSDBM_HOME_STATUS_LABELS
        {
            get 
            {
                if (_DSDBM_HOME_STATUS_LABELS == null)
                {
                    _DSDBM_HOME_STATUS_LABELS = new DSDBM_HOME_STATUS_LABELS(_partition);
                }

                return _DSDBM_HOME_STATUS_LABELS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_STATUS_CONST_LABELS _DSDBM_STATUS_CONST_LABELS;
        /// <summary>
        /// Constructed once per Torso from the partition; not the same type as
        /// DSDBM_NON_CONTROL_STATUS_LABELS further down.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_STATUS_CONST_LABELS DSDBM_STATUS_CONST_LABELS
        {
            get 
            {
                if (_DSDBM_STATUS_CONST_LABELS == null)
                {
                    _DSDBM_STATUS_CONST_LABELS = new DSDBM_STATUS_CONST_LABELS(_partition);
                }

                return _DSDBM_STATUS_CONST_LABELS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_GLOBAL_LIST_POINTERS _DSDBM_GLOBAL_LIST_POINTERS;
        /// <summary>
        /// Built on first access; later reads return the kept DSDBM_GLOBAL_LIST_POINTERS without
        /// another constructor call.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_GLOBAL_LIST_POINTERS DSDBM_GLOBAL_LIST_POINTERS
        {
            get 
            {
                if (_DSDBM_GLOBAL_LIST_POINTERS == null)
                {
                    _DSDBM_GLOBAL_LIST_POINTERS = new DSDBM_GLOBAL_LIST_POINTERS(_partition);
                }

                return _DSDBM_GLOBAL_LIST_POINTERS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_GLOBAL_PRESETS _DSDBM_GLOBAL_PRESETS;
        /// <summary>
        /// Separate from DSDBM_GLOBAL_PRESETS_VIRTUAL and DSDBM_GLOBAL_PRESET_CALLS; reading this
        /// builds neither of them.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_GLOBAL_PRESETS DSDBM_GLOBAL_PRESETS
        {
            get 
            {
                if (_DSDBM_GLOBAL_PRESETS == null)
                {
                    _DSDBM_GLOBAL_PRESETS = new DSDBM_GLOBAL_PRESETS(_partition);
                }

                return _DSDBM_GLOBAL_PRESETS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_TDMA_CHANNEL _DSDBM_TDMA_CHANNEL;
        /// <summary>
        /// Lazily constructed over the partition; DSDBM_CHANNEL above is a different type with a
        /// different field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_TDMA_CHANNEL DSDBM_TDMA_CHANNEL
        {
            get 
            {
                if (_DSDBM_TDMA_CHANNEL == null)
                {
                    _DSDBM_TDMA_CHANNEL = new DSDBM_TDMA_CHANNEL(_partition);
                }

                return _DSDBM_TDMA_CHANNEL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_CALL_OPTIONS _DSDBM_CALL_OPTIONS;
        /// <summary>
        /// Distinct from DSDBM_MPT_CALL_OPTIONS and DSDBM_DMR_CALL_OPTIONS; each of the three is
        /// built only by its own property.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_CALL_OPTIONS DSDBM_CALL_OPTIONS
        {
            get 
            {
                if (_DSDBM_CALL_OPTIONS == null)
                {
                    _DSDBM_CALL_OPTIONS = new DSDBM_CALL_OPTIONS(_partition);
                }

                return _DSDBM_CALL_OPTIONS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VOX_CONFIG_PARAMS _DSDBM_VOX_CONFIG_PARAMS;
        /// <summary>
        /// Constructed on demand and then returned from its field on later reads.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VOX_CONFIG_PARAMS DSDBM_VOX_CONFIG_PARAMS
        {
            get 
            {
                if (_DSDBM_VOX_CONFIG_PARAMS == null)
                {
                    _DSDBM_VOX_CONFIG_PARAMS = new DSDBM_VOX_CONFIG_PARAMS(_partition);
                }

                return _DSDBM_VOX_CONFIG_PARAMS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_CONV_ANI_DECODE_LOOKUP _DSDBM_CONV_ANI_DECODE_LOOKUP;
        /// <summary>
        /// First read builds the object over the partition; DSDBM_CURRENT_ANI_DECODE_SEQUENCES
        /// further down is separate.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_CONV_ANI_DECODE_LOOKUP DSDBM_CONV_ANI_DECODE_LOOKUP
        {
            get 
            {
                if (_DSDBM_CONV_ANI_DECODE_LOOKUP == null)
                {
                    _DSDBM_CONV_ANI_DECODE_LOOKUP = new DSDBM_CONV_ANI_DECODE_LOOKUP(_partition);
                }

                return _DSDBM_CONV_ANI_DECODE_LOOKUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_CONV_CALLER_ID_LOOKUP _DSDBM_CONV_CALLER_ID_LOOKUP;
        /// <summary>
        /// Lazy like the rest; DSDBM_CALLER_IDS further down keeps its own backing field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_CONV_CALLER_ID_LOOKUP DSDBM_CONV_CALLER_ID_LOOKUP
        {
            get 
            {
                if (_DSDBM_CONV_CALLER_ID_LOOKUP == null)
                {
                    _DSDBM_CONV_CALLER_ID_LOOKUP = new DSDBM_CONV_CALLER_ID_LOOKUP(_partition);
                }

                return _DSDBM_CONV_CALLER_ID_LOOKUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_STARTUP_CHANNEL_GROUP _DSDBM_STARTUP_CHANNEL_GROUP;
        /// <summary>
        /// Built the first time it is read and not rebuilt while this Torso lives.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_STARTUP_CHANNEL_GROUP DSDBM_STARTUP_CHANNEL_GROUP
        {
            get 
            {
                if (_DSDBM_STARTUP_CHANNEL_GROUP == null)
                {
                    _DSDBM_STARTUP_CHANNEL_GROUP = new DSDBM_STARTUP_CHANNEL_GROUP(_partition);
                }

                return _DSDBM_STARTUP_CHANNEL_GROUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MDC1200 _DSDBM_MDC1200;
        /// <summary>
        /// First read constructs DSDBM_MDC1200; the network preset sequences below are a separate
        /// lazy property.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MDC1200 DSDBM_MDC1200
        {
            get 
            {
                if (_DSDBM_MDC1200 == null)
                {
                    _DSDBM_MDC1200 = new DSDBM_MDC1200(_partition);
                }

                return _DSDBM_MDC1200; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MDC1200_NETWORK_PRESET_SEQUENCES _DSDBM_MDC1200_NETWORK_PRESET_SEQUENCES;
        /// <summary>
        /// Constructed over the shared partition on demand; not the same object as
        /// DSDBM_DTMF_NETWORK_PRESET_SEQUENCES.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MDC1200_NETWORK_PRESET_SEQUENCES DSDBM_MDC1200_NETWORK_PRESET_SEQUENCES
        {
            get 
            {
                if (_DSDBM_MDC1200_NETWORK_PRESET_SEQUENCES == null)
                {
                    _DSDBM_MDC1200_NETWORK_PRESET_SEQUENCES = new DSDBM_MDC1200_NETWORK_PRESET_SEQUENCES(_partition);
                }

                return _DSDBM_MDC1200_NETWORK_PRESET_SEQUENCES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_LOG _DSDBM_LOG;
        /// <summary>
        /// Lazy: DSDBM_LOG exists only after its first read; DSDBM_LOG_ENTRIES, DSDBM_LOG_ENTITIES
        /// and DSDBM_PCA_LOG are built separately.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_LOG DSDBM_LOG
        {
            get 
            {
                if (_DSDBM_LOG == null)
                {
                    _DSDBM_LOG = new DSDBM_LOG(_partition);
                }

                return _DSDBM_LOG; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_LOG_ENTRIES _DSDBM_LOG_ENTRIES;
        /// <summary>
        /// Constructed once on demand from the partition, then returned from the field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_LOG_ENTRIES DSDBM_LOG_ENTRIES
        {
            get 
            {
                if (_DSDBM_LOG_ENTRIES == null)
                {
                    _DSDBM_LOG_ENTRIES = new DSDBM_LOG_ENTRIES(_partition);
                }

                return _DSDBM_LOG_ENTRIES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_LOG_ENTITIES _DSDBM_LOG_ENTITIES;
        /// <summary>
        /// Separate from DSDBM_LOG_ENTRIES above despite the similar name; each is a different type
        /// in its own field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_LOG_ENTITIES DSDBM_LOG_ENTITIES
        {
            get 
            {
                if (_DSDBM_LOG_ENTITIES == null)
                {
                    _DSDBM_LOG_ENTITIES = new DSDBM_LOG_ENTITIES(_partition);
                }

                return _DSDBM_LOG_ENTITIES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_HIGH_POWER_MOBILE _DSDBM_HIGH_POWER_MOBILE;
        /// <summary>
        /// Built on first read; later reads skip the constructor because the field is no longer
        /// null.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_HIGH_POWER_MOBILE DSDBM_HIGH_POWER_MOBILE
        {
            get 
            {
                if (_DSDBM_HIGH_POWER_MOBILE == null)
                {
                    _DSDBM_HIGH_POWER_MOBILE = new DSDBM_HIGH_POWER_MOBILE(_partition);
                }

                return _DSDBM_HIGH_POWER_MOBILE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_LONEWORKER_CONFIGURATION _DSDBM_LONEWORKER_CONFIGURATION;
        /// <summary>
        /// Lazily constructed from the partition and kept for this Torso's lifetime.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_LONEWORKER_CONFIGURATION DSDBM_LONEWORKER_CONFIGURATION
        {
            get 
            {
                if (_DSDBM_LONEWORKER_CONFIGURATION == null)
                {
                    _DSDBM_LONEWORKER_CONFIGURATION = new DSDBM_LONEWORKER_CONFIGURATION(_partition);
                }

                return _DSDBM_LONEWORKER_CONFIGURATION; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_NAT_LISTS _DSDBM_NAT_LISTS;
        /// <summary>
        /// First read builds DSDBM_NAT_LISTS; DSDBM_NAT_ENTRIES and DSDBM_VIRTUAL_NAT_ENTRIES are
        /// not built by it.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_NAT_LISTS DSDBM_NAT_LISTS
        {
            get 
            {
                if (_DSDBM_NAT_LISTS == null)
                {
                    _DSDBM_NAT_LISTS = new DSDBM_NAT_LISTS(_partition);
                }

                return _DSDBM_NAT_LISTS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_NAT_ENTRIES _DSDBM_NAT_ENTRIES;
        /// <summary>
        /// Separate from DSDBM_VIRTUAL_NAT_ENTRIES; both get the same partition but live in
        /// different fields and are created independently.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_NAT_ENTRIES DSDBM_NAT_ENTRIES
        {
            get 
            {
                if (_DSDBM_NAT_ENTRIES == null)
                {
                    _DSDBM_NAT_ENTRIES = new DSDBM_NAT_ENTRIES(_partition);
                }

                return _DSDBM_NAT_ENTRIES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_TCPIP_PORTS _DSDBM_TCPIP_PORTS;
        /// <summary>
        /// Constructed on demand; the only input from this class is the stored partition.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_TCPIP_PORTS DSDBM_TCPIP_PORTS
        {
            get 
            {
                if (_DSDBM_TCPIP_PORTS == null)
                {
                    _DSDBM_TCPIP_PORTS = new DSDBM_TCPIP_PORTS(_partition);
                }

                return _DSDBM_TCPIP_PORTS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_FILTERED_PATCH_CALLS _DSDBM_FILTERED_PATCH_CALLS;
        /// <summary>
        /// Lazy getter; DSDBM_UNFILTERED_PATCH_CALLS below is a different type built only when
        /// read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_FILTERED_PATCH_CALLS DSDBM_FILTERED_PATCH_CALLS
        {
            get 
            {
                if (_DSDBM_FILTERED_PATCH_CALLS == null)
                {
                    _DSDBM_FILTERED_PATCH_CALLS = new DSDBM_FILTERED_PATCH_CALLS(_partition);
                }

                return _DSDBM_FILTERED_PATCH_CALLS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_UNFILTERED_PATCH_CALLS _DSDBM_UNFILTERED_PATCH_CALLS;
        /// <summary>
        /// Built the first time it is read and returned unchanged afterwards.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_UNFILTERED_PATCH_CALLS DSDBM_UNFILTERED_PATCH_CALLS
        {
            get 
            {
                if (_DSDBM_UNFILTERED_PATCH_CALLS == null)
                {
                    _DSDBM_UNFILTERED_PATCH_CALLS = new DSDBM_UNFILTERED_PATCH_CALLS(_partition);
                }

                return _DSDBM_UNFILTERED_PATCH_CALLS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SCAN_GROUPS_ALL _DSDBM_SCAN_GROUPS_ALL;
        /// <summary>
        /// Constructed on first access; the other scan-group properties below each keep their own
        /// field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SCAN_GROUPS_ALL DSDBM_SCAN_GROUPS_ALL
        {
            get 
            {
                if (_DSDBM_SCAN_GROUPS_ALL == null)
                {
                    _DSDBM_SCAN_GROUPS_ALL = new DSDBM_SCAN_GROUPS_ALL(_partition);
                }

                return _DSDBM_SCAN_GROUPS_ALL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SCAN_GROUP_MEMBERS_IN_ZONE _DSDBM_SCAN_GROUP_MEMBERS_IN_ZONE;
        /// <summary>
        /// Lazily created from the partition; not the same object as
        /// DSDBM_MEMBERS_IN_CURRENT_SCAN_GROUP.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SCAN_GROUP_MEMBERS_IN_ZONE DSDBM_SCAN_GROUP_MEMBERS_IN_ZONE
        {
            get 
            {
                if (_DSDBM_SCAN_GROUP_MEMBERS_IN_ZONE == null)
                {
                    _DSDBM_SCAN_GROUP_MEMBERS_IN_ZONE = new DSDBM_SCAN_GROUP_MEMBERS_IN_ZONE(_partition);
                }

                return _DSDBM_SCAN_GROUP_MEMBERS_IN_ZONE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MEMBERS_IN_CURRENT_SCAN_GROUP _DSDBM_MEMBERS_IN_CURRENT_SCAN_GROUP;
        /// <summary>
        /// First read builds and keeps this object; nothing in this class clears it later.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MEMBERS_IN_CURRENT_SCAN_GROUP DSDBM_MEMBERS_IN_CURRENT_SCAN_GROUP
        {
            get 
            {
                if (_DSDBM_MEMBERS_IN_CURRENT_SCAN_GROUP == null)
                {
                    _DSDBM_MEMBERS_IN_CURRENT_SCAN_GROUP = new DSDBM_MEMBERS_IN_CURRENT_SCAN_GROUP(_partition);
                }

                return _DSDBM_MEMBERS_IN_CURRENT_SCAN_GROUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_GPS_DISPLAY_OPTIONS_VIRTUAL _DSDBM_GPS_DISPLAY_OPTIONS_VIRTUAL;
        /// <summary>
        /// Built on demand; DSDBM_GPS above is not constructed as a side effect of this read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_GPS_DISPLAY_OPTIONS_VIRTUAL DSDBM_GPS_DISPLAY_OPTIONS_VIRTUAL
        {
            get 
            {
                if (_DSDBM_GPS_DISPLAY_OPTIONS_VIRTUAL == null)
                {
                    _DSDBM_GPS_DISPLAY_OPTIONS_VIRTUAL = new DSDBM_GPS_DISPLAY_OPTIONS_VIRTUAL(_partition);
                }

                return _DSDBM_GPS_DISPLAY_OPTIONS_VIRTUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_PTT _DSDBM_PTT;
        /// <summary>
        /// Separate from DSDBM_PTTOPERATION and DSDBM_MPT_PTT_OPERATION; each property builds only
        /// its own type.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_PTT DSDBM_PTT
        {
            get 
            {
                if (_DSDBM_PTT == null)
                {
                    _DSDBM_PTT = new DSDBM_PTT(_partition);
                }

                return _DSDBM_PTT; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DTMF_PRESET_SEQUENCES _DSDBM_DTMF_PRESET_SEQUENCES;
        /// <summary>
        /// Distinct from DSDBM_DTMF_NETWORK_PRESET_SEQUENCES above; separate types and instances.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DTMF_PRESET_SEQUENCES DSDBM_DTMF_PRESET_SEQUENCES
        {
            get 
            {
                if (_DSDBM_DTMF_PRESET_SEQUENCES == null)
                {
                    _DSDBM_DTMF_PRESET_SEQUENCES = new DSDBM_DTMF_PRESET_SEQUENCES(_partition);
                }

                return _DSDBM_DTMF_PRESET_SEQUENCES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_FUNCTION_KEYS_UI _DSDBM_FUNCTION_KEYS_UI;
        /// <summary>
        /// Lazy: the DSDBM_FUNCTION_KEYS_UI constructor runs only while the field is null.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_FUNCTION_KEYS_UI DSDBM_FUNCTION_KEYS_UI
        {
            get 
            {
                if (_DSDBM_FUNCTION_KEYS_UI == null)
                {
                    _DSDBM_FUNCTION_KEYS_UI = new DSDBM_FUNCTION_KEYS_UI(_partition);
                }

                return _DSDBM_FUNCTION_KEYS_UI; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_REPEATER_BURSTS _DSDBM_REPEATER_BURSTS;
        /// <summary>
        /// Constructed over the shared partition the first time it is read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_REPEATER_BURSTS DSDBM_REPEATER_BURSTS
        {
            get 
            {
                if (_DSDBM_REPEATER_BURSTS == null)
                {
                    _DSDBM_REPEATER_BURSTS = new DSDBM_REPEATER_BURSTS(_partition);
                }

                return _DSDBM_REPEATER_BURSTS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_CALLER_IDS _DSDBM_CALLER_IDS;
        /// <summary>
        /// Built on first read; DSDBM_CONV_CALLER_ID_LOOKUP above is a separate lazy property.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_CALLER_IDS DSDBM_CALLER_IDS
        {
            get 
            {
                if (_DSDBM_CALLER_IDS == null)
                {
                    _DSDBM_CALLER_IDS = new DSDBM_CALLER_IDS(_partition);
                }

                return _DSDBM_CALLER_IDS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_TX_CALL_SEQUENCES _DSDBM_TX_CALL_SEQUENCES;
        /// <summary>
        /// Separate from DSDBM_DTMF_NETWORK_TX_CALL_SEQUENCES above; reading one leaves the other
        /// unbuilt.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_TX_CALL_SEQUENCES DSDBM_TX_CALL_SEQUENCES
        {
            get 
            {
                if (_DSDBM_TX_CALL_SEQUENCES == null)
                {
                    _DSDBM_TX_CALL_SEQUENCES = new DSDBM_TX_CALL_SEQUENCES(_partition);
                }

                return _DSDBM_TX_CALL_SEQUENCES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_STATUS_BURST _DSDBM_STATUS_BURST;
        /// <summary>
        /// Lazily constructed and then returned from its field on each later read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_STATUS_BURST DSDBM_STATUS_BURST
        {
            get 
            {
                if (_DSDBM_STATUS_BURST == null)
                {
                    _DSDBM_STATUS_BURST = new DSDBM_STATUS_BURST(_partition);
                }

                return _DSDBM_STATUS_BURST; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_REPEATER_ACCESS_TONES _DSDBM_REPEATER_ACCESS_TONES;
        /// <summary>
        /// First read passes the partition to the constructor; DSDBM_REPEATER_BURSTS and
        /// DSDBM_REPEATER_ACTIVATION are separate.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_REPEATER_ACCESS_TONES DSDBM_REPEATER_ACCESS_TONES
        {
            get 
            {
                if (_DSDBM_REPEATER_ACCESS_TONES == null)
                {
                    _DSDBM_REPEATER_ACCESS_TONES = new DSDBM_REPEATER_ACCESS_TONES(_partition);
                }

                return _DSDBM_REPEATER_ACCESS_TONES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_LEAD_IN_TONE_BURSTS _DSDBM_LEAD_IN_TONE_BURSTS;
        /// <summary>
        /// Built on demand; later reads skip construction.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_LEAD_IN_TONE_BURSTS DSDBM_LEAD_IN_TONE_BURSTS
        {
            get 
            {
                if (_DSDBM_LEAD_IN_TONE_BURSTS == null)
                {
                    _DSDBM_LEAD_IN_TONE_BURSTS = new DSDBM_LEAD_IN_TONE_BURSTS(_partition);
                }

                return _DSDBM_LEAD_IN_TONE_BURSTS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS _DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS;
        /// <summary>
        /// Constructed once per Torso when first needed, then reused.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS
        {
            get 
            {
                if (_DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS == null)
                {
                    _DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS = new DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS(_partition);
                }

                return _DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DIGITAL_IO_ENTRIES _DSDBM_DIGITAL_IO_ENTRIES;
        /// <summary>
        /// Lazy getter over the partition; DSDBM_PROG_DIG_IO above is a different type.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DIGITAL_IO_ENTRIES DSDBM_DIGITAL_IO_ENTRIES
        {
            get 
            {
                if (_DSDBM_DIGITAL_IO_ENTRIES == null)
                {
                    _DSDBM_DIGITAL_IO_ENTRIES = new DSDBM_DIGITAL_IO_ENTRIES(_partition);
                }

                return _DSDBM_DIGITAL_IO_ENTRIES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_IOP_FLOW_CONTROL _DSDBM_IOP_FLOW_CONTROL;
        /// <summary>
        /// Built the first time it is read and kept for this Torso.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_IOP_FLOW_CONTROL DSDBM_IOP_FLOW_CONTROL
        {
            get 
            {
                if (_DSDBM_IOP_FLOW_CONTROL == null)
                {
                    _DSDBM_IOP_FLOW_CONTROL = new DSDBM_IOP_FLOW_CONTROL(_partition);
                }

                return _DSDBM_IOP_FLOW_CONTROL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_INTERMEDIATE_CONTROL_STATUS_ENTRIES _DSDBM_INTERMEDIATE_CONTROL_STATUS_ENTRIES;
        /// <summary>
        /// Separate from DSDBM_CURRENT_CONTROL_STATUS_ENTRIES below; each has its own field and
        /// constructor call.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_INTERMEDIATE_CONTROL_STATUS_ENTRIES DSDBM_INTERMEDIATE_CONTROL_STATUS_ENTRIES
        {
            get 
            {
                if (_DSDBM_INTERMEDIATE_CONTROL_STATUS_ENTRIES == null)
                {
                    _DSDBM_INTERMEDIATE_CONTROL_STATUS_ENTRIES = new DSDBM_INTERMEDIATE_CONTROL_STATUS_ENTRIES(_partition);
                }

                return _DSDBM_INTERMEDIATE_CONTROL_STATUS_ENTRIES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_CURRENT_CONTROL_STATUS_ENTRIES _DSDBM_CURRENT_CONTROL_STATUS_ENTRIES;
        /// <summary>
        /// Constructed on first read; later reads return the kept
        /// DSDBM_CURRENT_CONTROL_STATUS_ENTRIES.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_CURRENT_CONTROL_STATUS_ENTRIES DSDBM_CURRENT_CONTROL_STATUS_ENTRIES
        {
            get 
            {
                if (_DSDBM_CURRENT_CONTROL_STATUS_ENTRIES == null)
                {
                    _DSDBM_CURRENT_CONTROL_STATUS_ENTRIES = new DSDBM_CURRENT_CONTROL_STATUS_ENTRIES(_partition);
                }

                return _DSDBM_CURRENT_CONTROL_STATUS_ENTRIES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_AUDIBLE_INDICATORS_ON_UI _DSDBM_AUDIBLE_INDICATORS_ON_UI;
        /// <summary>
        /// Lazily created from the partition; not the same object as DSDBM_AUDIBLE_INDICS or
        /// DSDBM_RECEIVED_CALL_AUDIBLE_INDICATORS.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_AUDIBLE_INDICATORS_ON_UI DSDBM_AUDIBLE_INDICATORS_ON_UI
        {
            get 
            {
                if (_DSDBM_AUDIBLE_INDICATORS_ON_UI == null)
                {
                    _DSDBM_AUDIBLE_INDICATORS_ON_UI = new DSDBM_AUDIBLE_INDICATORS_ON_UI(_partition);
                }

                return _DSDBM_AUDIBLE_INDICATORS_ON_UI; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_RECEIVED_CALL_AUDIBLE_INDICATORS _DSDBM_RECEIVED_CALL_AUDIBLE_INDICATORS;
        /// <summary>
        /// Built on demand and kept; a failed construction leaves the field null so a later read
        /// retries.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_RECEIVED_CALL_AUDIBLE_INDICATORS DSDBM_RECEIVED_CALL_AUDIBLE_INDICATORS
        {
            get 
            {
                if (_DSDBM_RECEIVED_CALL_AUDIBLE_INDICATORS == null)
                {
                    _DSDBM_RECEIVED_CALL_AUDIBLE_INDICATORS = new DSDBM_RECEIVED_CALL_AUDIBLE_INDICATORS(_partition);
                }

                return _DSDBM_RECEIVED_CALL_AUDIBLE_INDICATORS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_ZONES _DSDBM_ZONES;
        /// <summary>
        /// Separate from DSDBM_MPT_DMR_ZONES and DSDBM_DMR_ZONES_SUBSCRIPTIONS further down.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_ZONES DSDBM_ZONES
        {
            get 
            {
                if (_DSDBM_ZONES == null)
                {
                    _DSDBM_ZONES = new DSDBM_ZONES(_partition);
                }

                return _DSDBM_ZONES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_NETWORK_PRESET_CALLS _DSDBM_NETWORK_PRESET_CALLS;
        /// <summary>
        /// First read builds the object over the shared partition and stores it.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_NETWORK_PRESET_CALLS DSDBM_NETWORK_PRESET_CALLS
        {
            get 
            {
                if (_DSDBM_NETWORK_PRESET_CALLS == null)
                {
                    _DSDBM_NETWORK_PRESET_CALLS = new DSDBM_NETWORK_PRESET_CALLS(_partition);
                }

                return _DSDBM_NETWORK_PRESET_CALLS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_GLOBAL_PRESET_CALLS _DSDBM_GLOBAL_PRESET_CALLS;
        /// <summary>
        /// Distinct from DSDBM_GLOBAL_PRESETS above; both are built lazily in their own fields.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_GLOBAL_PRESET_CALLS DSDBM_GLOBAL_PRESET_CALLS
        {
            get 
            {
                if (_DSDBM_GLOBAL_PRESET_CALLS == null)
                {
                    _DSDBM_GLOBAL_PRESET_CALLS = new DSDBM_GLOBAL_PRESET_CALLS(_partition);
                }

                return _DSDBM_GLOBAL_PRESET_CALLS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_CHANNELS_IN_ZONE _DSDBM_CHANNELS_IN_ZONE;
        /// <summary>
        /// Not DSDBM_CHANNEL_IN_ZONE from near the top: the names differ by one letter, but the
        /// types and fields are separate.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_CHANNELS_IN_ZONE DSDBM_CHANNELS_IN_ZONE
        {
            get 
            {
                if (_DSDBM_CHANNELS_IN_ZONE == null)
                {
                    _DSDBM_CHANNELS_IN_ZONE = new DSDBM_CHANNELS_IN_ZONE(_partition);
                }

                return _DSDBM_CHANNELS_IN_ZONE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_CURRENT_CHANNEL_PRESETS _DSDBM_CURRENT_CHANNEL_PRESETS;
        /// <summary>
        /// Separate from DSDBM_DTMF_CURRENT_CHANNEL_PRESETS and DSDBM_DTMF_ALL_CHANNEL_PRESETS
        /// further down.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_CURRENT_CHANNEL_PRESETS DSDBM_CURRENT_CHANNEL_PRESETS
        {
            get 
            {
                if (_DSDBM_CURRENT_CHANNEL_PRESETS == null)
                {
                    _DSDBM_CURRENT_CHANNEL_PRESETS = new DSDBM_CURRENT_CHANNEL_PRESETS(_partition);
                }

                return _DSDBM_CURRENT_CHANNEL_PRESETS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SELCALL_NETWORK_PRESETS _DSDBM_SELCALL_NETWORK_PRESETS;
        /// <summary>
        /// Built on first read; DSDBM_SELCALL_NETWORK_PRESETS_CURRENT below is another type that
        /// this read does not create.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SELCALL_NETWORK_PRESETS DSDBM_SELCALL_NETWORK_PRESETS
        {
            get 
            {
                if (_DSDBM_SELCALL_NETWORK_PRESETS == null)
                {
                    _DSDBM_SELCALL_NETWORK_PRESETS = new DSDBM_SELCALL_NETWORK_PRESETS(_partition);
                }

                return _DSDBM_SELCALL_NETWORK_PRESETS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SELCALL_NETWORK_PRESETS_CURRENT _DSDBM_SELCALL_NETWORK_PRESETS_CURRENT;
        /// <summary>
        /// Created independently of DSDBM_SELCALL_NETWORK_PRESETS; both receive the same partition
        /// but are constructed separately.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SELCALL_NETWORK_PRESETS_CURRENT DSDBM_SELCALL_NETWORK_PRESETS_CURRENT
        {
            get 
            {
                if (_DSDBM_SELCALL_NETWORK_PRESETS_CURRENT == null)
                {
                    _DSDBM_SELCALL_NETWORK_PRESETS_CURRENT = new DSDBM_SELCALL_NETWORK_PRESETS_CURRENT(_partition);
                }

                return _DSDBM_SELCALL_NETWORK_PRESETS_CURRENT; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SELCALL_ANI_BURSTS _DSDBM_SELCALL_ANI_BURSTS;
        /// <summary>
        /// Lazily constructed on first access; the _CURRENT counterpart below has its own field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SELCALL_ANI_BURSTS DSDBM_SELCALL_ANI_BURSTS
        {
            get 
            {
                if (_DSDBM_SELCALL_ANI_BURSTS == null)
                {
                    _DSDBM_SELCALL_ANI_BURSTS = new DSDBM_SELCALL_ANI_BURSTS(_partition);
                }

                return _DSDBM_SELCALL_ANI_BURSTS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SELCALL_ANI_BURSTS_CURRENT _DSDBM_SELCALL_ANI_BURSTS_CURRENT;
        /// <summary>
        /// Separate object from DSDBM_SELCALL_ANI_BURSTS; reading one does not build the other.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SELCALL_ANI_BURSTS_CURRENT DSDBM_SELCALL_ANI_BURSTS_CURRENT
        {
            get 
            {
                if (_DSDBM_SELCALL_ANI_BURSTS_CURRENT == null)
                {
                    _DSDBM_SELCALL_ANI_BURSTS_CURRENT = new DSDBM_SELCALL_ANI_BURSTS_CURRENT(_partition);
                }

                return _DSDBM_SELCALL_ANI_BURSTS_CURRENT; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS _DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS;
        /// <summary>
        /// Built on demand over the partition and kept.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS
        {
            get 
            {
                if (_DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS == null)
                {
                    _DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS = new DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS(_partition);
                }

                return _DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS_CURRENT _DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS_CURRENT;
        /// <summary>
        /// Constructed independently of DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS; separate type,
        /// separate field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS_CURRENT DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS_CURRENT
        {
            get 
            {
                if (_DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS_CURRENT == null)
                {
                    _DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS_CURRENT = new DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS_CURRENT(_partition);
                }

                return _DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS_CURRENT; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MDC_VIRTUAL_ANILIST _DSDBM_MDC_VIRTUAL_ANILIST;
        /// <summary>
        /// Lazy; DSDBM_MDC_ANI_LIST_SET and DSDBM_MDC_ANI_MEMBERS above are not built by this read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MDC_VIRTUAL_ANILIST DSDBM_MDC_VIRTUAL_ANILIST
        {
            get 
            {
                if (_DSDBM_MDC_VIRTUAL_ANILIST == null)
                {
                    _DSDBM_MDC_VIRTUAL_ANILIST = new DSDBM_MDC_VIRTUAL_ANILIST(_partition);
                }

                return _DSDBM_MDC_VIRTUAL_ANILIST; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SELCALL_EMERGENCY_BURSTS _DSDBM_SELCALL_EMERGENCY_BURSTS;
        /// <summary>
        /// Built on first read; the _CURRENT property below is a separate lazy object.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SELCALL_EMERGENCY_BURSTS DSDBM_SELCALL_EMERGENCY_BURSTS
        {
            get 
            {
                if (_DSDBM_SELCALL_EMERGENCY_BURSTS == null)
                {
                    _DSDBM_SELCALL_EMERGENCY_BURSTS = new DSDBM_SELCALL_EMERGENCY_BURSTS(_partition);
                }

                return _DSDBM_SELCALL_EMERGENCY_BURSTS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SELCALL_EMERGENCY_BURSTS_CURRENT _DSDBM_SELCALL_EMERGENCY_BURSTS_CURRENT;
        /// <summary>
        /// Constructed independently of DSDBM_SELCALL_EMERGENCY_BURSTS, though from the same
        /// partition.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SELCALL_EMERGENCY_BURSTS_CURRENT DSDBM_SELCALL_EMERGENCY_BURSTS_CURRENT
        {
            get 
            {
                if (_DSDBM_SELCALL_EMERGENCY_BURSTS_CURRENT == null)
                {
                    _DSDBM_SELCALL_EMERGENCY_BURSTS_CURRENT = new DSDBM_SELCALL_EMERGENCY_BURSTS_CURRENT(_partition);
                }

                return _DSDBM_SELCALL_EMERGENCY_BURSTS_CURRENT; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DTMF_CURRENT_CHANNEL_PRESETS _DSDBM_DTMF_CURRENT_CHANNEL_PRESETS;
        /// <summary>
        /// Separate from DSDBM_CURRENT_CHANNEL_PRESETS above; each property builds only its own
        /// type.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DTMF_CURRENT_CHANNEL_PRESETS DSDBM_DTMF_CURRENT_CHANNEL_PRESETS
        {
            get 
            {
                if (_DSDBM_DTMF_CURRENT_CHANNEL_PRESETS == null)
                {
                    _DSDBM_DTMF_CURRENT_CHANNEL_PRESETS = new DSDBM_DTMF_CURRENT_CHANNEL_PRESETS(_partition);
                }

                return _DSDBM_DTMF_CURRENT_CHANNEL_PRESETS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DTMF_CURRENT_NETWORK_PRESET_CALLS _DSDBM_DTMF_CURRENT_NETWORK_PRESET_CALLS;
        /// <summary>
        /// First read constructs this object; the _ANI and _EMERGENCY properties below each have
        /// their own field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DTMF_CURRENT_NETWORK_PRESET_CALLS DSDBM_DTMF_CURRENT_NETWORK_PRESET_CALLS
        {
            get 
            {
                if (_DSDBM_DTMF_CURRENT_NETWORK_PRESET_CALLS == null)
                {
                    _DSDBM_DTMF_CURRENT_NETWORK_PRESET_CALLS = new DSDBM_DTMF_CURRENT_NETWORK_PRESET_CALLS(_partition);
                }

                return _DSDBM_DTMF_CURRENT_NETWORK_PRESET_CALLS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DTMF_CURRENT_NETWORK_PRESET_ANI _DSDBM_DTMF_CURRENT_NETWORK_PRESET_ANI;
        /// <summary>
        /// Lazily built over the partition and kept; DSDBM_DTMF_CURRENT_NETWORK_PRESET_CALLS is not
        /// created by this read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DTMF_CURRENT_NETWORK_PRESET_ANI DSDBM_DTMF_CURRENT_NETWORK_PRESET_ANI
        {
            get 
            {
                if (_DSDBM_DTMF_CURRENT_NETWORK_PRESET_ANI == null)
                {
                    _DSDBM_DTMF_CURRENT_NETWORK_PRESET_ANI = new DSDBM_DTMF_CURRENT_NETWORK_PRESET_ANI(_partition);
                }

                return _DSDBM_DTMF_CURRENT_NETWORK_PRESET_ANI; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DTMF_CURRENT_NETWORK_PRESET_EMERGENCY _DSDBM_DTMF_CURRENT_NETWORK_PRESET_EMERGENCY;
        /// <summary>
        /// Constructed on demand, then returned from its field without rebuilding.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DTMF_CURRENT_NETWORK_PRESET_EMERGENCY DSDBM_DTMF_CURRENT_NETWORK_PRESET_EMERGENCY
        {
            get 
            {
                if (_DSDBM_DTMF_CURRENT_NETWORK_PRESET_EMERGENCY == null)
                {
                    _DSDBM_DTMF_CURRENT_NETWORK_PRESET_EMERGENCY = new DSDBM_DTMF_CURRENT_NETWORK_PRESET_EMERGENCY(_partition);
                }

                return _DSDBM_DTMF_CURRENT_NETWORK_PRESET_EMERGENCY; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DTMF_ALL_CHANNEL_PRESETS _DSDBM_DTMF_ALL_CHANNEL_PRESETS;
        /// <summary>
        /// Built on first access; the DSDBM_DTMF_CURRENT_ properties above are separate objects.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DTMF_ALL_CHANNEL_PRESETS DSDBM_DTMF_ALL_CHANNEL_PRESETS
        {
            get 
            {
                if (_DSDBM_DTMF_ALL_CHANNEL_PRESETS == null)
                {
                    _DSDBM_DTMF_ALL_CHANNEL_PRESETS = new DSDBM_DTMF_ALL_CHANNEL_PRESETS(_partition);
                }

                return _DSDBM_DTMF_ALL_CHANNEL_PRESETS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_NON_CONTROL_STATUS_LABELS _DSDBM_NON_CONTROL_STATUS_LABELS;
        /// <summary>
        /// Lazy; the other status-label properties around it are separate types with separate
        /// fields.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_NON_CONTROL_STATUS_LABELS DSDBM_NON_CONTROL_STATUS_LABELS
        {
            get 
            {
                if (_DSDBM_NON_CONTROL_STATUS_LABELS == null)
                {
                    _DSDBM_NON_CONTROL_STATUS_LABELS = new DSDBM_NON_CONTROL_STATUS_LABELS(_partition);
                }

                return _DSDBM_NON_CONTROL_STATUS_LABELS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DIG_PROG_IO_CONTROL_STATUS_LABELS _DSDBM_DIG_PROG_IO_CONTROL_STATUS_LABELS;
        /// <summary>
        /// Constructed once per Torso from the partition when first read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DIG_PROG_IO_CONTROL_STATUS_LABELS DSDBM_DIG_PROG_IO_CONTROL_STATUS_LABELS
        {
            get 
            {
                if (_DSDBM_DIG_PROG_IO_CONTROL_STATUS_LABELS == null)
                {
                    _DSDBM_DIG_PROG_IO_CONTROL_STATUS_LABELS = new DSDBM_DIG_PROG_IO_CONTROL_STATUS_LABELS(_partition);
                }

                return _DSDBM_DIG_PROG_IO_CONTROL_STATUS_LABELS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_BACKUP_CONTROL_STATUS_LABELS _DSDBM_BACKUP_CONTROL_STATUS_LABELS;
        /// <summary>
        /// Built on demand and kept until this Torso is discarded.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_BACKUP_CONTROL_STATUS_LABELS DSDBM_BACKUP_CONTROL_STATUS_LABELS
        {
            get 
            {
                if (_DSDBM_BACKUP_CONTROL_STATUS_LABELS == null)
                {
                    _DSDBM_BACKUP_CONTROL_STATUS_LABELS = new DSDBM_BACKUP_CONTROL_STATUS_LABELS(_partition);
                }

                return _DSDBM_BACKUP_CONTROL_STATUS_LABELS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_PCA_PROG_IO_PINS _DSDBM_PCA_PROG_IO_PINS;
        /// <summary>
        /// First read builds the object; the PCA input and output action properties below are not
        /// built with it.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_PCA_PROG_IO_PINS DSDBM_PCA_PROG_IO_PINS
        {
            get 
            {
                if (_DSDBM_PCA_PROG_IO_PINS == null)
                {
                    _DSDBM_PCA_PROG_IO_PINS = new DSDBM_PCA_PROG_IO_PINS(_partition);
                }

                return _DSDBM_PCA_PROG_IO_PINS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_PCA_PROG_INPUT_ACTIONS _DSDBM_PCA_PROG_INPUT_ACTIONS;
        /// <summary>
        /// Lazily created from the partition; DSDBM_PCA_PROG_OUTPUT_ACTIONS below is a separate
        /// type.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_PCA_PROG_INPUT_ACTIONS DSDBM_PCA_PROG_INPUT_ACTIONS
        {
            get 
            {
                if (_DSDBM_PCA_PROG_INPUT_ACTIONS == null)
                {
                    _DSDBM_PCA_PROG_INPUT_ACTIONS = new DSDBM_PCA_PROG_INPUT_ACTIONS(_partition);
                }

                return _DSDBM_PCA_PROG_INPUT_ACTIONS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_PCA_PROG_OUTPUT_ACTIONS _DSDBM_PCA_PROG_OUTPUT_ACTIONS;
        /// <summary>
        /// Constructed on first read and returned from its field afterwards.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_PCA_PROG_OUTPUT_ACTIONS DSDBM_PCA_PROG_OUTPUT_ACTIONS
        {
            get 
            {
                if (_DSDBM_PCA_PROG_OUTPUT_ACTIONS == null)
                {
                    _DSDBM_PCA_PROG_OUTPUT_ACTIONS = new DSDBM_PCA_PROG_OUTPUT_ACTIONS(_partition);
                }

                return _DSDBM_PCA_PROG_OUTPUT_ACTIONS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_CURRENT_ANI_DECODE_SEQUENCES _DSDBM_CURRENT_ANI_DECODE_SEQUENCES;
        /// <summary>
        /// Separate from DSDBM_CONV_ANI_DECODE_LOOKUP above; each is built only by its own getter.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_CURRENT_ANI_DECODE_SEQUENCES DSDBM_CURRENT_ANI_DECODE_SEQUENCES
        {
            get 
            {
                if (_DSDBM_CURRENT_ANI_DECODE_SEQUENCES == null)
                {
                    _DSDBM_CURRENT_ANI_DECODE_SEQUENCES = new DSDBM_CURRENT_ANI_DECODE_SEQUENCES(_partition);
                }

                return _DSDBM_CURRENT_ANI_DECODE_SEQUENCES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_PCA_LOG _DSDBM_PCA_LOG;
        /// <summary>
        /// Distinct from DSDBM_LOG above; separate types with separate lazy fields.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_PCA_LOG DSDBM_PCA_LOG
        {
            get 
            {
                if (_DSDBM_PCA_LOG == null)
                {
                    _DSDBM_PCA_LOG = new DSDBM_PCA_LOG(_partition);
                }

                return _DSDBM_PCA_LOG; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_PCA_CTCSS_LOOKUP _DSDBM_PCA_CTCSS_LOOKUP;
        /// <summary>
        /// Built on demand; DSDBM_SUBAUD_CTCSS_TABLE above is a different type.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_PCA_CTCSS_LOOKUP DSDBM_PCA_CTCSS_LOOKUP
        {
            get 
            {
                if (_DSDBM_PCA_CTCSS_LOOKUP == null)
                {
                    _DSDBM_PCA_CTCSS_LOOKUP = new DSDBM_PCA_CTCSS_LOOKUP(_partition);
                }

                return _DSDBM_PCA_CTCSS_LOOKUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_PCA_DCS_LOOKUP _DSDBM_PCA_DCS_LOOKUP;
        /// <summary>
        /// Lazily constructed over the partition; not the same object as DSDBM_SUBAUD_DCS_TABLE.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_PCA_DCS_LOOKUP DSDBM_PCA_DCS_LOOKUP
        {
            get 
            {
                if (_DSDBM_PCA_DCS_LOOKUP == null)
                {
                    _DSDBM_PCA_DCS_LOOKUP = new DSDBM_PCA_DCS_LOOKUP(_partition);
                }

                return _DSDBM_PCA_DCS_LOOKUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_NAT_ENTRIES _DSDBM_VIRTUAL_NAT_ENTRIES;
        /// <summary>
        /// Separate from DSDBM_NAT_ENTRIES above; the two are created independently even though
        /// both receive this Torso's partition.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_NAT_ENTRIES DSDBM_VIRTUAL_NAT_ENTRIES
        {
            get 
            {
                if (_DSDBM_VIRTUAL_NAT_ENTRIES == null)
                {
                    _DSDBM_VIRTUAL_NAT_ENTRIES = new DSDBM_VIRTUAL_NAT_ENTRIES(_partition);
                }

                return _DSDBM_VIRTUAL_NAT_ENTRIES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_ESN _DSDBM_MPT_ESN;
        /// <summary>
        /// Built the first time it is read; later reads return the kept object.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_ESN DSDBM_MPT_ESN
        {
            get 
            {
                if (_DSDBM_MPT_ESN == null)
                {
                    _DSDBM_MPT_ESN = new DSDBM_MPT_ESN(_partition);
                }

                return _DSDBM_MPT_ESN; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_NETWORK _DSDBM_APCO_NETWORK;
        /// <summary>
        /// First read builds DSDBM_APCO_NETWORK; none of the other DSDBM_APCO_ properties are built
        /// as a side effect.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_NETWORK DSDBM_APCO_NETWORK
        {
            get 
            {
                if (_DSDBM_APCO_NETWORK == null)
                {
                    _DSDBM_APCO_NETWORK = new DSDBM_APCO_NETWORK(_partition);
                }

                return _DSDBM_APCO_NETWORK; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_MESSAGELIST_SET _DSDBM_APCO_MESSAGELIST_SET;
        /// <summary>
        /// Lazily constructed; DSDBM_APCO_MESSAGEID below keeps its own field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_MESSAGELIST_SET DSDBM_APCO_MESSAGELIST_SET
        {
            get 
            {
                if (_DSDBM_APCO_MESSAGELIST_SET == null)
                {
                    _DSDBM_APCO_MESSAGELIST_SET = new DSDBM_APCO_MESSAGELIST_SET(_partition);
                }

                return _DSDBM_APCO_MESSAGELIST_SET; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_MESSAGEID _DSDBM_APCO_MESSAGEID;
        /// <summary>
        /// Separate from DSDBM_APCO_VIRTUAL_MESSAGEID further down; both get the same partition but
        /// are built independently.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_MESSAGEID DSDBM_APCO_MESSAGEID
        {
            get 
            {
                if (_DSDBM_APCO_MESSAGEID == null)
                {
                    _DSDBM_APCO_MESSAGEID = new DSDBM_APCO_MESSAGEID(_partition);
                }

                return _DSDBM_APCO_MESSAGEID; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_INHIBIT_LIST _DSDBM_APCO_INHIBIT_LIST;
        /// <summary>
        /// Distinct from DSDBM_APCO_VIRTUAL_INHIBIT_LIST; reading one leaves the other null until
        /// it is read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_INHIBIT_LIST DSDBM_APCO_INHIBIT_LIST
        {
            get 
            {
                if (_DSDBM_APCO_INHIBIT_LIST == null)
                {
                    _DSDBM_APCO_INHIBIT_LIST = new DSDBM_APCO_INHIBIT_LIST(_partition);
                }

                return _DSDBM_APCO_INHIBIT_LIST; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_GLOBAL _DSDBM_APCO_GLOBAL;
        /// <summary>
        /// Built on demand over the partition and kept for this Torso.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_GLOBAL DSDBM_APCO_GLOBAL
        {
            get 
            {
                if (_DSDBM_APCO_GLOBAL == null)
                {
                    _DSDBM_APCO_GLOBAL = new DSDBM_APCO_GLOBAL(_partition);
                }

                return _DSDBM_APCO_GLOBAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_SITELIST_SET _DSDBM_APCO_SITELIST_SET;
        /// <summary>
        /// Constructed on first access; DSDBM_APCO_SITEID and DSDBM_APCO_VIRTUAL_SITELIST are
        /// separate properties.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_SITELIST_SET DSDBM_APCO_SITELIST_SET
        {
            get 
            {
                if (_DSDBM_APCO_SITELIST_SET == null)
                {
                    _DSDBM_APCO_SITELIST_SET = new DSDBM_APCO_SITELIST_SET(_partition);
                }

                return _DSDBM_APCO_SITELIST_SET; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_SITEID _DSDBM_APCO_SITEID;
        /// <summary>
        /// Lazily created and then returned from its field without another constructor call.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_SITEID DSDBM_APCO_SITEID
        {
            get 
            {
                if (_DSDBM_APCO_SITEID == null)
                {
                    _DSDBM_APCO_SITEID = new DSDBM_APCO_SITEID(_partition);
                }

                return _DSDBM_APCO_SITEID; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_ADVANCED _DSDBM_APCO_ADVANCED;
        /// <summary>
        /// Built once when first read; nothing in this class replaces it afterwards.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_ADVANCED DSDBM_APCO_ADVANCED
        {
            get 
            {
                if (_DSDBM_APCO_ADVANCED == null)
                {
                    _DSDBM_APCO_ADVANCED = new DSDBM_APCO_ADVANCED(_partition);
                }

                return _DSDBM_APCO_ADVANCED; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_ENCRYPT_KEY _DSDBM_APCO_ENCRYPT_KEY;
        /// <summary>
        /// Separate from DSDBM_APCO_ENCRYPT_GLOBAL_DATA below and from the DSDBM_DMR_ENCRYPTION_
        /// properties further down.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_ENCRYPT_KEY DSDBM_APCO_ENCRYPT_KEY
        {
            get 
            {
                if (_DSDBM_APCO_ENCRYPT_KEY == null)
                {
                    _DSDBM_APCO_ENCRYPT_KEY = new DSDBM_APCO_ENCRYPT_KEY(_partition);
                }

                return _DSDBM_APCO_ENCRYPT_KEY; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_ENCRYPT_GLOBAL_DATA _DSDBM_APCO_ENCRYPT_GLOBAL_DATA;
        /// <summary>
        /// Constructed over the shared partition on first read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_ENCRYPT_GLOBAL_DATA DSDBM_APCO_ENCRYPT_GLOBAL_DATA
        {
            get 
            {
                if (_DSDBM_APCO_ENCRYPT_GLOBAL_DATA == null)
                {
                    _DSDBM_APCO_ENCRYPT_GLOBAL_DATA = new DSDBM_APCO_ENCRYPT_GLOBAL_DATA(_partition);
                }

                return _DSDBM_APCO_ENCRYPT_GLOBAL_DATA; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_TRUNKED_SETUP _DSDBM_APCO_TRUNKED_SETUP;
        /// <summary>
        /// Distinct from DSDBM_APCO_TRUNKED_SETUP_PHASE2 further down; separate types and fields.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_TRUNKED_SETUP DSDBM_APCO_TRUNKED_SETUP
        {
            get 
            {
                if (_DSDBM_APCO_TRUNKED_SETUP == null)
                {
                    _DSDBM_APCO_TRUNKED_SETUP = new DSDBM_APCO_TRUNKED_SETUP(_partition);
                }

                return _DSDBM_APCO_TRUNKED_SETUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_TRUNKED_CHANNELID_LIST _DSDBM_APCO_TRUNKED_CHANNELID_LIST;
        /// <summary>
        /// Separate from DSDBM_APCO_VIRTUAL_TRUNKED_CHANNELID_LIST; each is constructed only by its
        /// own property.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_TRUNKED_CHANNELID_LIST DSDBM_APCO_TRUNKED_CHANNELID_LIST
        {
            get 
            {
                if (_DSDBM_APCO_TRUNKED_CHANNELID_LIST == null)
                {
                    _DSDBM_APCO_TRUNKED_CHANNELID_LIST = new DSDBM_APCO_TRUNKED_CHANNELID_LIST(_partition);
                }

                return _DSDBM_APCO_TRUNKED_CHANNELID_LIST; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LISTS _DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LISTS;
        /// <summary>
        /// Built on demand; DSDBM_APCO_TRUNKED_CONTROL_CHANNELS below is a different type.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LISTS DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LISTS
        {
            get 
            {
                if (_DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LISTS == null)
                {
                    _DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LISTS = new DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LISTS(_partition);
                }

                return _DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LISTS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_TRUNKED_CONTROL_CHANNELS _DSDBM_APCO_TRUNKED_CONTROL_CHANNELS;
        /// <summary>
        /// Distinct from DSDBM_APCO_VIRTUAL_TRUNKED_CONTROL_CHANNELS; both are built lazily and
        /// independently.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_TRUNKED_CONTROL_CHANNELS DSDBM_APCO_TRUNKED_CONTROL_CHANNELS
        {
            get 
            {
                if (_DSDBM_APCO_TRUNKED_CONTROL_CHANNELS == null)
                {
                    _DSDBM_APCO_TRUNKED_CONTROL_CHANNELS = new DSDBM_APCO_TRUNKED_CONTROL_CHANNELS(_partition);
                }

                return _DSDBM_APCO_TRUNKED_CONTROL_CHANNELS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_KMF_PROFILES _DSDBM_APCO_KMF_PROFILES;
        /// <summary>
        /// Constructed the first time it is read and kept.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_KMF_PROFILES DSDBM_APCO_KMF_PROFILES
        {
            get 
            {
                if (_DSDBM_APCO_KMF_PROFILES == null)
                {
                    _DSDBM_APCO_KMF_PROFILES = new DSDBM_APCO_KMF_PROFILES(_partition);
                }

                return _DSDBM_APCO_KMF_PROFILES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_REPEATER_ACTIVATION _DSDBM_REPEATER_ACTIVATION;
        /// <summary>
        /// Lazy getter over the partition; the repeater burst and tone properties above are
        /// separate.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_REPEATER_ACTIVATION DSDBM_REPEATER_ACTIVATION
        {
            get 
            {
                if (_DSDBM_REPEATER_ACTIVATION == null)
                {
                    _DSDBM_REPEATER_ACTIVATION = new DSDBM_REPEATER_ACTIVATION(_partition);
                }

                return _DSDBM_REPEATER_ACTIVATION; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_PHONE_CALLLIST_SET _DSDBM_APCO_PHONE_CALLLIST_SET;
        /// <summary>
        /// Built on first read; DSDBM_APCO_PHONE_CALLSTRING and DSDBM_APCO_VIRTUAL_PHONE_CALLLIST
        /// are separate lazy properties.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_PHONE_CALLLIST_SET DSDBM_APCO_PHONE_CALLLIST_SET
        {
            get 
            {
                if (_DSDBM_APCO_PHONE_CALLLIST_SET == null)
                {
                    _DSDBM_APCO_PHONE_CALLLIST_SET = new DSDBM_APCO_PHONE_CALLLIST_SET(_partition);
                }

                return _DSDBM_APCO_PHONE_CALLLIST_SET; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_PHONE_CALLSTRING _DSDBM_APCO_PHONE_CALLSTRING;
        /// <summary>
        /// Constructed on demand, then returned from its field on later reads.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_PHONE_CALLSTRING DSDBM_APCO_PHONE_CALLSTRING
        {
            get 
            {
                if (_DSDBM_APCO_PHONE_CALLSTRING == null)
                {
                    _DSDBM_APCO_PHONE_CALLSTRING = new DSDBM_APCO_PHONE_CALLSTRING(_partition);
                }

                return _DSDBM_APCO_PHONE_CALLSTRING; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_TERMINAL_REPEATER_SETUP _DSDBM_APCO_TERMINAL_REPEATER_SETUP;
        /// <summary>
        /// Built over the shared partition when first read; DSDBM_APCO_TERMINAL_REPEATER_CHANNELS
        /// below has its own field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_TERMINAL_REPEATER_SETUP DSDBM_APCO_TERMINAL_REPEATER_SETUP
        {
            get 
            {
                if (_DSDBM_APCO_TERMINAL_REPEATER_SETUP == null)
                {
                    _DSDBM_APCO_TERMINAL_REPEATER_SETUP = new DSDBM_APCO_TERMINAL_REPEATER_SETUP(_partition);
                }

                return _DSDBM_APCO_TERMINAL_REPEATER_SETUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_TERMINAL_REPEATER_CHANNELS _DSDBM_APCO_TERMINAL_REPEATER_CHANNELS;
        /// <summary>
        /// Separate from DSDBM_APCO_VIRTUAL_TERMINAL_REPEATER_CHANNEL_LIST further down; neither
        /// read builds the other.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_TERMINAL_REPEATER_CHANNELS DSDBM_APCO_TERMINAL_REPEATER_CHANNELS
        {
            get 
            {
                if (_DSDBM_APCO_TERMINAL_REPEATER_CHANNELS == null)
                {
                    _DSDBM_APCO_TERMINAL_REPEATER_CHANNELS = new DSDBM_APCO_TERMINAL_REPEATER_CHANNELS(_partition);
                }

                return _DSDBM_APCO_TERMINAL_REPEATER_CHANNELS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_VIRTUAL_PHONE_CALLLIST _DSDBM_APCO_VIRTUAL_PHONE_CALLLIST;
        /// <summary>
        /// Separate from DSDBM_APCO_PHONE_CALLLIST_SET above; same partition, independent
        /// construction.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_VIRTUAL_PHONE_CALLLIST DSDBM_APCO_VIRTUAL_PHONE_CALLLIST
        {
            get 
            {
                if (_DSDBM_APCO_VIRTUAL_PHONE_CALLLIST == null)
                {
                    _DSDBM_APCO_VIRTUAL_PHONE_CALLLIST = new DSDBM_APCO_VIRTUAL_PHONE_CALLLIST(_partition);
                }

                return _DSDBM_APCO_VIRTUAL_PHONE_CALLLIST; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_VIRTUAL_MESSAGEID _DSDBM_APCO_VIRTUAL_MESSAGEID;
        /// <summary>
        /// Distinct from DSDBM_APCO_MESSAGEID above; each property keeps its own instance.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_VIRTUAL_MESSAGEID DSDBM_APCO_VIRTUAL_MESSAGEID
        {
            get 
            {
                if (_DSDBM_APCO_VIRTUAL_MESSAGEID == null)
                {
                    _DSDBM_APCO_VIRTUAL_MESSAGEID = new DSDBM_APCO_VIRTUAL_MESSAGEID(_partition);
                }

                return _DSDBM_APCO_VIRTUAL_MESSAGEID; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_VIRTUAL_INHIBIT_LIST _DSDBM_APCO_VIRTUAL_INHIBIT_LIST;
        /// <summary>
        /// Built on first read, independently of DSDBM_APCO_INHIBIT_LIST.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_VIRTUAL_INHIBIT_LIST DSDBM_APCO_VIRTUAL_INHIBIT_LIST
        {
            get 
            {
                if (_DSDBM_APCO_VIRTUAL_INHIBIT_LIST == null)
                {
                    _DSDBM_APCO_VIRTUAL_INHIBIT_LIST = new DSDBM_APCO_VIRTUAL_INHIBIT_LIST(_partition);
                }

                return _DSDBM_APCO_VIRTUAL_INHIBIT_LIST; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKING_PROFILE _DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKING_PROFILE;
        /// <summary>
        /// Lazily constructed from the partition and kept for this Torso.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKING_PROFILE DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKING_PROFILE
        {
            get 
            {
                if (_DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKING_PROFILE == null)
                {
                    _DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKING_PROFILE = new DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKING_PROFILE(_partition);
                }

                return _DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKING_PROFILE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_VIRTUAL_SITELIST _DSDBM_APCO_VIRTUAL_SITELIST;
        /// <summary>
        /// Separate from DSDBM_APCO_SITELIST_SET and DSDBM_APCO_SITEID above.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_VIRTUAL_SITELIST DSDBM_APCO_VIRTUAL_SITELIST
        {
            get 
            {
                if (_DSDBM_APCO_VIRTUAL_SITELIST == null)
                {
                    _DSDBM_APCO_VIRTUAL_SITELIST = new DSDBM_APCO_VIRTUAL_SITELIST(_partition);
                }

                return _DSDBM_APCO_VIRTUAL_SITELIST; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_VIRTUAL_TRUNKED_CHANNELID_LIST _DSDBM_APCO_VIRTUAL_TRUNKED_CHANNELID_LIST;
        /// <summary>
        /// Constructed independently of DSDBM_APCO_TRUNKED_CHANNELID_LIST, though from the same
        /// partition.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_VIRTUAL_TRUNKED_CHANNELID_LIST DSDBM_APCO_VIRTUAL_TRUNKED_CHANNELID_LIST
        {
            get 
            {
                if (_DSDBM_APCO_VIRTUAL_TRUNKED_CHANNELID_LIST == null)
                {
                    _DSDBM_APCO_VIRTUAL_TRUNKED_CHANNELID_LIST = new DSDBM_APCO_VIRTUAL_TRUNKED_CHANNELID_LIST(_partition);
                }

                return _DSDBM_APCO_VIRTUAL_TRUNKED_CHANNELID_LIST; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_VIRTUAL_TRUNKED_CONTROL_CHANNELS _DSDBM_APCO_VIRTUAL_TRUNKED_CONTROL_CHANNELS;
        /// <summary>
        /// Built on demand; DSDBM_APCO_TRUNKED_CONTROL_CHANNELS above is not created by this read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_VIRTUAL_TRUNKED_CONTROL_CHANNELS DSDBM_APCO_VIRTUAL_TRUNKED_CONTROL_CHANNELS
        {
            get 
            {
                if (_DSDBM_APCO_VIRTUAL_TRUNKED_CONTROL_CHANNELS == null)
                {
                    _DSDBM_APCO_VIRTUAL_TRUNKED_CONTROL_CHANNELS = new DSDBM_APCO_VIRTUAL_TRUNKED_CONTROL_CHANNELS(_partition);
                }

                return _DSDBM_APCO_VIRTUAL_TRUNKED_CONTROL_CHANNELS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_VIRTUAL_TERMINAL_REPEATER_CHANNEL_LIST _DSDBM_APCO_VIRTUAL_TERMINAL_REPEATER_CHANNEL_LIST;
        /// <summary>
        /// Distinct from DSDBM_APCO_TERMINAL_REPEATER_CHANNELS above; separate types and fields.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_VIRTUAL_TERMINAL_REPEATER_CHANNEL_LIST DSDBM_APCO_VIRTUAL_TERMINAL_REPEATER_CHANNEL_LIST
        {
            get 
            {
                if (_DSDBM_APCO_VIRTUAL_TERMINAL_REPEATER_CHANNEL_LIST == null)
                {
                    _DSDBM_APCO_VIRTUAL_TERMINAL_REPEATER_CHANNEL_LIST = new DSDBM_APCO_VIRTUAL_TERMINAL_REPEATER_CHANNEL_LIST(_partition);
                }

                return _DSDBM_APCO_VIRTUAL_TERMINAL_REPEATER_CHANNEL_LIST; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_TALKGROUP_SET _DSDBM_TALKGROUP_SET;
        /// <summary>
        /// First read builds DSDBM_TALKGROUP_SET; DSDBM_TALKGROUP below is built only when read
        /// itself.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_TALKGROUP_SET DSDBM_TALKGROUP_SET
        {
            get 
            {
                if (_DSDBM_TALKGROUP_SET == null)
                {
                    _DSDBM_TALKGROUP_SET = new DSDBM_TALKGROUP_SET(_partition);
                }

                return _DSDBM_TALKGROUP_SET; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_TALKGROUP _DSDBM_TALKGROUP;
        /// <summary>
        /// Separate from DSDBM_VIRTUAL_TALKGROUP and DSDBM_MPT_DMR_TALKGROUP_INDIVIDUAL further
        /// down.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_TALKGROUP DSDBM_TALKGROUP
        {
            get 
            {
                if (_DSDBM_TALKGROUP == null)
                {
                    _DSDBM_TALKGROUP = new DSDBM_TALKGROUP(_partition);
                }

                return _DSDBM_TALKGROUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_CALLLIST_SET _DSDBM_CALLLIST_SET;
        /// <summary>
        /// Lazily created over the partition; DSDBM_CALLID below keeps its own field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_CALLLIST_SET DSDBM_CALLLIST_SET
        {
            get 
            {
                if (_DSDBM_CALLLIST_SET == null)
                {
                    _DSDBM_CALLLIST_SET = new DSDBM_CALLLIST_SET(_partition);
                }

                return _DSDBM_CALLLIST_SET; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_CALLID _DSDBM_CALLID;
        /// <summary>
        /// Built on first access; DSDBM_VIRTUAL_CALLLIST further down is a different type.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_CALLID DSDBM_CALLID
        {
            get 
            {
                if (_DSDBM_CALLID == null)
                {
                    _DSDBM_CALLID = new DSDBM_CALLID(_partition);
                }

                return _DSDBM_CALLID; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_STATUSLIST_SET _DSDBM_STATUSLIST_SET;
        /// <summary>
        /// Constructed on demand and returned from its field afterwards.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_STATUSLIST_SET DSDBM_STATUSLIST_SET
        {
            get 
            {
                if (_DSDBM_STATUSLIST_SET == null)
                {
                    _DSDBM_STATUSLIST_SET = new DSDBM_STATUSLIST_SET(_partition);
                }

                return _DSDBM_STATUSLIST_SET; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_STATUSID _DSDBM_STATUSID;
        /// <summary>
        /// Distinct from DSDBM_VIRTUAL_STATUSID further down; neither property builds the other.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_STATUSID DSDBM_STATUSID
        {
            get 
            {
                if (_DSDBM_STATUSID == null)
                {
                    _DSDBM_STATUSID = new DSDBM_STATUSID(_partition);
                }

                return _DSDBM_STATUSID; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_TALKGROUP _DSDBM_VIRTUAL_TALKGROUP;
        /// <summary>
        /// Built independently of DSDBM_TALKGROUP, though both receive this Torso's partition.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_TALKGROUP DSDBM_VIRTUAL_TALKGROUP
        {
            get 
            {
                if (_DSDBM_VIRTUAL_TALKGROUP == null)
                {
                    _DSDBM_VIRTUAL_TALKGROUP = new DSDBM_VIRTUAL_TALKGROUP(_partition);
                }

                return _DSDBM_VIRTUAL_TALKGROUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_CALLLIST _DSDBM_VIRTUAL_CALLLIST;
        /// <summary>
        /// Lazily constructed; DSDBM_CALLLIST_SET above is a separate object.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_CALLLIST DSDBM_VIRTUAL_CALLLIST
        {
            get 
            {
                if (_DSDBM_VIRTUAL_CALLLIST == null)
                {
                    _DSDBM_VIRTUAL_CALLLIST = new DSDBM_VIRTUAL_CALLLIST(_partition);
                }

                return _DSDBM_VIRTUAL_CALLLIST; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_STATUSID _DSDBM_VIRTUAL_STATUSID;
        /// <summary>
        /// Separate from DSDBM_STATUSID above; each is kept in its own field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_STATUSID DSDBM_VIRTUAL_STATUSID
        {
            get 
            {
                if (_DSDBM_VIRTUAL_STATUSID == null)
                {
                    _DSDBM_VIRTUAL_STATUSID = new DSDBM_VIRTUAL_STATUSID(_partition);
                }

                return _DSDBM_VIRTUAL_STATUSID; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_APCO_TRUNKED_SETUP_PHASE2 _DSDBM_APCO_TRUNKED_SETUP_PHASE2;
        /// <summary>
        /// Distinct from DSDBM_APCO_TRUNKED_SETUP above; reading this does not build that one.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_APCO_TRUNKED_SETUP_PHASE2 DSDBM_APCO_TRUNKED_SETUP_PHASE2
        {
            get 
            {
                if (_DSDBM_APCO_TRUNKED_SETUP_PHASE2 == null)
                {
                    _DSDBM_APCO_TRUNKED_SETUP_PHASE2 = new DSDBM_APCO_TRUNKED_SETUP_PHASE2(_partition);
                }

                return _DSDBM_APCO_TRUNKED_SETUP_PHASE2; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_GPS_REPORT_TRIGGERS _DSDBM_GPS_REPORT_TRIGGERS;
        /// <summary>
        /// Built on first read; the GPS threshold properties below are separate lazy objects.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_GPS_REPORT_TRIGGERS DSDBM_GPS_REPORT_TRIGGERS
        {
            get 
            {
                if (_DSDBM_GPS_REPORT_TRIGGERS == null)
                {
                    _DSDBM_GPS_REPORT_TRIGGERS = new DSDBM_GPS_REPORT_TRIGGERS(_partition);
                }

                return _DSDBM_GPS_REPORT_TRIGGERS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS _DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS;
        /// <summary>
        /// Constructed independently of its _VIRTUAL counterpart below.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS
        {
            get 
            {
                if (_DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS == null)
                {
                    _DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS = new DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS(_partition);
                }

                return _DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_VIRTUAL _DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_VIRTUAL;
        /// <summary>
        /// Separate from DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS above; same partition, separate
        /// construction and field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_VIRTUAL DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_VIRTUAL
        {
            get 
            {
                if (_DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_VIRTUAL == null)
                {
                    _DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_VIRTUAL = new DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_VIRTUAL(_partition);
                }

                return _DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_VIRTUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VOICE_ANNUNCIATION_DESIRED _DSDBM_VOICE_ANNUNCIATION_DESIRED;
        /// <summary>
        /// Lazily created over the partition on first read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VOICE_ANNUNCIATION_DESIRED DSDBM_VOICE_ANNUNCIATION_DESIRED
        {
            get 
            {
                if (_DSDBM_VOICE_ANNUNCIATION_DESIRED == null)
                {
                    _DSDBM_VOICE_ANNUNCIATION_DESIRED = new DSDBM_VOICE_ANNUNCIATION_DESIRED(_partition);
                }

                return _DSDBM_VOICE_ANNUNCIATION_DESIRED; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION _DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION;
        /// <summary>
        /// Separate from DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION below; each is built only
        /// by its own property.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION
        {
            get 
            {
                if (_DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION == null)
                {
                    _DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION = new DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION(_partition);
                }

                return _DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VOICE_ANNUNCIATION_INDICATORS _DSDBM_VOICE_ANNUNCIATION_INDICATORS;
        /// <summary>
        /// Built on demand; the other voice annunciation properties keep their own fields.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VOICE_ANNUNCIATION_INDICATORS DSDBM_VOICE_ANNUNCIATION_INDICATORS
        {
            get 
            {
                if (_DSDBM_VOICE_ANNUNCIATION_INDICATORS == null)
                {
                    _DSDBM_VOICE_ANNUNCIATION_INDICATORS = new DSDBM_VOICE_ANNUNCIATION_INDICATORS(_partition);
                }

                return _DSDBM_VOICE_ANNUNCIATION_INDICATORS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION _DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION;
        /// <summary>
        /// Constructed independently of DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION above.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION
        {
            get 
            {
                if (_DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION == null)
                {
                    _DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION = new DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION(_partition);
                }

                return _DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_WIFI_PROFILE _DSDBM_WIFI_PROFILE;
        /// <summary>
        /// First read builds the object and keeps it for this Torso.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_WIFI_PROFILE DSDBM_WIFI_PROFILE
        {
            get 
            {
                if (_DSDBM_WIFI_PROFILE == null)
                {
                    _DSDBM_WIFI_PROFILE = new DSDBM_WIFI_PROFILE(_partition);
                }

                return _DSDBM_WIFI_PROFILE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_BLUETOOTH_PROFILE _DSDBM_BLUETOOTH_PROFILE;
        /// <summary>
        /// Lazily constructed; DSDBM_BLUETOOTH_DEVICES below is a different type.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_BLUETOOTH_PROFILE DSDBM_BLUETOOTH_PROFILE
        {
            get 
            {
                if (_DSDBM_BLUETOOTH_PROFILE == null)
                {
                    _DSDBM_BLUETOOTH_PROFILE = new DSDBM_BLUETOOTH_PROFILE(_partition);
                }

                return _DSDBM_BLUETOOTH_PROFILE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_BLUETOOTH_DEVICES _DSDBM_BLUETOOTH_DEVICES;
        /// <summary>
        /// Built on first access and returned from its field afterwards.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_BLUETOOTH_DEVICES DSDBM_BLUETOOTH_DEVICES
        {
            get 
            {
                if (_DSDBM_BLUETOOTH_DEVICES == null)
                {
                    _DSDBM_BLUETOOTH_DEVICES = new DSDBM_BLUETOOTH_DEVICES(_partition);
                }

                return _DSDBM_BLUETOOTH_DEVICES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_TASK_LAST_PROGRAMMING_SESSION_KEYS _DSDBM_TASK_LAST_PROGRAMMING_SESSION_KEYS;
        /// <summary>
        /// Constructed over the shared partition when first read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_TASK_LAST_PROGRAMMING_SESSION_KEYS DSDBM_TASK_LAST_PROGRAMMING_SESSION_KEYS
        {
            get 
            {
                if (_DSDBM_TASK_LAST_PROGRAMMING_SESSION_KEYS == null)
                {
                    _DSDBM_TASK_LAST_PROGRAMMING_SESSION_KEYS = new DSDBM_TASK_LAST_PROGRAMMING_SESSION_KEYS(_partition);
                }

                return _DSDBM_TASK_LAST_PROGRAMMING_SESSION_KEYS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_OTAP_GLOBAL_SETTINGS _DSDBM_OTAP_GLOBAL_SETTINGS;
        /// <summary>
        /// Separate from DSDBM_OTAP_PROFILES below; each is built independently.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_OTAP_GLOBAL_SETTINGS DSDBM_OTAP_GLOBAL_SETTINGS
        {
            get 
            {
                if (_DSDBM_OTAP_GLOBAL_SETTINGS == null)
                {
                    _DSDBM_OTAP_GLOBAL_SETTINGS = new DSDBM_OTAP_GLOBAL_SETTINGS(_partition);
                }

                return _DSDBM_OTAP_GLOBAL_SETTINGS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_OTAP_PROFILES _DSDBM_OTAP_PROFILES;
        /// <summary>
        /// Lazily created and kept; reading it does not build DSDBM_OTAP_GLOBAL_SETTINGS.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_OTAP_PROFILES DSDBM_OTAP_PROFILES
        {
            get 
            {
                if (_DSDBM_OTAP_PROFILES == null)
                {
                    _DSDBM_OTAP_PROFILES = new DSDBM_OTAP_PROFILES(_partition);
                }

                return _DSDBM_OTAP_PROFILES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_ECONOMY_MODE _DSDBM_ECONOMY_MODE;
        /// <summary>
        /// Built on demand from the partition.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_ECONOMY_MODE DSDBM_ECONOMY_MODE
        {
            get 
            {
                if (_DSDBM_ECONOMY_MODE == null)
                {
                    _DSDBM_ECONOMY_MODE = new DSDBM_ECONOMY_MODE(_partition);
                }

                return _DSDBM_ECONOMY_MODE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_16_WAY_SELECTOR _DSDBM_16_WAY_SELECTOR;
        /// <summary>
        /// Separate from DSDBM_16_WAY_SELECTOR_MODE, DSDBM_VIRTUAL_16_WAY_SELECTOR and
        /// DSDBM_VIRTUAL_16_WAY_SELECTOR_NETWORKS.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_16_WAY_SELECTOR DSDBM_16_WAY_SELECTOR
        {
            get 
            {
                if (_DSDBM_16_WAY_SELECTOR == null)
                {
                    _DSDBM_16_WAY_SELECTOR = new DSDBM_16_WAY_SELECTOR(_partition);
                }

                return _DSDBM_16_WAY_SELECTOR; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_16_WAY_SELECTOR_MODE _DSDBM_16_WAY_SELECTOR_MODE;
        /// <summary>
        /// Constructed independently of DSDBM_16_WAY_SELECTOR above.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_16_WAY_SELECTOR_MODE DSDBM_16_WAY_SELECTOR_MODE
        {
            get 
            {
                if (_DSDBM_16_WAY_SELECTOR_MODE == null)
                {
                    _DSDBM_16_WAY_SELECTOR_MODE = new DSDBM_16_WAY_SELECTOR_MODE(_partition);
                }

                return _DSDBM_16_WAY_SELECTOR_MODE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_PORTABLE _DSDBM_PORTABLE;
        /// <summary>
        /// Built on first read; DSDBM_PORTABLE_TPD and DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKED are
        /// separate.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_PORTABLE DSDBM_PORTABLE
        {
            get 
            {
                if (_DSDBM_PORTABLE == null)
                {
                    _DSDBM_PORTABLE = new DSDBM_PORTABLE(_partition);
                }

                return _DSDBM_PORTABLE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_16_WAY_SELECTOR _DSDBM_VIRTUAL_16_WAY_SELECTOR;
        /// <summary>
        /// Distinct from DSDBM_16_WAY_SELECTOR; both use the same partition but keep separate
        /// instances.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_16_WAY_SELECTOR DSDBM_VIRTUAL_16_WAY_SELECTOR
        {
            get 
            {
                if (_DSDBM_VIRTUAL_16_WAY_SELECTOR == null)
                {
                    _DSDBM_VIRTUAL_16_WAY_SELECTOR = new DSDBM_VIRTUAL_16_WAY_SELECTOR(_partition);
                }

                return _DSDBM_VIRTUAL_16_WAY_SELECTOR; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_PORTABLE_TPD _DSDBM_PORTABLE_TPD;
        /// <summary>
        /// Lazily constructed; DSDBM_PORTABLE above is a different type.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_PORTABLE_TPD DSDBM_PORTABLE_TPD
        {
            get 
            {
                if (_DSDBM_PORTABLE_TPD == null)
                {
                    _DSDBM_PORTABLE_TPD = new DSDBM_PORTABLE_TPD(_partition);
                }

                return _DSDBM_PORTABLE_TPD; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_GPS_AID_1 _DSDBM_GPS_AID_1;
        /// <summary>
        /// Separate from DSDBM_GPS_AID_2 below; each has its own field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_GPS_AID_1 DSDBM_GPS_AID_1
        {
            get 
            {
                if (_DSDBM_GPS_AID_1 == null)
                {
                    _DSDBM_GPS_AID_1 = new DSDBM_GPS_AID_1(_partition);
                }

                return _DSDBM_GPS_AID_1; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_GPS_AID_2 _DSDBM_GPS_AID_2;
        /// <summary>
        /// Built on demand, independently of DSDBM_GPS_AID_1.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_GPS_AID_2 DSDBM_GPS_AID_2
        {
            get 
            {
                if (_DSDBM_GPS_AID_2 == null)
                {
                    _DSDBM_GPS_AID_2 = new DSDBM_GPS_AID_2(_partition);
                }

                return _DSDBM_GPS_AID_2; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_TRUNKED_CHANNELS _DSDBM_MPT_TRUNKED_CHANNELS;
        /// <summary>
        /// First read builds this object; the other DSDBM_MPT_TRUNKED_CHANNEL_ properties below are
        /// not built by it.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_TRUNKED_CHANNELS DSDBM_MPT_TRUNKED_CHANNELS
        {
            get 
            {
                if (_DSDBM_MPT_TRUNKED_CHANNELS == null)
                {
                    _DSDBM_MPT_TRUNKED_CHANNELS = new DSDBM_MPT_TRUNKED_CHANNELS(_partition);
                }

                return _DSDBM_MPT_TRUNKED_CHANNELS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_TRUNKED_CHANNEL_BIRDIES _DSDBM_MPT_TRUNKED_CHANNEL_BIRDIES;
        /// <summary>
        /// Constructed over the partition when first read and kept.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_TRUNKED_CHANNEL_BIRDIES DSDBM_MPT_TRUNKED_CHANNEL_BIRDIES
        {
            get 
            {
                if (_DSDBM_MPT_TRUNKED_CHANNEL_BIRDIES == null)
                {
                    _DSDBM_MPT_TRUNKED_CHANNEL_BIRDIES = new DSDBM_MPT_TRUNKED_CHANNEL_BIRDIES(_partition);
                }

                return _DSDBM_MPT_TRUNKED_CHANNEL_BIRDIES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_TRUNKED_CHANNEL_SETTINGS _DSDBM_MPT_TRUNKED_CHANNEL_SETTINGS;
        /// <summary>
        /// Separate from DSDBM_DMR_TRUNKED_CHANNEL_SETTINGS further down; different types and
        /// fields.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_TRUNKED_CHANNEL_SETTINGS DSDBM_MPT_TRUNKED_CHANNEL_SETTINGS
        {
            get 
            {
                if (_DSDBM_MPT_TRUNKED_CHANNEL_SETTINGS == null)
                {
                    _DSDBM_MPT_TRUNKED_CHANNEL_SETTINGS = new DSDBM_MPT_TRUNKED_CHANNEL_SETTINGS(_partition);
                }

                return _DSDBM_MPT_TRUNKED_CHANNEL_SETTINGS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_NETWORK_IDENTITY _DSDBM_MPT_NETWORK_IDENTITY;
        /// <summary>
        /// Lazily created; DSDBM_MPT_NETWORK_IDENTITY_CODES below is a separate type.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_NETWORK_IDENTITY DSDBM_MPT_NETWORK_IDENTITY
        {
            get 
            {
                if (_DSDBM_MPT_NETWORK_IDENTITY == null)
                {
                    _DSDBM_MPT_NETWORK_IDENTITY = new DSDBM_MPT_NETWORK_IDENTITY(_partition);
                }

                return _DSDBM_MPT_NETWORK_IDENTITY; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_NETWORK_IDENTITY_CODES _DSDBM_MPT_NETWORK_IDENTITY_CODES;
        /// <summary>
        /// Distinct from DSDBM_MPT_NETWORK_IDENTITY_CODES_VIRTUAL further down; reading one leaves
        /// the other unbuilt.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_NETWORK_IDENTITY_CODES DSDBM_MPT_NETWORK_IDENTITY_CODES
        {
            get 
            {
                if (_DSDBM_MPT_NETWORK_IDENTITY_CODES == null)
                {
                    _DSDBM_MPT_NETWORK_IDENTITY_CODES = new DSDBM_MPT_NETWORK_IDENTITY_CODES(_partition);
                }

                return _DSDBM_MPT_NETWORK_IDENTITY_CODES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_NETWORK_PARAMS _DSDBM_MPT_NETWORK_PARAMS;
        /// <summary>
        /// Built on first access from the shared partition.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_NETWORK_PARAMS DSDBM_MPT_NETWORK_PARAMS
        {
            get 
            {
                if (_DSDBM_MPT_NETWORK_PARAMS == null)
                {
                    _DSDBM_MPT_NETWORK_PARAMS = new DSDBM_MPT_NETWORK_PARAMS(_partition);
                }

                return _DSDBM_MPT_NETWORK_PARAMS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_NETWORKS _DSDBM_MPT_NETWORKS;
        /// <summary>
        /// Separate from DSDBM_NETWORKS near the top; different types in different fields.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_NETWORKS DSDBM_MPT_NETWORKS
        {
            get 
            {
                if (_DSDBM_MPT_NETWORKS == null)
                {
                    _DSDBM_MPT_NETWORKS = new DSDBM_MPT_NETWORKS(_partition);
                }

                return _DSDBM_MPT_NETWORKS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_HUNTING_PARAMETERS _DSDBM_MPT_HUNTING_PARAMETERS;
        /// <summary>
        /// Constructed on demand and returned from its field afterwards.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_HUNTING_PARAMETERS DSDBM_MPT_HUNTING_PARAMETERS
        {
            get 
            {
                if (_DSDBM_MPT_HUNTING_PARAMETERS == null)
                {
                    _DSDBM_MPT_HUNTING_PARAMETERS = new DSDBM_MPT_HUNTING_PARAMETERS(_partition);
                }

                return _DSDBM_MPT_HUNTING_PARAMETERS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_NORMAL_HUNT_CHANNELS _DSDBM_MPT_NORMAL_HUNT_CHANNELS;
        /// <summary>
        /// Distinct from DSDBM_MPT_NORMAL_HUNT_CHANNELS_VIRTUAL further down; each is built
        /// independently.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_NORMAL_HUNT_CHANNELS DSDBM_MPT_NORMAL_HUNT_CHANNELS
        {
            get 
            {
                if (_DSDBM_MPT_NORMAL_HUNT_CHANNELS == null)
                {
                    _DSDBM_MPT_NORMAL_HUNT_CHANNELS = new DSDBM_MPT_NORMAL_HUNT_CHANNELS(_partition);
                }

                return _DSDBM_MPT_NORMAL_HUNT_CHANNELS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_DTMF_DIALLING _DSDBM_MPT_DTMF_DIALLING;
        /// <summary>
        /// Lazily constructed over the partition.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_DTMF_DIALLING DSDBM_MPT_DTMF_DIALLING
        {
            get 
            {
                if (_DSDBM_MPT_DTMF_DIALLING == null)
                {
                    _DSDBM_MPT_DTMF_DIALLING = new DSDBM_MPT_DTMF_DIALLING(_partition);
                }

                return _DSDBM_MPT_DTMF_DIALLING; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_PRESET_SDM_STRINGS _DSDBM_MPT_PRESET_SDM_STRINGS;
        /// <summary>
        /// Separate from DSDBM_MPT_PRESET_SDM_STRINGS_VIRTUAL further down; neither read builds the
        /// other.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_PRESET_SDM_STRINGS DSDBM_MPT_PRESET_SDM_STRINGS
        {
            get 
            {
                if (_DSDBM_MPT_PRESET_SDM_STRINGS == null)
                {
                    _DSDBM_MPT_PRESET_SDM_STRINGS = new DSDBM_MPT_PRESET_SDM_STRINGS(_partition);
                }

                return _DSDBM_MPT_PRESET_SDM_STRINGS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_AUDIBLE_INDICATORS _DSDBM_MPT_AUDIBLE_INDICATORS;
        /// <summary>
        /// Distinct from DSDBM_AUDIBLE_INDICS and the other audible-indicator properties above.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_AUDIBLE_INDICATORS DSDBM_MPT_AUDIBLE_INDICATORS
        {
            get 
            {
                if (_DSDBM_MPT_AUDIBLE_INDICATORS == null)
                {
                    _DSDBM_MPT_AUDIBLE_INDICATORS = new DSDBM_MPT_AUDIBLE_INDICATORS(_partition);
                }

                return _DSDBM_MPT_AUDIBLE_INDICATORS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_FLEET_IDENTITY _DSDBM_MPT_FLEET_IDENTITY;
        /// <summary>
        /// Built on first read and kept for this Torso.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_FLEET_IDENTITY DSDBM_MPT_FLEET_IDENTITY
        {
            get 
            {
                if (_DSDBM_MPT_FLEET_IDENTITY == null)
                {
                    _DSDBM_MPT_FLEET_IDENTITY = new DSDBM_MPT_FLEET_IDENTITY(_partition);
                }

                return _DSDBM_MPT_FLEET_IDENTITY; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_ANN_FLEET_STRUCTURE _DSDBM_MPT_ANN_FLEET_STRUCTURE;
        /// <summary>
        /// Separate from DSDBM_MPT_ANN_FLEET_STRUCTURE_VIRTUAL and DSDBM_MPT1327_FLEET_STRUCTURE
        /// further down.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_ANN_FLEET_STRUCTURE DSDBM_MPT_ANN_FLEET_STRUCTURE
        {
            get 
            {
                if (_DSDBM_MPT_ANN_FLEET_STRUCTURE == null)
                {
                    _DSDBM_MPT_ANN_FLEET_STRUCTURE = new DSDBM_MPT_ANN_FLEET_STRUCTURE(_partition);
                }

                return _DSDBM_MPT_ANN_FLEET_STRUCTURE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_ANN_INTERFLEET _DSDBM_MPT_ANN_INTERFLEET;
        /// <summary>
        /// Constructed independently of DSDBM_MPT_ANN_INTERFLEET_VIRTUAL.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_ANN_INTERFLEET DSDBM_MPT_ANN_INTERFLEET
        {
            get 
            {
                if (_DSDBM_MPT_ANN_INTERFLEET == null)
                {
                    _DSDBM_MPT_ANN_INTERFLEET = new DSDBM_MPT_ANN_INTERFLEET(_partition);
                }

                return _DSDBM_MPT_ANN_INTERFLEET; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP _DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP;
        /// <summary>
        /// Distinct from DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP_VIRTUAL; separate fields.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP
        {
            get 
            {
                if (_DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP == null)
                {
                    _DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP = new DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP(_partition);
                }

                return _DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_D_RU_RADIO_UNIT _DSDBM_MPT_D_RU_RADIO_UNIT;
        /// <summary>
        /// Lazily built; DSDBM_MPT_D_RU_GROUP_ADDRESSES below is a different type.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_D_RU_RADIO_UNIT DSDBM_MPT_D_RU_RADIO_UNIT
        {
            get 
            {
                if (_DSDBM_MPT_D_RU_RADIO_UNIT == null)
                {
                    _DSDBM_MPT_D_RU_RADIO_UNIT = new DSDBM_MPT_D_RU_RADIO_UNIT(_partition);
                }

                return _DSDBM_MPT_D_RU_RADIO_UNIT; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_D_RU_GROUP_ADDRESSES _DSDBM_MPT_D_RU_GROUP_ADDRESSES;
        /// <summary>
        /// Separate from DSDBM_MPT_D_RU_GROUP_ADDRESSES_VIRTUAL further down.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_D_RU_GROUP_ADDRESSES DSDBM_MPT_D_RU_GROUP_ADDRESSES
        {
            get 
            {
                if (_DSDBM_MPT_D_RU_GROUP_ADDRESSES == null)
                {
                    _DSDBM_MPT_D_RU_GROUP_ADDRESSES = new DSDBM_MPT_D_RU_GROUP_ADDRESSES(_partition);
                }

                return _DSDBM_MPT_D_RU_GROUP_ADDRESSES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA _DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA;
        /// <summary>
        /// Distinct from DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA_VIRTUAL and
        /// DSDBM_DMR_ACQUISITION_AUTHORISATION.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA
        {
            get 
            {
                if (_DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA == null)
                {
                    _DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA = new DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA(_partition);
                }

                return _DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_PREFERRED_NDD _DSDBM_MPT_PREFERRED_NDD;
        /// <summary>
        /// Constructed independently of DSDBM_MPT_PREFERRED_NDD_VIRTUAL.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_PREFERRED_NDD DSDBM_MPT_PREFERRED_NDD
        {
            get 
            {
                if (_DSDBM_MPT_PREFERRED_NDD == null)
                {
                    _DSDBM_MPT_PREFERRED_NDD = new DSDBM_MPT_PREFERRED_NDD(_partition);
                }

                return _DSDBM_MPT_PREFERRED_NDD; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_DATA_PARAMETERS _DSDBM_MPT_DATA_PARAMETERS;
        /// <summary>
        /// Separate from DSDBM_DMR_DATA_PARAMETERS further down; each is built only by its own
        /// property.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_DATA_PARAMETERS DSDBM_MPT_DATA_PARAMETERS
        {
            get 
            {
                if (_DSDBM_MPT_DATA_PARAMETERS == null)
                {
                    _DSDBM_MPT_DATA_PARAMETERS = new DSDBM_MPT_DATA_PARAMETERS(_partition);
                }

                return _DSDBM_MPT_DATA_PARAMETERS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_STATUS_MESSAGES _DSDBM_MPT_STATUS_MESSAGES;
        /// <summary>
        /// Distinct from DSDBM_MPT_STATUS_MESSAGES_VIRTUAL; same partition, separate instances.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_STATUS_MESSAGES DSDBM_MPT_STATUS_MESSAGES
        {
            get 
            {
                if (_DSDBM_MPT_STATUS_MESSAGES == null)
                {
                    _DSDBM_MPT_STATUS_MESSAGES = new DSDBM_MPT_STATUS_MESSAGES(_partition);
                }

                return _DSDBM_MPT_STATUS_MESSAGES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_PRESET_CALLS _DSDBM_MPT_PRESET_CALLS;
        /// <summary>
        /// Separate from DSDBM_MPT_PRESET_CALLS_CURRENT_MPT_NETWORK further down.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_PRESET_CALLS DSDBM_MPT_PRESET_CALLS
        {
            get 
            {
                if (_DSDBM_MPT_PRESET_CALLS == null)
                {
                    _DSDBM_MPT_PRESET_CALLS = new DSDBM_MPT_PRESET_CALLS(_partition);
                }

                return _DSDBM_MPT_PRESET_CALLS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_5_DIGIT_LOOKUP _DSDBM_MPT_5_DIGIT_LOOKUP;
        /// <summary>
        /// Distinct from DSDBM_MPT_5_DIGIT_LOOKUP_VIRTUAL; reading one leaves the other null.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_5_DIGIT_LOOKUP DSDBM_MPT_5_DIGIT_LOOKUP
        {
            get 
            {
                if (_DSDBM_MPT_5_DIGIT_LOOKUP == null)
                {
                    _DSDBM_MPT_5_DIGIT_LOOKUP = new DSDBM_MPT_5_DIGIT_LOOKUP(_partition);
                }

                return _DSDBM_MPT_5_DIGIT_LOOKUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_EXTERNAL_CALLS _DSDBM_MPT_EXTERNAL_CALLS;
        /// <summary>
        /// Built on demand over the partition and kept.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_EXTERNAL_CALLS DSDBM_MPT_EXTERNAL_CALLS
        {
            get 
            {
                if (_DSDBM_MPT_EXTERNAL_CALLS == null)
                {
                    _DSDBM_MPT_EXTERNAL_CALLS = new DSDBM_MPT_EXTERNAL_CALLS(_partition);
                }

                return _DSDBM_MPT_EXTERNAL_CALLS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_CALL_OPTIONS _DSDBM_MPT_CALL_OPTIONS;
        /// <summary>
        /// Separate from DSDBM_CALL_OPTIONS and DSDBM_DMR_CALL_OPTIONS.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_CALL_OPTIONS DSDBM_MPT_CALL_OPTIONS
        {
            get 
            {
                if (_DSDBM_MPT_CALL_OPTIONS == null)
                {
                    _DSDBM_MPT_CALL_OPTIONS = new DSDBM_MPT_CALL_OPTIONS(_partition);
                }

                return _DSDBM_MPT_CALL_OPTIONS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_EXTERNAL_ALERT _DSDBM_MPT_EXTERNAL_ALERT;
        /// <summary>
        /// Distinct from DSDBM_EXTERNAL_ALERT above; separate types and fields.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_EXTERNAL_ALERT DSDBM_MPT_EXTERNAL_ALERT
        {
            get 
            {
                if (_DSDBM_MPT_EXTERNAL_ALERT == null)
                {
                    _DSDBM_MPT_EXTERNAL_ALERT = new DSDBM_MPT_EXTERNAL_ALERT(_partition);
                }

                return _DSDBM_MPT_EXTERNAL_ALERT; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_CONVENTIONAL_CHANNELS _DSDBM_MPT_CONVENTIONAL_CHANNELS;
        /// <summary>
        /// Separate from DSDBM_MPT_CONVENTIONAL_CHANNELS_CURRENT_MPT_NETWORK further down.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_CONVENTIONAL_CHANNELS DSDBM_MPT_CONVENTIONAL_CHANNELS
        {
            get 
            {
                if (_DSDBM_MPT_CONVENTIONAL_CHANNELS == null)
                {
                    _DSDBM_MPT_CONVENTIONAL_CHANNELS = new DSDBM_MPT_CONVENTIONAL_CHANNELS(_partition);
                }

                return _DSDBM_MPT_CONVENTIONAL_CHANNELS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_GROUP_SCAN_LABELS _DSDBM_MPT_GROUP_SCAN_LABELS;
        /// <summary>
        /// Distinct from DSDBM_SCAN_GROUP_LABELS further down; each is constructed independently.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_GROUP_SCAN_LABELS DSDBM_MPT_GROUP_SCAN_LABELS
        {
            get 
            {
                if (_DSDBM_MPT_GROUP_SCAN_LABELS == null)
                {
                    _DSDBM_MPT_GROUP_SCAN_LABELS = new DSDBM_MPT_GROUP_SCAN_LABELS(_partition);
                }

                return _DSDBM_MPT_GROUP_SCAN_LABELS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_PTT_OPERATION _DSDBM_MPT_PTT_OPERATION;
        /// <summary>
        /// Separate from DSDBM_PTTOPERATION and DSDBM_PTT above.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_PTT_OPERATION DSDBM_MPT_PTT_OPERATION
        {
            get 
            {
                if (_DSDBM_MPT_PTT_OPERATION == null)
                {
                    _DSDBM_MPT_PTT_OPERATION = new DSDBM_MPT_PTT_OPERATION(_partition);
                }

                return _DSDBM_MPT_PTT_OPERATION; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_AUDIO_OPTIONS _DSDBM_MPT_AUDIO_OPTIONS;
        /// <summary>
        /// Lazily constructed on first read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_AUDIO_OPTIONS DSDBM_MPT_AUDIO_OPTIONS
        {
            get 
            {
                if (_DSDBM_MPT_AUDIO_OPTIONS == null)
                {
                    _DSDBM_MPT_AUDIO_OPTIONS = new DSDBM_MPT_AUDIO_OPTIONS(_partition);
                }

                return _DSDBM_MPT_AUDIO_OPTIONS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_DIAGNOSTICS _DSDBM_MPT_DIAGNOSTICS;
        /// <summary>
        /// Built on demand from the shared partition and kept.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_DIAGNOSTICS DSDBM_MPT_DIAGNOSTICS
        {
            get 
            {
                if (_DSDBM_MPT_DIAGNOSTICS == null)
                {
                    _DSDBM_MPT_DIAGNOSTICS = new DSDBM_MPT_DIAGNOSTICS(_partition);
                }

                return _DSDBM_MPT_DIAGNOSTICS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOUR _DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOUR;
        /// <summary>
        /// Constructed once per Torso when first read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOUR DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOUR
        {
            get 
            {
                if (_DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOUR == null)
                {
                    _DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOUR = new DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOUR(_partition);
                }

                return _DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOUR; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_TRUNKED_CHANNEL_PROFILES _DSDBM_MPT_TRUNKED_CHANNEL_PROFILES;
        /// <summary>
        /// Separate from DSDBM_VIRTUAL_MPT_TRUNKED_CHANNEL_PROFILES further down.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_TRUNKED_CHANNEL_PROFILES DSDBM_MPT_TRUNKED_CHANNEL_PROFILES
        {
            get 
            {
                if (_DSDBM_MPT_TRUNKED_CHANNEL_PROFILES == null)
                {
                    _DSDBM_MPT_TRUNKED_CHANNEL_PROFILES = new DSDBM_MPT_TRUNKED_CHANNEL_PROFILES(_partition);
                }

                return _DSDBM_MPT_TRUNKED_CHANNEL_PROFILES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_DMR_ZONES _DSDBM_MPT_DMR_ZONES;
        /// <summary>
        /// Distinct from DSDBM_ZONES above; separate types with separate fields.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_DMR_ZONES DSDBM_MPT_DMR_ZONES
        {
            get 
            {
                if (_DSDBM_MPT_DMR_ZONES == null)
                {
                    _DSDBM_MPT_DMR_ZONES = new DSDBM_MPT_DMR_ZONES(_partition);
                }

                return _DSDBM_MPT_DMR_ZONES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT1327_FLEET_STRUCTURE _DSDBM_MPT1327_FLEET_STRUCTURE;
        /// <summary>
        /// Separate from DSDBM_MPT_ANN_FLEET_STRUCTURE and DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURE.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT1327_FLEET_STRUCTURE DSDBM_MPT1327_FLEET_STRUCTURE
        {
            get 
            {
                if (_DSDBM_MPT1327_FLEET_STRUCTURE == null)
                {
                    _DSDBM_MPT1327_FLEET_STRUCTURE = new DSDBM_MPT1327_FLEET_STRUCTURE(_partition);
                }

                return _DSDBM_MPT1327_FLEET_STRUCTURE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_CONVENTIONAL_CHANNELS_CURRENT_MPT_NETWORK _DSDBM_MPT_CONVENTIONAL_CHANNELS_CURRENT_MPT_NETWORK;
        /// <summary>
        /// Built independently of DSDBM_MPT_CONVENTIONAL_CHANNELS, though from the same partition.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_CONVENTIONAL_CHANNELS_CURRENT_MPT_NETWORK DSDBM_MPT_CONVENTIONAL_CHANNELS_CURRENT_MPT_NETWORK
        {
            get 
            {
                if (_DSDBM_MPT_CONVENTIONAL_CHANNELS_CURRENT_MPT_NETWORK == null)
                {
                    _DSDBM_MPT_CONVENTIONAL_CHANNELS_CURRENT_MPT_NETWORK = new DSDBM_MPT_CONVENTIONAL_CHANNELS_CURRENT_MPT_NETWORK(_partition);
                }

                return _DSDBM_MPT_CONVENTIONAL_CHANNELS_CURRENT_MPT_NETWORK; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_PRESET_CALLS_CURRENT_MPT_NETWORK _DSDBM_MPT_PRESET_CALLS_CURRENT_MPT_NETWORK;
        /// <summary>
        /// Constructed independently of DSDBM_MPT_PRESET_CALLS.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_PRESET_CALLS_CURRENT_MPT_NETWORK DSDBM_MPT_PRESET_CALLS_CURRENT_MPT_NETWORK
        {
            get 
            {
                if (_DSDBM_MPT_PRESET_CALLS_CURRENT_MPT_NETWORK == null)
                {
                    _DSDBM_MPT_PRESET_CALLS_CURRENT_MPT_NETWORK = new DSDBM_MPT_PRESET_CALLS_CURRENT_MPT_NETWORK(_partition);
                }

                return _DSDBM_MPT_PRESET_CALLS_CURRENT_MPT_NETWORK; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_TRKED_CHAN_BLOCK _DSDBM_TRKED_CHAN_BLOCK;
        /// <summary>
        /// Lazily created over the partition on first read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_TRKED_CHAN_BLOCK DSDBM_TRKED_CHAN_BLOCK
        {
            get 
            {
                if (_DSDBM_TRKED_CHAN_BLOCK == null)
                {
                    _DSDBM_TRKED_CHAN_BLOCK = new DSDBM_TRKED_CHAN_BLOCK(_partition);
                }

                return _DSDBM_TRKED_CHAN_BLOCK; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_NETWORK_IDENTITY_CODES_VIRTUAL _DSDBM_MPT_NETWORK_IDENTITY_CODES_VIRTUAL;
        /// <summary>
        /// Separate from DSDBM_MPT_NETWORK_IDENTITY_CODES; reading this builds only this object.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_NETWORK_IDENTITY_CODES_VIRTUAL DSDBM_MPT_NETWORK_IDENTITY_CODES_VIRTUAL
        {
            get 
            {
                if (_DSDBM_MPT_NETWORK_IDENTITY_CODES_VIRTUAL == null)
                {
                    _DSDBM_MPT_NETWORK_IDENTITY_CODES_VIRTUAL = new DSDBM_MPT_NETWORK_IDENTITY_CODES_VIRTUAL(_partition);
                }

                return _DSDBM_MPT_NETWORK_IDENTITY_CODES_VIRTUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_NORMAL_HUNT_CHANNELS_VIRTUAL _DSDBM_MPT_NORMAL_HUNT_CHANNELS_VIRTUAL;
        /// <summary>
        /// Built independently of DSDBM_MPT_NORMAL_HUNT_CHANNELS.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_NORMAL_HUNT_CHANNELS_VIRTUAL DSDBM_MPT_NORMAL_HUNT_CHANNELS_VIRTUAL
        {
            get 
            {
                if (_DSDBM_MPT_NORMAL_HUNT_CHANNELS_VIRTUAL == null)
                {
                    _DSDBM_MPT_NORMAL_HUNT_CHANNELS_VIRTUAL = new DSDBM_MPT_NORMAL_HUNT_CHANNELS_VIRTUAL(_partition);
                }

                return _DSDBM_MPT_NORMAL_HUNT_CHANNELS_VIRTUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_PRESET_SDM_STRINGS_VIRTUAL _DSDBM_MPT_PRESET_SDM_STRINGS_VIRTUAL;
        /// <summary>
        /// Separate from DSDBM_MPT_PRESET_SDM_STRINGS; each keeps its own instance.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_PRESET_SDM_STRINGS_VIRTUAL DSDBM_MPT_PRESET_SDM_STRINGS_VIRTUAL
        {
            get 
            {
                if (_DSDBM_MPT_PRESET_SDM_STRINGS_VIRTUAL == null)
                {
                    _DSDBM_MPT_PRESET_SDM_STRINGS_VIRTUAL = new DSDBM_MPT_PRESET_SDM_STRINGS_VIRTUAL(_partition);
                }

                return _DSDBM_MPT_PRESET_SDM_STRINGS_VIRTUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_ANN_FLEET_STRUCTURE_VIRTUAL _DSDBM_MPT_ANN_FLEET_STRUCTURE_VIRTUAL;
        /// <summary>
        /// Distinct from DSDBM_MPT_ANN_FLEET_STRUCTURE; separate construction and field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_ANN_FLEET_STRUCTURE_VIRTUAL DSDBM_MPT_ANN_FLEET_STRUCTURE_VIRTUAL
        {
            get 
            {
                if (_DSDBM_MPT_ANN_FLEET_STRUCTURE_VIRTUAL == null)
                {
                    _DSDBM_MPT_ANN_FLEET_STRUCTURE_VIRTUAL = new DSDBM_MPT_ANN_FLEET_STRUCTURE_VIRTUAL(_partition);
                }

                return _DSDBM_MPT_ANN_FLEET_STRUCTURE_VIRTUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_ANN_INTERFLEET_VIRTUAL _DSDBM_MPT_ANN_INTERFLEET_VIRTUAL;
        /// <summary>
        /// Built independently of DSDBM_MPT_ANN_INTERFLEET.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_ANN_INTERFLEET_VIRTUAL DSDBM_MPT_ANN_INTERFLEET_VIRTUAL
        {
            get 
            {
                if (_DSDBM_MPT_ANN_INTERFLEET_VIRTUAL == null)
                {
                    _DSDBM_MPT_ANN_INTERFLEET_VIRTUAL = new DSDBM_MPT_ANN_INTERFLEET_VIRTUAL(_partition);
                }

                return _DSDBM_MPT_ANN_INTERFLEET_VIRTUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP_VIRTUAL _DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP_VIRTUAL;
        /// <summary>
        /// Separate from DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP_VIRTUAL DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP_VIRTUAL
        {
            get 
            {
                if (_DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP_VIRTUAL == null)
                {
                    _DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP_VIRTUAL = new DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP_VIRTUAL(_partition);
                }

                return _DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP_VIRTUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_D_RU_GROUP_ADDRESSES_VIRTUAL _DSDBM_MPT_D_RU_GROUP_ADDRESSES_VIRTUAL;
        /// <summary>
        /// Constructed independently of DSDBM_MPT_D_RU_GROUP_ADDRESSES.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_D_RU_GROUP_ADDRESSES_VIRTUAL DSDBM_MPT_D_RU_GROUP_ADDRESSES_VIRTUAL
        {
            get 
            {
                if (_DSDBM_MPT_D_RU_GROUP_ADDRESSES_VIRTUAL == null)
                {
                    _DSDBM_MPT_D_RU_GROUP_ADDRESSES_VIRTUAL = new DSDBM_MPT_D_RU_GROUP_ADDRESSES_VIRTUAL(_partition);
                }

                return _DSDBM_MPT_D_RU_GROUP_ADDRESSES_VIRTUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA_VIRTUAL _DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA_VIRTUAL;
        /// <summary>
        /// Separate from DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA_VIRTUAL DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA_VIRTUAL
        {
            get 
            {
                if (_DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA_VIRTUAL == null)
                {
                    _DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA_VIRTUAL = new DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA_VIRTUAL(_partition);
                }

                return _DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA_VIRTUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_PREFERRED_NDD_VIRTUAL _DSDBM_MPT_PREFERRED_NDD_VIRTUAL;
        /// <summary>
        /// Built independently of DSDBM_MPT_PREFERRED_NDD.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_PREFERRED_NDD_VIRTUAL DSDBM_MPT_PREFERRED_NDD_VIRTUAL
        {
            get 
            {
                if (_DSDBM_MPT_PREFERRED_NDD_VIRTUAL == null)
                {
                    _DSDBM_MPT_PREFERRED_NDD_VIRTUAL = new DSDBM_MPT_PREFERRED_NDD_VIRTUAL(_partition);
                }

                return _DSDBM_MPT_PREFERRED_NDD_VIRTUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_STATUS_MESSAGES_VIRTUAL _DSDBM_MPT_STATUS_MESSAGES_VIRTUAL;
        /// <summary>
        /// Separate from DSDBM_MPT_STATUS_MESSAGES; same partition, different instance.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_STATUS_MESSAGES_VIRTUAL DSDBM_MPT_STATUS_MESSAGES_VIRTUAL
        {
            get 
            {
                if (_DSDBM_MPT_STATUS_MESSAGES_VIRTUAL == null)
                {
                    _DSDBM_MPT_STATUS_MESSAGES_VIRTUAL = new DSDBM_MPT_STATUS_MESSAGES_VIRTUAL(_partition);
                }

                return _DSDBM_MPT_STATUS_MESSAGES_VIRTUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT1327_CONVERSION _DSDBM_MPT1327_CONVERSION;
        /// <summary>
        /// Lazily constructed over the partition on first read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT1327_CONVERSION DSDBM_MPT1327_CONVERSION
        {
            get 
            {
                if (_DSDBM_MPT1327_CONVERSION == null)
                {
                    _DSDBM_MPT1327_CONVERSION = new DSDBM_MPT1327_CONVERSION(_partition);
                }

                return _DSDBM_MPT1327_CONVERSION; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_5_DIGIT_LOOKUP_VIRTUAL _DSDBM_MPT_5_DIGIT_LOOKUP_VIRTUAL;
        /// <summary>
        /// Built independently of DSDBM_MPT_5_DIGIT_LOOKUP.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_5_DIGIT_LOOKUP_VIRTUAL DSDBM_MPT_5_DIGIT_LOOKUP_VIRTUAL
        {
            get 
            {
                if (_DSDBM_MPT_5_DIGIT_LOOKUP_VIRTUAL == null)
                {
                    _DSDBM_MPT_5_DIGIT_LOOKUP_VIRTUAL = new DSDBM_MPT_5_DIGIT_LOOKUP_VIRTUAL(_partition);
                }

                return _DSDBM_MPT_5_DIGIT_LOOKUP_VIRTUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_SCAN_GROUP_LABELS _DSDBM_SCAN_GROUP_LABELS;
        /// <summary>
        /// Distinct from DSDBM_MPT_GROUP_SCAN_LABELS above; separate types and fields.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_SCAN_GROUP_LABELS DSDBM_SCAN_GROUP_LABELS
        {
            get 
            {
                if (_DSDBM_SCAN_GROUP_LABELS == null)
                {
                    _DSDBM_SCAN_GROUP_LABELS = new DSDBM_SCAN_GROUP_LABELS(_partition);
                }

                return _DSDBM_SCAN_GROUP_LABELS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_MPT_TRUNKED_CHANNEL_PROFILES _DSDBM_VIRTUAL_MPT_TRUNKED_CHANNEL_PROFILES;
        /// <summary>
        /// Separate from DSDBM_MPT_TRUNKED_CHANNEL_PROFILES; each is built only by its own getter.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_MPT_TRUNKED_CHANNEL_PROFILES DSDBM_VIRTUAL_MPT_TRUNKED_CHANNEL_PROFILES
        {
            get 
            {
                if (_DSDBM_VIRTUAL_MPT_TRUNKED_CHANNEL_PROFILES == null)
                {
                    _DSDBM_VIRTUAL_MPT_TRUNKED_CHANNEL_PROFILES = new DSDBM_VIRTUAL_MPT_TRUNKED_CHANNEL_PROFILES(_partition);
                }

                return _DSDBM_VIRTUAL_MPT_TRUNKED_CHANNEL_PROFILES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURE _DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURE;
        /// <summary>
        /// Distinct from DSDBM_MPT1327_FLEET_STRUCTURE; reading one leaves the other unbuilt.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURE DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURE
        {
            get 
            {
                if (_DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURE == null)
                {
                    _DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURE = new DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURE(_partition);
                }

                return _DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DMR_ACQUISITION_AUTHORISATION _DSDBM_DMR_ACQUISITION_AUTHORISATION;
        /// <summary>
        /// Separate from DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATION further down.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DMR_ACQUISITION_AUTHORISATION DSDBM_DMR_ACQUISITION_AUTHORISATION
        {
            get 
            {
                if (_DSDBM_DMR_ACQUISITION_AUTHORISATION == null)
                {
                    _DSDBM_DMR_ACQUISITION_AUTHORISATION = new DSDBM_DMR_ACQUISITION_AUTHORISATION(_partition);
                }

                return _DSDBM_DMR_ACQUISITION_AUTHORISATION; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DMR_SITE_PREFERENCE _DSDBM_DMR_SITE_PREFERENCE;
        /// <summary>
        /// Distinct from DSDBM_VIRTUAL_DMR_SITE_PREFERENCE; each keeps its own instance.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DMR_SITE_PREFERENCE DSDBM_DMR_SITE_PREFERENCE
        {
            get 
            {
                if (_DSDBM_DMR_SITE_PREFERENCE == null)
                {
                    _DSDBM_DMR_SITE_PREFERENCE = new DSDBM_DMR_SITE_PREFERENCE(_partition);
                }

                return _DSDBM_DMR_SITE_PREFERENCE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DMR_NETWORK_IDENTITY_CODES _DSDBM_DMR_NETWORK_IDENTITY_CODES;
        /// <summary>
        /// Separate from DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODES and DSDBM_DMR_NETWORK_IDENTITY.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DMR_NETWORK_IDENTITY_CODES DSDBM_DMR_NETWORK_IDENTITY_CODES
        {
            get 
            {
                if (_DSDBM_DMR_NETWORK_IDENTITY_CODES == null)
                {
                    _DSDBM_DMR_NETWORK_IDENTITY_CODES = new DSDBM_DMR_NETWORK_IDENTITY_CODES(_partition);
                }

                return _DSDBM_DMR_NETWORK_IDENTITY_CODES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DMR_TRUNKED_CHANNEL_SETTINGS _DSDBM_DMR_TRUNKED_CHANNEL_SETTINGS;
        /// <summary>
        /// Distinct from DSDBM_MPT_TRUNKED_CHANNEL_SETTINGS above.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DMR_TRUNKED_CHANNEL_SETTINGS DSDBM_DMR_TRUNKED_CHANNEL_SETTINGS
        {
            get 
            {
                if (_DSDBM_DMR_TRUNKED_CHANNEL_SETTINGS == null)
                {
                    _DSDBM_DMR_TRUNKED_CHANNEL_SETTINGS = new DSDBM_DMR_TRUNKED_CHANNEL_SETTINGS(_partition);
                }

                return _DSDBM_DMR_TRUNKED_CHANNEL_SETTINGS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DMR_NETWORK_PARAMS _DSDBM_DMR_NETWORK_PARAMS;
        /// <summary>
        /// Lazily constructed from the shared partition.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DMR_NETWORK_PARAMS DSDBM_DMR_NETWORK_PARAMS
        {
            get 
            {
                if (_DSDBM_DMR_NETWORK_PARAMS == null)
                {
                    _DSDBM_DMR_NETWORK_PARAMS = new DSDBM_DMR_NETWORK_PARAMS(_partition);
                }

                return _DSDBM_DMR_NETWORK_PARAMS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DMR_DATA_PARAMETERS _DSDBM_DMR_DATA_PARAMETERS;
        /// <summary>
        /// Separate from DSDBM_MPT_DATA_PARAMETERS above.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DMR_DATA_PARAMETERS DSDBM_DMR_DATA_PARAMETERS
        {
            get 
            {
                if (_DSDBM_DMR_DATA_PARAMETERS == null)
                {
                    _DSDBM_DMR_DATA_PARAMETERS = new DSDBM_DMR_DATA_PARAMETERS(_partition);
                }

                return _DSDBM_DMR_DATA_PARAMETERS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DMR_NETWORK_IDENTITY _DSDBM_DMR_NETWORK_IDENTITY;
        /// <summary>
        /// Distinct from DSDBM_DMR_NETWORK_IDENTITY_CODES above; separate types.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DMR_NETWORK_IDENTITY DSDBM_DMR_NETWORK_IDENTITY
        {
            get 
            {
                if (_DSDBM_DMR_NETWORK_IDENTITY == null)
                {
                    _DSDBM_DMR_NETWORK_IDENTITY = new DSDBM_DMR_NETWORK_IDENTITY(_partition);
                }

                return _DSDBM_DMR_NETWORK_IDENTITY; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DMR_CALL_OPTIONS _DSDBM_DMR_CALL_OPTIONS;
        /// <summary>
        /// Separate from DSDBM_CALL_OPTIONS and DSDBM_MPT_CALL_OPTIONS.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DMR_CALL_OPTIONS DSDBM_DMR_CALL_OPTIONS
        {
            get 
            {
                if (_DSDBM_DMR_CALL_OPTIONS == null)
                {
                    _DSDBM_DMR_CALL_OPTIONS = new DSDBM_DMR_CALL_OPTIONS(_partition);
                }

                return _DSDBM_DMR_CALL_OPTIONS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DMR_ENCRYPTION _DSDBM_DMR_ENCRYPTION;
        /// <summary>
        /// Built on first read; DSDBM_DMR_ENCRYPTION_KEYS and DSDBM_DMR_T2_ENCRYPTION are separate
        /// lazy properties.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DMR_ENCRYPTION DSDBM_DMR_ENCRYPTION
        {
            get 
            {
                if (_DSDBM_DMR_ENCRYPTION == null)
                {
                    _DSDBM_DMR_ENCRYPTION = new DSDBM_DMR_ENCRYPTION(_partition);
                }

                return _DSDBM_DMR_ENCRYPTION; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DMR_ENCRYPTION_KEYS _DSDBM_DMR_ENCRYPTION_KEYS;
        /// <summary>
        /// Constructed independently of DSDBM_DMR_ENCRYPTION.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DMR_ENCRYPTION_KEYS DSDBM_DMR_ENCRYPTION_KEYS
        {
            get 
            {
                if (_DSDBM_DMR_ENCRYPTION_KEYS == null)
                {
                    _DSDBM_DMR_ENCRYPTION_KEYS = new DSDBM_DMR_ENCRYPTION_KEYS(_partition);
                }

                return _DSDBM_DMR_ENCRYPTION_KEYS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODES _DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODES;
        /// <summary>
        /// Built independently of DSDBM_DMR_NETWORK_IDENTITY_CODES, though from the same partition.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODES DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODES
        {
            get 
            {
                if (_DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODES == null)
                {
                    _DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODES = new DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODES(_partition);
                }

                return _DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATION _DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATION;
        /// <summary>
        /// Separate from DSDBM_DMR_ACQUISITION_AUTHORISATION.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATION DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATION
        {
            get 
            {
                if (_DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATION == null)
                {
                    _DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATION = new DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATION(_partition);
                }

                return _DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATION; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_DMR_SITE_PREFERENCE _DSDBM_VIRTUAL_DMR_SITE_PREFERENCE;
        /// <summary>
        /// Built independently of DSDBM_DMR_SITE_PREFERENCE.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_DMR_SITE_PREFERENCE DSDBM_VIRTUAL_DMR_SITE_PREFERENCE
        {
            get 
            {
                if (_DSDBM_VIRTUAL_DMR_SITE_PREFERENCE == null)
                {
                    _DSDBM_VIRTUAL_DMR_SITE_PREFERENCE = new DSDBM_VIRTUAL_DMR_SITE_PREFERENCE(_partition);
                }

                return _DSDBM_VIRTUAL_DMR_SITE_PREFERENCE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DMR_T2_NETWORK _DSDBM_DMR_T2_NETWORK;
        /// <summary>
        /// Lazily constructed; DSDBM_DMR_T2_ENCRYPTION below is a different type.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DMR_T2_NETWORK DSDBM_DMR_T2_NETWORK
        {
            get 
            {
                if (_DSDBM_DMR_T2_NETWORK == null)
                {
                    _DSDBM_DMR_T2_NETWORK = new DSDBM_DMR_T2_NETWORK(_partition);
                }

                return _DSDBM_DMR_T2_NETWORK; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DMR_T2_ENCRYPTION _DSDBM_DMR_T2_ENCRYPTION;
        /// <summary>
        /// Separate from DSDBM_DMR_ENCRYPTION above.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DMR_T2_ENCRYPTION DSDBM_DMR_T2_ENCRYPTION
        {
            get 
            {
                if (_DSDBM_DMR_T2_ENCRYPTION == null)
                {
                    _DSDBM_DMR_T2_ENCRYPTION = new DSDBM_DMR_T2_ENCRYPTION(_partition);
                }

                return _DSDBM_DMR_T2_ENCRYPTION; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_WORKGROUPS _DSDBM_WORKGROUPS;
        /// <summary>
        /// Built on demand; DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK is separate.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_WORKGROUPS DSDBM_WORKGROUPS
        {
            get 
            {
                if (_DSDBM_WORKGROUPS == null)
                {
                    _DSDBM_WORKGROUPS = new DSDBM_WORKGROUPS(_partition);
                }

                return _DSDBM_WORKGROUPS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MATRIX_ZONE_WORKGROUP _DSDBM_MATRIX_ZONE_WORKGROUP;
        /// <summary>
        /// Constructed on first read; DSDBM_VIRTUAL_MATRIX_ASSIGNMENT further down is a different
        /// type.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MATRIX_ZONE_WORKGROUP DSDBM_MATRIX_ZONE_WORKGROUP
        {
            get 
            {
                if (_DSDBM_MATRIX_ZONE_WORKGROUP == null)
                {
                    _DSDBM_MATRIX_ZONE_WORKGROUP = new DSDBM_MATRIX_ZONE_WORKGROUP(_partition);
                }

                return _DSDBM_MATRIX_ZONE_WORKGROUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_DMR_DIAL_STRING _DSDBM_MPT_DMR_DIAL_STRING;
        /// <summary>
        /// Lazily created over the partition.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_DMR_DIAL_STRING DSDBM_MPT_DMR_DIAL_STRING
        {
            get 
            {
                if (_DSDBM_MPT_DMR_DIAL_STRING == null)
                {
                    _DSDBM_MPT_DMR_DIAL_STRING = new DSDBM_MPT_DMR_DIAL_STRING(_partition);
                }

                return _DSDBM_MPT_DMR_DIAL_STRING; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_DMR_TALKGROUP_INDIVIDUAL _DSDBM_MPT_DMR_TALKGROUP_INDIVIDUAL;
        /// <summary>
        /// Separate from DSDBM_TALKGROUP and DSDBM_DMR_TALKGROUP_LOOKUP.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_DMR_TALKGROUP_INDIVIDUAL DSDBM_MPT_DMR_TALKGROUP_INDIVIDUAL
        {
            get 
            {
                if (_DSDBM_MPT_DMR_TALKGROUP_INDIVIDUAL == null)
                {
                    _DSDBM_MPT_DMR_TALKGROUP_INDIVIDUAL = new DSDBM_MPT_DMR_TALKGROUP_INDIVIDUAL(_partition);
                }

                return _DSDBM_MPT_DMR_TALKGROUP_INDIVIDUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DMR_TALKGROUP_LOOKUP _DSDBM_DMR_TALKGROUP_LOOKUP;
        /// <summary>
        /// Built on first access and kept.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DMR_TALKGROUP_LOOKUP DSDBM_DMR_TALKGROUP_LOOKUP
        {
            get 
            {
                if (_DSDBM_DMR_TALKGROUP_LOOKUP == null)
                {
                    _DSDBM_DMR_TALKGROUP_LOOKUP = new DSDBM_DMR_TALKGROUP_LOOKUP(_partition);
                }

                return _DSDBM_DMR_TALKGROUP_LOOKUP; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT _DSDBM_VIRTUAL_MATRIX_ASSIGNMENT;
        /// <summary>
        /// Separate from DSDBM_MATRIX_ZONE_WORKGROUP above.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT DSDBM_VIRTUAL_MATRIX_ASSIGNMENT
        {
            get 
            {
                if (_DSDBM_VIRTUAL_MATRIX_ASSIGNMENT == null)
                {
                    _DSDBM_VIRTUAL_MATRIX_ASSIGNMENT = new DSDBM_VIRTUAL_MATRIX_ASSIGNMENT(_partition);
                }

                return _DSDBM_VIRTUAL_MATRIX_ASSIGNMENT; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_DMR_ZONES_IN_CURRENT_NETWORK _DSDBM_VIRTUAL_DMR_ZONES_IN_CURRENT_NETWORK;
        /// <summary>
        /// Distinct from DSDBM_DMR_ZONES_SUBSCRIPTIONS below; each is built independently.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_DMR_ZONES_IN_CURRENT_NETWORK DSDBM_VIRTUAL_DMR_ZONES_IN_CURRENT_NETWORK
        {
            get 
            {
                if (_DSDBM_VIRTUAL_DMR_ZONES_IN_CURRENT_NETWORK == null)
                {
                    _DSDBM_VIRTUAL_DMR_ZONES_IN_CURRENT_NETWORK = new DSDBM_VIRTUAL_DMR_ZONES_IN_CURRENT_NETWORK(_partition);
                }

                return _DSDBM_VIRTUAL_DMR_ZONES_IN_CURRENT_NETWORK; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK _DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK;
        /// <summary>
        /// Separate from DSDBM_WORKGROUPS above.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK
        {
            get 
            {
                if (_DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK == null)
                {
                    _DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK = new DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK(_partition);
                }

                return _DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DMR_ZONES_SUBSCRIPTIONS _DSDBM_DMR_ZONES_SUBSCRIPTIONS;
        /// <summary>
        /// Built on demand; DSDBM_VIRTUAL_DMR_ZONES_IN_CURRENT_NETWORK is not created by this read.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DMR_ZONES_SUBSCRIPTIONS DSDBM_DMR_ZONES_SUBSCRIPTIONS
        {
            get 
            {
                if (_DSDBM_DMR_ZONES_SUBSCRIPTIONS == null)
                {
                    _DSDBM_DMR_ZONES_SUBSCRIPTIONS = new DSDBM_DMR_ZONES_SUBSCRIPTIONS(_partition);
                }

                return _DSDBM_DMR_ZONES_SUBSCRIPTIONS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_CUSTOM_FILE_1 _DSDBM_CUSTOM_FILE_1;
        /// <summary>
        /// Separate from DSDBM_CUSTOM_FILE_2 below; each has its own field.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_CUSTOM_FILE_1 DSDBM_CUSTOM_FILE_1
        {
            get 
            {
                if (_DSDBM_CUSTOM_FILE_1 == null)
                {
                    _DSDBM_CUSTOM_FILE_1 = new DSDBM_CUSTOM_FILE_1(_partition);
                }

                return _DSDBM_CUSTOM_FILE_1; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_CUSTOM_FILE_2 _DSDBM_CUSTOM_FILE_2;
        /// <summary>
        /// Constructed independently of DSDBM_CUSTOM_FILE_1.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_CUSTOM_FILE_2 DSDBM_CUSTOM_FILE_2
        {
            get 
            {
                if (_DSDBM_CUSTOM_FILE_2 == null)
                {
                    _DSDBM_CUSTOM_FILE_2 = new DSDBM_CUSTOM_FILE_2(_partition);
                }

                return _DSDBM_CUSTOM_FILE_2; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_16_WAY_SELECTOR_NETWORKS _DSDBM_VIRTUAL_16_WAY_SELECTOR_NETWORKS;
        /// <summary>
        /// Separate from DSDBM_VIRTUAL_16_WAY_SELECTOR and DSDBM_16_WAY_SELECTOR.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_16_WAY_SELECTOR_NETWORKS DSDBM_VIRTUAL_16_WAY_SELECTOR_NETWORKS
        {
            get 
            {
                if (_DSDBM_VIRTUAL_16_WAY_SELECTOR_NETWORKS == null)
                {
                    _DSDBM_VIRTUAL_16_WAY_SELECTOR_NETWORKS = new DSDBM_VIRTUAL_16_WAY_SELECTOR_NETWORKS(_partition);
                }

                return _DSDBM_VIRTUAL_16_WAY_SELECTOR_NETWORKS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKED _DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKED;
        /// <summary>
        /// Lazily built over the partition; DSDBM_PORTABLE is separate.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKED DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKED
        {
            get 
            {
                if (_DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKED == null)
                {
                    _DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKED = new DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKED(_partition);
                }

                return _DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKED; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_NON_APPLICABLE_CHANNELS _DSDBM_MPT_NON_APPLICABLE_CHANNELS;
        /// <summary>
        /// Separate from DSDBM_MPT_NON_APPLICABLE_CHANNELS_VIRTUAL below.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_NON_APPLICABLE_CHANNELS DSDBM_MPT_NON_APPLICABLE_CHANNELS
        {
            get 
            {
                if (_DSDBM_MPT_NON_APPLICABLE_CHANNELS == null)
                {
                    _DSDBM_MPT_NON_APPLICABLE_CHANNELS = new DSDBM_MPT_NON_APPLICABLE_CHANNELS(_partition);
                }

                return _DSDBM_MPT_NON_APPLICABLE_CHANNELS; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_MPT_NON_APPLICABLE_CHANNELS_VIRTUAL _DSDBM_MPT_NON_APPLICABLE_CHANNELS_VIRTUAL;
        /// <summary>
        /// Built independently of DSDBM_MPT_NON_APPLICABLE_CHANNELS.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_MPT_NON_APPLICABLE_CHANNELS_VIRTUAL DSDBM_MPT_NON_APPLICABLE_CHANNELS_VIRTUAL
        {
            get 
            {
                if (_DSDBM_MPT_NON_APPLICABLE_CHANNELS_VIRTUAL == null)
                {
                    _DSDBM_MPT_NON_APPLICABLE_CHANNELS_VIRTUAL = new DSDBM_MPT_NON_APPLICABLE_CHANNELS_VIRTUAL(_partition);
                }

                return _DSDBM_MPT_NON_APPLICABLE_CHANNELS_VIRTUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_ADDRESS_BOOK _DSDBM_ADDRESS_BOOK;
        /// <summary>
        /// First read builds only DSDBM_ADDRESS_BOOK; none of the DSDBM_ADDRESS_BOOK_ properties
        /// below are built with it.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_ADDRESS_BOOK DSDBM_ADDRESS_BOOK
        {
            get 
            {
                if (_DSDBM_ADDRESS_BOOK == null)
                {
                    _DSDBM_ADDRESS_BOOK = new DSDBM_ADDRESS_BOOK(_partition);
                }

                return _DSDBM_ADDRESS_BOOK; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_ADDRESS_BOOK_MPT _DSDBM_ADDRESS_BOOK_MPT;
        /// <summary>
        /// Separate from DSDBM_ADDRESS_BOOK_PERSONAL_MPT and DSDBM_VIRTUAL_ADDRESS_BOOK_MPT.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_ADDRESS_BOOK_MPT DSDBM_ADDRESS_BOOK_MPT
        {
            get 
            {
                if (_DSDBM_ADDRESS_BOOK_MPT == null)
                {
                    _DSDBM_ADDRESS_BOOK_MPT = new DSDBM_ADDRESS_BOOK_MPT(_partition);
                }

                return _DSDBM_ADDRESS_BOOK_MPT; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_ADDRESS_BOOK_P25_AND_CONV _DSDBM_ADDRESS_BOOK_P25_AND_CONV;
        /// <summary>
        /// Distinct from DSDBM_ADDRESS_BOOK_P25_AND_CONV_VIRTUAL and the _PERSONAL_ variant.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_ADDRESS_BOOK_P25_AND_CONV DSDBM_ADDRESS_BOOK_P25_AND_CONV
        {
            get 
            {
                if (_DSDBM_ADDRESS_BOOK_P25_AND_CONV == null)
                {
                    _DSDBM_ADDRESS_BOOK_P25_AND_CONV = new DSDBM_ADDRESS_BOOK_P25_AND_CONV(_partition);
                }

                return _DSDBM_ADDRESS_BOOK_P25_AND_CONV; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_ADDRESS_BOOK_ROLE _DSDBM_ADDRESS_BOOK_ROLE;
        /// <summary>
        /// Lazily constructed from the shared partition.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_ADDRESS_BOOK_ROLE DSDBM_ADDRESS_BOOK_ROLE
        {
            get 
            {
                if (_DSDBM_ADDRESS_BOOK_ROLE == null)
                {
                    _DSDBM_ADDRESS_BOOK_ROLE = new DSDBM_ADDRESS_BOOK_ROLE(_partition);
                }

                return _DSDBM_ADDRESS_BOOK_ROLE; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_ADDRESS_BOOK_PERSONAL _DSDBM_ADDRESS_BOOK_PERSONAL;
        /// <summary>
        /// Separate from DSDBM_ADDRESS_BOOK above; each is constructed only by its own property.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_ADDRESS_BOOK_PERSONAL DSDBM_ADDRESS_BOOK_PERSONAL
        {
            get 
            {
                if (_DSDBM_ADDRESS_BOOK_PERSONAL == null)
                {
                    _DSDBM_ADDRESS_BOOK_PERSONAL = new DSDBM_ADDRESS_BOOK_PERSONAL(_partition);
                }

                return _DSDBM_ADDRESS_BOOK_PERSONAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_ADDRESS_BOOK_PERSONAL_MPT _DSDBM_ADDRESS_BOOK_PERSONAL_MPT;
        /// <summary>
        /// Distinct from DSDBM_ADDRESS_BOOK_MPT.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_ADDRESS_BOOK_PERSONAL_MPT DSDBM_ADDRESS_BOOK_PERSONAL_MPT
        {
            get 
            {
                if (_DSDBM_ADDRESS_BOOK_PERSONAL_MPT == null)
                {
                    _DSDBM_ADDRESS_BOOK_PERSONAL_MPT = new DSDBM_ADDRESS_BOOK_PERSONAL_MPT(_partition);
                }

                return _DSDBM_ADDRESS_BOOK_PERSONAL_MPT; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV _DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV;
        /// <summary>
        /// Separate from DSDBM_ADDRESS_BOOK_P25_AND_CONV.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV
        {
            get 
            {
                if (_DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV == null)
                {
                    _DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV = new DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV(_partition);
                }

                return _DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_ADDRESS_BOOK_MPT _DSDBM_VIRTUAL_ADDRESS_BOOK_MPT;
        /// <summary>
        /// Built independently of DSDBM_ADDRESS_BOOK_MPT, though from the same partition.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_ADDRESS_BOOK_MPT DSDBM_VIRTUAL_ADDRESS_BOOK_MPT
        {
            get 
            {
                if (_DSDBM_VIRTUAL_ADDRESS_BOOK_MPT == null)
                {
                    _DSDBM_VIRTUAL_ADDRESS_BOOK_MPT = new DSDBM_VIRTUAL_ADDRESS_BOOK_MPT(_partition);
                }

                return _DSDBM_VIRTUAL_ADDRESS_BOOK_MPT; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_ADDRESS_BOOK_P25_AND_CONV_VIRTUAL _DSDBM_ADDRESS_BOOK_P25_AND_CONV_VIRTUAL;
        /// <summary>
        /// Separate from DSDBM_ADDRESS_BOOK_P25_AND_CONV; each keeps its own instance.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_ADDRESS_BOOK_P25_AND_CONV_VIRTUAL DSDBM_ADDRESS_BOOK_P25_AND_CONV_VIRTUAL
        {
            get 
            {
                if (_DSDBM_ADDRESS_BOOK_P25_AND_CONV_VIRTUAL == null)
                {
                    _DSDBM_ADDRESS_BOOK_P25_AND_CONV_VIRTUAL = new DSDBM_ADDRESS_BOOK_P25_AND_CONV_VIRTUAL(_partition);
                }

                return _DSDBM_ADDRESS_BOOK_P25_AND_CONV_VIRTUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_GLOBAL_PRESETS_VIRTUAL _DSDBM_GLOBAL_PRESETS_VIRTUAL;
        /// <summary>
        /// Built independently of DSDBM_GLOBAL_PRESETS.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_GLOBAL_PRESETS_VIRTUAL DSDBM_GLOBAL_PRESETS_VIRTUAL
        {
            get 
            {
                if (_DSDBM_GLOBAL_PRESETS_VIRTUAL == null)
                {
                    _DSDBM_GLOBAL_PRESETS_VIRTUAL = new DSDBM_GLOBAL_PRESETS_VIRTUAL(_partition);
                }

                return _DSDBM_GLOBAL_PRESETS_VIRTUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_CUSTOMER_DATA _DSDBM_CUSTOMER_DATA;
        /// <summary>
        /// Separate from DSDBM_VIRTUAL_FIXED_CUSTOMER_DATA below.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_CUSTOMER_DATA DSDBM_CUSTOMER_DATA
        {
            get 
            {
                if (_DSDBM_CUSTOMER_DATA == null)
                {
                    _DSDBM_CUSTOMER_DATA = new DSDBM_CUSTOMER_DATA(_partition);
                }

                return _DSDBM_CUSTOMER_DATA; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_VIRTUAL_FIXED_CUSTOMER_DATA _DSDBM_VIRTUAL_FIXED_CUSTOMER_DATA;
        /// <summary>
        /// Built independently of DSDBM_CUSTOMER_DATA.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_VIRTUAL_FIXED_CUSTOMER_DATA DSDBM_VIRTUAL_FIXED_CUSTOMER_DATA
        {
            get 
            {
                if (_DSDBM_VIRTUAL_FIXED_CUSTOMER_DATA == null)
                {
                    _DSDBM_VIRTUAL_FIXED_CUSTOMER_DATA = new DSDBM_VIRTUAL_FIXED_CUSTOMER_DATA(_partition);
                }

                return _DSDBM_VIRTUAL_FIXED_CUSTOMER_DATA; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_FN_KEY_EMERGENCY_DURESS_TIMING _DSDBM_FN_KEY_EMERGENCY_DURESS_TIMING;
        /// <summary>
        /// Distinct from DSDBM_FN_KEY near the top; separate types and fields.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_FN_KEY_EMERGENCY_DURESS_TIMING DSDBM_FN_KEY_EMERGENCY_DURESS_TIMING
        {
            get 
            {
                if (_DSDBM_FN_KEY_EMERGENCY_DURESS_TIMING == null)
                {
                    _DSDBM_FN_KEY_EMERGENCY_DURESS_TIMING = new DSDBM_FN_KEY_EMERGENCY_DURESS_TIMING(_partition);
                }

                return _DSDBM_FN_KEY_EMERGENCY_DURESS_TIMING; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DATA_ACQUISITION_PROFILES _DSDBM_DATA_ACQUISITION_PROFILES;
        /// <summary>
        /// Built on first read; the DSDBM_DATA_ACQUISITION_INPUT_ properties below are separate.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DATA_ACQUISITION_PROFILES DSDBM_DATA_ACQUISITION_PROFILES
        {
            get 
            {
                if (_DSDBM_DATA_ACQUISITION_PROFILES == null)
                {
                    _DSDBM_DATA_ACQUISITION_PROFILES = new DSDBM_DATA_ACQUISITION_PROFILES(_partition);
                }

                return _DSDBM_DATA_ACQUISITION_PROFILES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION _DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION;
        /// <summary>
        /// Separate from DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUAL.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION
        {
            get 
            {
                if (_DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION == null)
                {
                    _DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION = new DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION(_partition);
                }

                return _DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DATA_ACQUISITION_INPUT_STATE_CODES _DSDBM_DATA_ACQUISITION_INPUT_STATE_CODES;
        /// <summary>
        /// Lazily constructed over the partition.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DATA_ACQUISITION_INPUT_STATE_CODES DSDBM_DATA_ACQUISITION_INPUT_STATE_CODES
        {
            get 
            {
                if (_DSDBM_DATA_ACQUISITION_INPUT_STATE_CODES == null)
                {
                    _DSDBM_DATA_ACQUISITION_INPUT_STATE_CODES = new DSDBM_DATA_ACQUISITION_INPUT_STATE_CODES(_partition);
                }

                return _DSDBM_DATA_ACQUISITION_INPUT_STATE_CODES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUAL _DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUAL;
        /// <summary>
        /// Built independently of DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUAL DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUAL
        {
            get 
            {
                if (_DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUAL == null)
                {
                    _DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUAL = new DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUAL(_partition);
                }

                return _DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUAL; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_TX_TAG_PROFILES _DSDBM_TX_TAG_PROFILES;
        /// <summary>
        /// Constructed on demand and kept for this Torso.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_TX_TAG_PROFILES DSDBM_TX_TAG_PROFILES
        {
            get 
            {
                if (_DSDBM_TX_TAG_PROFILES == null)
                {
                    _DSDBM_TX_TAG_PROFILES = new DSDBM_TX_TAG_PROFILES(_partition);
                }

                return _DSDBM_TX_TAG_PROFILES; 
            }
        }

        private Garteno.DataSchema.Torso.DSDBM_TIME_ZONE_DISPLAY _DSDBM_TIME_ZONE_DISPLAY;
        /// <summary>
        /// Follows the same pattern: the first read constructs the object over the partition and
        /// keeps it, and later reads return the kept object.
        /// </summary>
        public Garteno.DataSchema.Torso.DSDBM_TIME_ZONE_DISPLAY DSDBM_TIME_ZONE_DISPLAY
        {
            get 
            {
                if (_DSDBM_TIME_ZONE_DISPLAY == null)
                {
                    _DSDBM_TIME_ZONE_DISPLAY = new DSDBM_TIME_ZONE_DISPLAY(_partition);
                }

                return _DSDBM_TIME_ZONE_DISPLAY; 
            }
        }
    }
}
