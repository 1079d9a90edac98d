using XpaCore.CommonTier;
using XpaCore.CommonTier.MptDmrTrunking;
using XpaCore.CommonTier.UserInterface;

namespace Tiers.T8200
{
    /// <summary>
    /// Holds the one shared clsLocalTierSupport for this tier; callers reach it through
    /// gobjLocalTier rather than creating their own, so every form works on the same set of
    /// configuration objects.
    /// </summary>
    static class TierSupport
    {
        private static clsLocalTierSupport _obj;
        public static clsLocalTierSupport gobjLocalTier
        {
            get
            {
                // Creates the instance lazily on first access and again after a reset. The check
                // and the assignment are not locked, so two threads reading this at the same time
                // for the first time could each build an instance; callers are expected to use it
                // from one thread.
                return _obj ?? (_obj = new clsLocalTierSupport());
            }
        }

        /// <summary>
        /// Drops the shared instance so the next read of gobjLocalTier builds a fresh one with all
        /// new field objects. References taken before the reset keep pointing at the old objects
        /// and will no longer match what later callers see.
        /// </summary>
        public static void ResetLocalTierSupport()
        {
            _obj = null;
        }
    }

    /// <summary>
    /// One container for every configuration object of this radio model, each created once and
    /// exposed through a named property. Most fields are built by their initializers; the few that
    /// need other objects passed in are built in the constructor.
    /// </summary>
    class clsLocalTierSupport
    {
         //CommonTier
        private Clock _clock;
        /// <summary>
        /// Built in the constructor because it needs the channel profiles, channel utilities, MPT
        /// and trunked channel block objects.
        /// </summary>
        private Compliance _compliance;
        /// <summary>
        /// Built in the constructor so it receives the same alpha label object as the rest of this
        /// instance.
        /// </summary>
        private clsGps mobjGps;
        private XpaCore.CommonTier.NoiseBlanker _noiseBlanker = new XpaCore.CommonTier.NoiseBlanker();
        private LoneWorker _loneWorker = new LoneWorker();
        private MptDmrIdleDisplay _mptDmrIdleDisplay = new MptDmrIdleDisplay();
        /// <summary>
        /// Built in the constructor because it needs key settings and the menu.
        /// </summary>
        private VoiceAnnunciations _voiceAnnunciation;
        private DialStrings _dialStrings = new DialStrings();
        private RadioSpecifications _radioSpecs = new RadioSpecifications();
        private Otap _otap = new Otap();
        private SecurityPinCode _securityPinCode = new SecurityPinCode();


        //Tier
        private readonly clsAcquisition mobjAcquisition = new clsAcquisition();
        private clsAlphaLabelUtil mobjAlphaLabels = new clsAlphaLabelUtil();
        private Audio _audio = new Audio();
        private clsChannelUtils mobjChanUtils = new clsChannelUtils();
        private ChannelProfilesBase _channelProfiles = new ChannelProfilesBase();
        private ConvP25IdleDisplay _convP25IdleDisplay = new ConvP25IdleDisplay();
        private readonly clsDTMF mobjDtmf = new clsDTMF();
        private readonly clsMDC1200 mobjMDC1200 = new clsMDC1200();
        private readonly clsTDMA mobjTDMA = new clsTDMA();
        private clsFleetIdentity mobjFleetId = new clsFleetIdentity();
        private clsFleetParameters mobjFleetParameters = new clsFleetParameters();
        private clsKeySettings mobjKeySettings = new clsKeySettings();
        private clsMPT mobjMpt = new clsMPT();
        private clsANN mobjANN = new clsANN();
        private clsANNInterfleet mobjANNInterfleet = new clsANNInterfleet();
        private readonly clsNetworks mobjNetworks = new clsNetworks();
        private clsProgIO mobjProgIo = new clsProgIO();
        private readonly clsRadioUnitID mobjRadioUnitId = new clsRadioUnitID();
        private clsScanGroups mobjScanGroups = new clsScanGroups();
        private readonly clsSelcallChanPreset mobjSelcallChanPreset = new clsSelcallChanPreset();
        private readonly clsSelcallNetworkPreset mobjSelcallNetPreset = new clsSelcallNetworkPreset();
        private readonly clsSelcallUtils mobjSelcallUtils = new clsSelcallUtils();
        private readonly clsTrunkedChannelBlocks mobjTrunkChanBlock = new clsTrunkedChannelBlocks();
        private readonly clsTrunkedNetwork mobjTrunkNet = new clsTrunkedNetwork();
        private clsZoneChannels mobjZoneChannel = new clsZoneChannels();
        private readonly clsAudibleIndicators mobjAudibleIndicators = new clsAudibleIndicators();
        private readonly clsData mobjData = new clsData();
        private clsSerialPortSettings mobjSerialPortSettings = new clsSerialPortSettings();
        private clsPointToPointProtocol mobjPpp = new clsPointToPointProtocol();
        private readonly clsControlHead mobjUI = new clsControlHead();
        private readonly clsStatuses mobjStatuses = new clsStatuses();
        private readonly clsCIB mobjCib = new clsCIB();
        private readonly clsGlobalPresets mobjGlobalPresets = new clsGlobalPresets();
        private clsPatchCalls mobjPatch = new clsPatchCalls();
        private clsExternalAlerts mobjExtAlerts = new clsExternalAlerts();
        private readonly clsSelcallIdentity mobjSelcallId = new clsSelcallIdentity();
        private readonly clsMPTConvChannels mobjMptConvChan = new clsMPTConvChannels();
        private clsZones mobjZoneUtils = new clsZones();
        private readonly clsMptPresetCalls mobjMptPresets = new clsMptPresetCalls();
        private readonly clsMPTStatusMsg mobjMptStatusMsg = new clsMPTStatusMsg();
        private readonly clsMPTHuntingParams mobjMptHuntingParams = new clsMPTHuntingParams();
        private clsMPTDataParams _dataParams = new clsMPTDataParams();
        private Emergency _emergency = new Emergency();
        private readonly clsSubAudSignalling mobjSubAudSignalling = new clsSubAudSignalling();
        private readonly clsMPTNetworks mobjMPTNetworks = new clsMPTNetworks();
        private clsANILookup mobjAniLookup = new clsANILookup();
        private readonly clsFiveDigitLookup mobjFiveDigit = new clsFiveDigitLookup();
        private Menu mobjMenu = new Menu();
        private readonly clsMPTGroups mobjMPTGroups = new clsMPTGroups();
        private readonly clsCallQueuing mobjCallQueuing = new clsCallQueuing();
        private readonly clsMDCANILists mobjMDCANIList = new clsMDCANILists();
        private readonly clsNetworkAddressTranslation mobjNAT = new clsNetworkAddressTranslation();
        private CustomStrings mobjCustomStringUtil = new CustomStrings();
        private readonly cls16WaySelector mobj16WaySelector = new cls16WaySelector();
        private readonly cls3WaySelector mobj3WaySelector = new cls3WaySelector();
        private Startup mobjStartup = new Startup();
        private ZoneIdInvariant _zoneId = new ZoneIdInvariant();
        private ZoneImport _zoneImport = new ZoneImport();
        private ScanLabels _scanLabels = new ScanLabels();
        private Tones _tones = new Tones();
        private XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictions _fccRestrictions = new XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictions();
        private XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictedConventionalChannels _fccRestrictedConventionalChannels = new XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictedConventionalChannels();
        private XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictedMptChannels _fccRestrictedMptChannels = new XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictedMptChannels();
        private AddressBookEntry _addressBookEntry = new AddressBookEntry();
        private clsCallLists _callLists = new clsCallLists();
        private clsMessageLists _messageLists = new clsMessageLists();
        private clsStatusLists _statusLists = new clsStatusLists();
        private clsTalkgroups _talkgroups = new clsTalkgroups();
        private XpaCore.CommonTier.StatusSendOptions statusSendOptions = new XpaCore.CommonTier.StatusSendOptions();
        private XpaCore.CommonTier.IPAddressUtil ipAddressUtils = new XpaCore.CommonTier.IPAddressUtil();
        private PASpeaker mobjPaSpeaker = new PASpeaker();
        private Tiers.TxDmr.AutoManualMode _autoManualMode = new Tiers.TxDmr.AutoManualMode();

        /// <summary>
        /// Field initializers run before this body, so every object passed below already exists
        /// when these four are built. Each receives the instance held at construction time. If a
        /// dependency is replaced later through its setter, for example KeySettings or Menu, the
        /// clock, compliance, GPS and voice annunciation objects still hold the old instance.
        /// </summary>
        public clsLocalTierSupport()
        {
            #region Common Tier
            _clock = new Clock(mobjKeySettings, mobjMenu, mobjAlphaLabels);
            _compliance = new Compliance(_channelProfiles, mobjChanUtils, mobjMpt, mobjTrunkChanBlock);
            mobjGps = new clsGps(mobjAlphaLabels);
            _voiceAnnunciation = new VoiceAnnunciations(mobjKeySettings, mobjMenu);
            #endregion
        }

        /// <summary>
        /// Call when the model tier changes. Only the function-key combination labels are cleared;
        /// every other object here keeps its state until ResetLocalTierSupport is called.
        /// </summary>
        public void ResetOnTierChange()
        {
            // Acts on whatever object KeySettings holds now, which may differ from the one Clock
            // and VoiceAnnunciations received at construction.
            KeySettings.ResetFunctionKeyComboLabels();
        }
        #region Common Tier
        public XpaCore.CommonTier.NoiseBlanker NoiseBlanker
        {
            get { return _noiseBlanker; }
            set { _noiseBlanker = value; }
        }

        public LoneWorker LoneWorker
        {
            get { return _loneWorker; }
            set { _loneWorker = value; }
        }

        public MptDmrIdleDisplay MptDmrIdleDisplay
        {
            get { return _mptDmrIdleDisplay; }
            set { _mptDmrIdleDisplay = value; }
        }


        public DialStrings DialStrings
        {
            get { return _dialStrings; }
            set { _dialStrings = value; }
        }

        public RadioSpecifications RadioSpecifications
        {
            get { return _radioSpecs; }
            set { _radioSpecs = value; }
        }

        public Otap Otap
        {
            get { return _otap; }
            set { _otap = value; }
        }

        public SecurityPinCode SecurityPinCode
        {
            get { return _securityPinCode; }
            set { _securityPinCode = value; }
        }
        #endregion


      
        #region "Tier Classes"
        /// <summary>
        /// Gets the Acquisition.  Table DG_ACQUISITION
        /// </summary>
        public clsAcquisition Acquisition
        {
            get { return mobjAcquisition; }
        }
        /// <summary>
        /// Gets the object for accessing (tables ALL_LABELS_TABLES, and DG_ALL_LABELS)
        /// </summary>
        public clsAlphaLabelUtil AlphaLabelUtil
        {
            get { return mobjAlphaLabels; }
            // Clock and clsGps keep the instance passed at construction, so a value set here does
            // not reach them.
            set { mobjAlphaLabels = value; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_AUDIO
        /// </summary>
        public Audio Audio
        {
            get { return _audio; }
            set { _audio = value; }
        }

        /// <summary>
        /// Gets the object for accessing Table DG_CHANNELS and DG_CONV_CHANNELS
        /// </summary>
        public clsChannelUtils ChannelUtils
        {
            // Compliance keeps the instance passed at construction, so a value set here does not
            // reach it.
            get { return mobjChanUtils; }
            set { mobjChanUtils = value; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_CHANNEL_PROFILE
        /// </summary>
        public ChannelProfilesBase ChannelProfiles
        {
            // Compliance keeps the instance passed at construction, so a value set here does not
            // reach it.
            get { return _channelProfiles; }
            set { _channelProfiles = value; }
        }

        /// <summary>
        /// Gets the object for accessing Table DG_CLOCK
        /// </summary>
        public Clock Clock
        {
            // Unlike most objects here, this one is built in the constructor from other members of
            // this instance, so any replacement assigned here is not rebuilt from them.
            get { return _clock; }
            set { _clock = value; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_CONV_P25_IDLE_DISPLAY
        /// </summary>
        public ConvP25IdleDisplay ConvP25IdleDisplay
        {
            get { return _convP25IdleDisplay; }
            set { _convP25IdleDisplay = value; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_DTMF
        /// </summary>
        public clsDTMF DTMF
        {
            get { return mobjDtmf; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_MDC1200
        /// </summary>
        public clsMDC1200 MDC1200
        {
            get { return mobjMDC1200; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_TDMA
        /// </summary>
        public clsTDMA TDMA
        {
            get { return mobjTDMA; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_FLEET_ID
        /// </summary>
        public clsFleetIdentity FleetIdentity
        {
            get { return mobjFleetId; }
            set { mobjFleetId = value; }
        }
        /// <summary>
        /// Gets the object for accessing TableDG_FLEET_PARAMETERS
        /// </summary>
        public clsFleetParameters FleetParameters
        {
            get { return mobjFleetParameters; }
            set { mobjFleetParameters = value; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_GLOBAL_MSG and DATA GLOBAL PARAMETERS
        /// </summary>
        public clsGps GPS
        {
            // Built in the constructor with the shared alpha label object; a replacement assigned
            // here must bring its own.
            get { return mobjGps; }
            set { mobjGps = value; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_FUNCTION_KEYS 
        /// </summary>
        public clsKeySettings KeySettings
        {
            // Clock and VoiceAnnunciations keep the instance passed at construction, so a value
            // set here does not reach them.
            get { return mobjKeySettings; }
            set { mobjKeySettings = value; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_MPT
        /// </summary>
        public clsMPT MPT
        {
            // Compliance keeps the instance passed at construction, so a value set here does not
            // reach it.
            get { return mobjMpt; }
            set { mobjMpt = value; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_NETWORKS_1 and DG_CAI_ANI
        /// </summary>
        public clsNetworks Networks
        {
            get { return mobjNetworks; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_PROGRAMMABLE_IO
        /// </summary>
        public clsProgIO ProgIO
        {
            get { return mobjProgIo; }
            set { mobjProgIo = value; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_RADIO_ID
        /// </summary>
        public clsRadioUnitID RadioUnitId
        {
            get { return mobjRadioUnitId; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_ALL_SCAN_GROUPS and all DG_SCAN_LABEL_#_#
        /// </summary>
        public clsScanGroups ScanGroups
        {
            get { return mobjScanGroups; }
            set { mobjScanGroups = value; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_SELCALL_CHANNEL_PRESET and DG_DTMF_CHANNEL_PRESET_DATA
        /// </summary>
        public clsSelcallChanPreset SelcallChannelPresets
        {
            get { return mobjSelcallChanPreset; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_NETWORK_PRESET and DG_DTMF_NETWORK_PRESET_DATA
        /// </summary>
        public clsSelcallNetworkPreset SelcallNetworkPresets
        {
            get { return mobjSelcallNetPreset; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_DTMF_STATUS
        /// </summary>
        public clsSelcallUtils SelcallUtils
        {
            get { return mobjSelcallUtils; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_MPT_TRUNKED_CHANNEL_BLOCKS
        /// </summary>
        public clsTrunkedChannelBlocks TrunkedChannelBlocks
        {
            // Compliance receives this same readonly instance, so the two always share it.
            get { return mobjTrunkChanBlock; }
        }

        /// <summary>
        /// Gets the object for accessing Table DG_MPT_TRUNKED_NETWORK
        /// </summary>
        public clsTrunkedNetwork TrunkedNetwork
        {
            get { return mobjTrunkNet; }
        }

        /// <summary>
        /// Gets the object for accessing Table DG_ZONE_CHANNELS
        /// </summary>
        public clsZoneChannels ZoneChannels
        {
            get { return mobjZoneChannel; }
            set { mobjZoneChannel = value; }
        }

        /// <summary>
        /// Gets the object for accessing Table DG_AUDIBLE_INDICATORS
        /// </summary>
        public clsAudibleIndicators AudibleIndicators
        {
            get { return mobjAudibleIndicators; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_DATA
        /// </summary>
        public clsData Data
        {
            get { return mobjData; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_SERIAL_PORT_SETTINGS
        /// </summary>
        public clsSerialPortSettings SerialPortSettings
        {
            get { return mobjSerialPortSettings; }
            set { mobjSerialPortSettings = value; }
        }

        /// <summary>
        /// Gets the object for accessing Table DG_PPP
        /// </summary>
        public clsPointToPointProtocol Ppp
        {
            get { return mobjPpp; }
            set { mobjPpp = value; }
        }

        /// <summary>
        /// Gets the object for accessing Table DG_UI_SETTINGS, DG_UI_SETTINGS_1, 2 and DG_SPEECH_SETTINGS
        /// </summary>
        public clsControlHead UI
        {
            get { return mobjUI; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_ANN
        /// </summary>
        public clsANN ANN
        {
            get { return mobjANN; }
            set { mobjANN = value; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_ANN_INTERFLEET
        /// </summary>
        public clsANNInterfleet ANNInterfleet
        {
            get { return mobjANNInterfleet; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_FUNCTION_STATUSES
        /// </summary>
        public clsStatuses Statuses
        {
            get { return mobjStatuses; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_CIB_TABLE
        /// </summary>
        public clsCIB CibTable
        {
            get { return mobjCib; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_GLOBAL_PRESETS
        /// </summary>
        public clsGlobalPresets GlobalPresets
        {
            get { return mobjGlobalPresets; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_PATCHES, PATCH_ID_X, PATCH_PRESETS_X and PATCH_TO_GROUP_CALL_X
        /// </summary>
        public clsPatchCalls PatchCalls
        {
            get { return mobjPatch; }
            set { mobjPatch = value; }
        }
        /// <summary>
        /// Accesses the external alert settings; this object can be replaced through the setter.
        /// </summary>
        public clsExternalAlerts ExternalAlerts
        {
            get { return mobjExtAlerts; }
            set { mobjExtAlerts = value; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_SELCALL_ID
        /// </summary>
        public clsSelcallIdentity SelcallIdentity
        {
            get { return mobjSelcallId; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_MPT_CONV_CHANNELS
        /// </summary>
        public clsMPTConvChannels MPTConventionalChannels
        {
            get { return mobjMptConvChan; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_ZONES and DG_ALL_ZONES_ZONESET
        /// </summary>
        public clsZones ZoneUtilities
        {
            get { return mobjZoneUtils; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_MPT_PRESETS
        /// </summary>
        public clsMptPresetCalls MPTPresetCalls
        {
            get { return mobjMptPresets; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_MPT_STATUS_MSG
        /// </summary>
        public clsMPTStatusMsg MPTStatusMsg
        {
            get { return mobjMptStatusMsg; }
        }

        /// <summary>
        /// Gets the object for accessing Table DG_DATA_PARAMETERS
        /// </summary>
        public clsMPTDataParams DataParams
        {
            get { return _dataParams; }
            set { _dataParams = value; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG__EMERGENCY
        /// </summary>
        public Emergency Emergency
        {
            get { return _emergency; }
            set { _emergency = value; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_SUB_AUDIO_SIGNALING
        /// </summary>
        public clsSubAudSignalling SubAudSignalling
        {
            get { return mobjSubAudSignalling; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_MPT_NETWORKS
        /// </summary>
        public clsMPTNetworks MPTNetworks
        {
            get { return mobjMPTNetworks; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_MPT_ANI_D_MSG
        /// </summary>
        public clsANILookup AniDecode
        {
            get { return mobjAniLookup; }
            set { mobjAniLookup = value; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_MDC_ANI_LISTS
        /// </summary>
        public clsMDCANILists MDCAniList
        {
            get { return mobjMDCANIList; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_5_DIGIT_LOOKUP
        /// </summary>
        public clsFiveDigitLookup FiveDigitLookup
        {
            get { return mobjFiveDigit; }
        }
        /// <summary>
        /// Gets the object for accessing Table DG_MENUS
        /// </summary>
        public Menu Menu
        {
            // Clock and VoiceAnnunciations keep the instance passed at construction, so a value
            // set here does not reach them.
            get { return mobjMenu; }
            set { mobjMenu = value; }
        }

        /// <summary>
        /// Gets the object for accessing Table DG_HUNTING_PARAMS
        /// </summary>
        public clsMPTHuntingParams MPTHuntingParams
        {
            get { return mobjMptHuntingParams; }
        }

        /// <summary>
        /// Gets the object for accessing Group data
        /// </summary>
        public clsMPTGroups MPTGroups
        {
            get { return mobjMPTGroups; }
        }

        /// <summary>
        /// Gets the object for accessing Table DG_CALL_QUEUING
        /// </summary>
        public clsCallQueuing CallQueuing
        {
            get { return mobjCallQueuing; }
        }
        /// <summary>
        /// Gets the Compliance object
        /// </summary>
        public XpaCore.CommonTier.Compliance Compliance
        {
            // Built in the constructor from channel, MPT and trunked channel block objects; a
            // replacement assigned here is not wired to them automatically.
            get { return _compliance; }
            set { _compliance = value; }
        }

        /// <summary>
        /// Gets the object for accessing Table DG_MPT_NAT
        /// </summary>
        public clsNetworkAddressTranslation NetworkAddressTranslation
        {
            get { return mobjNAT; }
        }
        /// <summary>
        /// Accesses the custom string settings; this object can be replaced through the setter.
        /// </summary>
        public CustomStrings CustomStringUtil
        {
            get { return mobjCustomStringUtil; }
            set { mobjCustomStringUtil = value; }
        }

        /// <summary>
        /// Gets the 16 way selector settings
        /// </summary>
        public cls16WaySelector Selectors
        {
            get { return mobj16WaySelector; }
        }
        /// <summary>
        /// Gets the 3 way selector settings
        /// </summary>
        public cls3WaySelector ThreeWaySelector
        {
            get { return mobj3WaySelector; }
        }
        /// <summary>
        /// Gets the object for accessing Table STARTUP
        /// </summary>
        public Startup Startup
        {
            get { return mobjStartup; }
            set { mobjStartup = value; }
        }
        public ZoneIdInvariant ZoneIdInvariant
        {
            get { return _zoneId; }
            // The setter is internal, so only code in this assembly can swap this object.
            internal set { _zoneId = value; }
        }
        public ZoneImport ZoneImport
        {
            get { return _zoneImport; }
            // The setter is internal, so only code in this assembly can swap this object.
            internal set { _zoneImport = value; }
        }
        /// <summary>
        /// Read-only, and since the field is not readonly it can be changed only from inside this
        /// class.
        /// </summary>
        public ScanLabels ScanLabels
        {
            get { return _scanLabels; }
        }
        public Tones Tones
        {
            get { return _tones; }
            set { _tones = value; }
        }
        /// <summary>
        /// Regulatory channel checks run before programming; each of these three objects can be
        /// replaced through its setter.
        /// </summary>
        public XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictions FccNarrowbanding
        {
            get {return _fccRestrictions;}
            set {_fccRestrictions = value;}
        }
        public XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictedConventionalChannels FccRestrictedConventionalChannels
        {
            get { return _fccRestrictedConventionalChannels; }
            set { _fccRestrictedConventionalChannels = value; }
        }

        public XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictedMptChannels FccRestrictedMptChannels
        {
            get { return _fccRestrictedMptChannels; }
            set { _fccRestrictedMptChannels = value; }
        }

        public AddressBookEntry AddressBookEntry
        {
            get { return _addressBookEntry; }
            set { _addressBookEntry = value; }
        }

        public clsCallLists CallLists
        {
            get { return _callLists; }
            set { _callLists = value; }
        }

        public clsMessageLists MessageLists
        {
            get { return _messageLists; }
            set { _messageLists = value; }
        }

        public clsStatusLists StatusLists
        {
            get { return _statusLists; }
            set { _statusLists = value; }
        }

        public clsTalkgroups Talkgroups
        {
            get { return _talkgroups; }
            set { _talkgroups = value; }
        }

        public StatusSendOptions StatusSendOptions
        {
            get { return statusSendOptions; }
            set { statusSendOptions = value; }
        }
        public IPAddressUtil IPAddressUtil
        {
            get { return ipAddressUtils; }
            set { ipAddressUtils = value; }
        }

        public PASpeaker PASpeaker
        {
            get { return mobjPaSpeaker; }
            set { mobjPaSpeaker = value; }
        }

        public VoiceAnnunciations VoiceAnnunciation
        {
            // Built in the constructor with key settings and the menu; a replacement assigned here
            // is not linked to them automatically.
            get { return _voiceAnnunciation; }
            set { _voiceAnnunciation = value; }
        }

        /// <summary>
        /// This type comes from the Tiers.TxDmr namespace rather than this tier's own.
        /// </summary>
        public TxDmr.AutoManualMode AutoManualMode
        {
            get { return _autoManualMode; }
            set { _autoManualMode = value; }
        }
        #endregion
    }
}
