/*
 * Holds one instance of each feature helper used by the tier and hands them out through
 * properties, so every caller that goes through the same LocalTierSupport works with the same
 * objects. All helpers are created when the object is constructed, most by field initialisers and
 * two in the constructor because they are built from other helpers. Properties with setters let a
 * caller swap in a different instance; the rest only expose the one built here. ResetOnTierChange
 * keeps every instance but resets function-key labels and reloads the ProgIO collections for a
 * newly selected tier.
 */
using Tiers.T8200;
using Types;

namespace Tiers.Tx9100
{
    /// <summary>
    /// TierSupport keeps a single lazily created instance of this class, so a new one, with new
    /// helpers throughout, appears only after that is reset.
    /// </summary>
    internal class LocalTierSupport
    {
        #region Fields

        /// <summary>
        /// These initialisers run in declaration order as part of construction, before the
        /// constructor body, so each helper exists by the time the constructor uses it.
        /// </summary>
        private clsANILookup _aniDecode = new clsANILookup();
        private Startup mobjStartup = new Startup();
        private MDC mobjMDC = new MDC();
        private Talkgroups mobjTalkGroups = new Talkgroups();
        private clsCallLists mobjCallLists = new clsCallLists();
        private clsMessageLists mobjMessageLists = new clsMessageLists();
        private clsStatusLists mobjStatusLists = new clsStatusLists();
        private XpaCore.CommonTier.StatusSendOptions _statusSendOptions = new XpaCore.CommonTier.StatusSendOptions();
        private Channels mobjChannels = new Channels();
        private ChannelProfile mobjChannelProfile = new ChannelProfile();
        private Emergency mobjEmergency = new Emergency();
        private Dtmf mobjDTMF = new Dtmf();
        private KeySettings mobjKeySettings = new KeySettings();
        private clsControlHeadBase mobjControlHead = new clsControlHeadBase();
        private ProgIO mobjProgIO = new ProgIO();
        private clsCIB mobjCIB = new clsCIB();
        private cls16WaySelector mobj16WaySelector = new cls16WaySelector();
        private Zones mobjApcoZones = new Zones();
        private ScanGroups mobjScanGroups = new ScanGroups();
        private Data mobjData = new Data();
        private Encryption mobjEncryption = new Encryption();
        private Menu mobjMenu = new Menu();
        private P25Trunked mobjTrunkedNetwork = new P25Trunked();
        private SiteLists mobjSiteLists = new SiteLists();
        /// <summary>
        /// KmfProfiles holds only constants, so this one instance can serve every provider and
        /// record.
        /// </summary>
        private KmfProfiles mobjKMFProfiles = new KmfProfiles();
        private Type99 mobjTwoToneSignalling = new Type99();
        /// <summary>
        /// Left null by the initialisers, because a field initialiser cannot read other instance
        /// fields; it is built in the constructor from mobjChannelProfile and mobjChannels.
        /// </summary>
        private XpaCore.CommonTier.Compliance mobjCompliance;
        private PhoneCallLists mobjPhoneCallLists = new PhoneCallLists();
        private clsPointToPointProtocol _ppp = new clsPointToPointProtocol();
        private clsSerialPortSettings mobjSerialPortSettings = new clsSerialPortSettings();
        /// <summary>
        /// Also built in the constructor, from mobjAlphaLabelUtil, for the same reason.
        /// </summary>
        private clsGps mobjGps;
        private clsNetworkAddressTranslation mobjNAT = new clsNetworkAddressTranslation();
        private clsAlphaLabelUtil mobjAlphaLabelUtil = new clsAlphaLabelUtil();
        private XpaCore.CommonTier.CustomStrings mobjCustomStringUtil = new XpaCore.CommonTier.CustomStrings();
        private RepeaterNetwork mobjRepeaterNetwork = new RepeaterNetwork();
        private DatabaseLog mobjDatabaseLog = new DatabaseLog();
        private Audio mobjAudio = new Audio();
        private ThreeWaySelector _threeWaySelector = new ThreeWaySelector();
        private PatchKeys _patchKeys = new PatchKeys();
        private Tiers.T8200.Ptt _ptt = new Tiers.T8200.Ptt();
        private XpaCore.CommonTier.UserInterface.Tones _tones = new XpaCore.CommonTier.UserInterface.Tones();
        private XpaCore.CommonTier.LoneWorker _loneWorker = new XpaCore.CommonTier.LoneWorker();
        private XpaCore.CommonTier.NoiseBlanker _noiseBlanker = new XpaCore.CommonTier.NoiseBlanker();
        private XpaCore.CommonTier.ZoneIdInvariant _zoneIdInvariant = new XpaCore.CommonTier.ZoneIdInvariant();
        private XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictions _fccRestrictions = new XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictions();
        private XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictedConventionalChannels
            _fccRestrictedConventionalChannels = new XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictedConventionalChannels();
        private XpaCore.CommonTier.IPAddressUtil _ipAddressUtil = new XpaCore.CommonTier.IPAddressUtil();
        private PASpeaker _paSpeaker = new PASpeaker();
        private EsnBackwardsCompatibility _esnBackwardsCompatibility = new EsnBackwardsCompatibility();
        private clsGlobalPresets _globalPresets = new clsGlobalPresets();
        private XpaCore.CommonTier.AddressBookEntry _addressBookEntry = new XpaCore.CommonTier.AddressBookEntry();
        private XpaCore.CommonTier.CommonBackwardsCompatibility _backwardsCompatibility = new XpaCore.CommonTier.CommonBackwardsCompatibility();
        private ControlChannelLists _controlChannelLists = new ControlChannelLists();

#endregion Fields

        /// <summary>
        /// Compliance and the GPS helper receive the instances that exist at this point. A later
        /// call to the ChannelProfile, Channels or AlphaLabelUtil setter replaces only this class's
        /// field, not the reference those two were given.
        /// </summary>
        public LocalTierSupport()
        {
            mobjCompliance = new XpaCore.CommonTier.Compliance(mobjChannelProfile, mobjChannels);
            mobjGps = new clsGps(mobjAlphaLabelUtil);
        }

        /// <summary>
        /// Creates no helpers: the same instances stay in place and only their tier-dependent state
        /// is reset. The invalidate call comes before the initialise call, so the collections are
        /// set up again after the old state is dropped, and only that step is given the tier.
        /// </summary>
        public void ResetOnTierChange(Itier tier)
        {
            KeySettings.ResetFunctionKeyComboLabels();
            ProgIO.InvalidateState();
            ProgIO.InitialiseProgIOCollections(tier);
        }

        /// <summary>
        /// Settable, so a caller may replace the lookup object that every user of this instance
        /// shares.
        /// </summary>
        public clsANILookup AniDecode
        {
            get {
                return _aniDecode;
            }
            set {
                _aniDecode = value;
            }
        }

        /// <summary>
        /// The common backwards-compatibility helper; the ESN-specific one is exposed separately as
        /// EsnBackwardsCompatibility.
        /// </summary>
        public XpaCore.CommonTier.CommonBackwardsCompatibility BackwardsCompatibility
        {
            get {
                return _backwardsCompatibility;
            }
            set {
                _backwardsCompatibility = value;
            }
        }

        /// <summary>
        /// Returns the instance built at construction until a setter call replaces it; null can be
        /// assigned, and the getter then returns null.
        /// </summary>
        public ControlChannelLists ControlChannelLists
        {
            get {
                return _controlChannelLists;
            }
            set {
                _controlChannelLists = value;
            }
        }

        public XpaCore.CommonTier.NoiseBlanker NoiseBlanker
        {
            get {
                return _noiseBlanker;
            }
            set {
                _noiseBlanker = value;
            }
        }

        public XpaCore.CommonTier.LoneWorker LoneWorker
        {
            get {
                return _loneWorker;
            }
            set {
                _loneWorker = value;
            }
        }

        public Tiers.T8200.Ptt PTT
        {
            get {
                return _ptt;
            }
            set {
                _ptt = value;
            }
        }

        public XpaCore.CommonTier.UserInterface.Tones Tones
        {
            get {
                return _tones;
            }
            set {
                _tones = value;
            }
        }

        /// <summary>
        /// Replacing Channels here does not change the instance Compliance was constructed with.
        /// </summary>
        public Channels Channels
        {
            get {
                return mobjChannels;
            }
            set {
                mobjChannels = value;
            }
        }

        /// <summary>
        /// No setter: the MDC helper built here is the only one this object ever exposes.
        /// </summary>
        public MDC MDC
        {
            get {
                return mobjMDC;
            }
        }

        /// <summary>
        /// Read-only like MDC, so the Startup helper lasts as long as this object.
        /// </summary>
        public Startup Startup
        {
            get {
                return mobjStartup;
            }
        }

        public Talkgroups TalkGroups
        {
            get {
                return mobjTalkGroups;
            }
            set {
                mobjTalkGroups = value;
            }
        }

        /// <summary>
        /// Exposes the P25Trunked helper under the name TrunkedNetwork.
        /// </summary>
        public P25Trunked TrunkedNetwork
        {
            get {
                return mobjTrunkedNetwork;
            }
            set {
                mobjTrunkedNetwork = value;
            }
        }

        /// <summary>
        /// Read-only access to the KmfProfiles helper, whose methods handle the profile list and
        /// its IP address fields.
        /// </summary>
        public KmfProfiles KMFProfiles
        {
            get { return mobjKMFProfiles; }
        }

        public SiteLists SiteLists
        {
            get {
                return mobjSiteLists;
            }
        }

        /// <summary>
        /// The call, message and status lists are typed as T8200 classes, and all three have
        /// getters only.
        /// </summary>
        public Tiers.T8200.clsCallLists CallLists
        {
            get {
                return mobjCallLists;
            }
        }

        public PhoneCallLists PhoneCallLists
        {
            get {
                return mobjPhoneCallLists;
            }
        }

        public Tiers.T8200.clsMessageLists MessageLists
        {
            get {
                return mobjMessageLists;
            }
        }

        /// <summary>
        /// Replacing ChannelProfile likewise leaves Compliance with the original instance.
        /// </summary>
        public ChannelProfile ChannelProfile
        {
            get {
                return mobjChannelProfile;
            }
            set {
                mobjChannelProfile = value;
            }
        }

        public Tiers.T8200.clsStatusLists StatusLists
        {
            get {
                return mobjStatusLists;
            }
        }

        public XpaCore.CommonTier.StatusSendOptions StatusSendOptions
        {
            get {
                return _statusSendOptions;
            }
            set {
                _statusSendOptions = value;
            }
        }

        public Emergency Emergency
        {
            get {
                return mobjEmergency;
            }
            set {
                mobjEmergency = value;
            }
        }

        public Dtmf DTMF
        {
            get {
                return mobjDTMF;
            }
            set {
                mobjDTMF = value;
            }
        }

        /// <summary>
        /// Exposes the Type99 helper as TwoToneSignalling; it has no setter.
        /// </summary>
        public Type99 TwoToneSignalling
        {
            get {
                return mobjTwoToneSignalling;
            }
        }

        public KeySettings KeySettings
        {
            get {
                return mobjKeySettings;
            }
            set {
                mobjKeySettings = value;
            }
        }

        public Tiers.T8200.clsControlHeadBase ControlHead
        {
            get {
                return mobjControlHead;
            }
        }

        public ProgIO ProgIO
        {
            get {
                return mobjProgIO;
            }
            set {
                mobjProgIO = value;
            }
        }

        public Tiers.T8200.clsCIB CibTable
        {
            get {
                return mobjCIB;
            }
        }

        /// <summary>
        /// Exposes cls16WaySelector under a name spelled out in letters, since a C# identifier
        /// cannot begin with a digit.
        /// </summary>
        public cls16WaySelector SixteenWaySelector
        {
            get {
                return mobj16WaySelector;
            }
        }

        public Zones Zones
        {
            get {
                return mobjApcoZones;
            }
            set {
                mobjApcoZones = value;
            }
        }

        public ScanGroups ScanGroups
        {
            get {
                return mobjScanGroups;
            }
            set {
                mobjScanGroups = value;
            }
        }

        public Data Data
        {
            get {
                return mobjData;
            }
            set {
                mobjData = value;
            }
        }

        public Encryption Encryption
        {
            get {
                return mobjEncryption;
            }
            set {
                mobjEncryption = value;
            }
        }

        public Menu Menu
        {
            get {
                return mobjMenu;
            }
            set {
                mobjMenu = value;
            }
        }

        /// <summary>
        /// Setting a new Compliance discards the one built in the constructor from ChannelProfile
        /// and Channels; the replacement carries whatever it was built with.
        /// </summary>
        public XpaCore.CommonTier.Compliance Compliance
        {
            get {
                return mobjCompliance;
            }
            set {
                mobjCompliance = value;
            }
        }

        public clsPointToPointProtocol Ppp
        {
            get {
                return _ppp;
            }
            set {
                _ppp = value;
            }
        }

        /// <summary>
        /// A GPS helper set here need not share mobjAlphaLabelUtil, unlike the one built in the
        /// constructor.
        /// </summary>
        public clsGps GPS
        {
            get {
                return mobjGps;
            }
            set {
                mobjGps = value;
            }
        }

        public clsSerialPortSettings SerialPortSettings
        {
            get {
                return mobjSerialPortSettings;
            }
            set {
                mobjSerialPortSettings = value;
            }
        }

        public clsNetworkAddressTranslation NetworkAddressTranslation
        {
            get {
                return mobjNAT;
            }
        }

        /// <summary>
        /// Replacing AlphaLabelUtil does not change the instance already handed to the GPS helper.
        /// </summary>
        public clsAlphaLabelUtil AlphaLabelUtil
        {
            get { return mobjAlphaLabelUtil; }
            set { mobjAlphaLabelUtil = value; }
        }

        public XpaCore.CommonTier.CustomStrings CustomStringUtil { get{ return mobjCustomStringUtil;} set{ mobjCustomStringUtil = value;}
        }

        public RepeaterNetwork RepeaterNetwork
        {
            get { return mobjRepeaterNetwork; }
            set { mobjRepeaterNetwork = value; }
        }

        /// <summary>
        /// DatabaseLog and Audio have getters only, so neither can be swapped out.
        /// </summary>
        public DatabaseLog DatabaseLog
        {
            get { return mobjDatabaseLog; }
        }

        public Audio Audio
        {
            get { return mobjAudio; }
        }

        public PatchKeys PatchKeys
        {
            get {
                return _patchKeys;
            }
        }

        /// <summary>
        /// The plural property name exposes one ThreeWaySelector instance.
        /// </summary>
        public ThreeWaySelector ThreeWaySelectors
        {
            get {
                return _threeWaySelector;
            }
        }

        public XpaCore.CommonTier.ZoneIdInvariant ZoneIdInvariant
        {
            get { return _zoneIdInvariant; }
            set { _zoneIdInvariant = value; }
        }

        /// <summary>
        /// Exposes the FccRestrictions helper as FccNarrowbanding; the conventional-channel variant
        /// has its own property below.
        /// </summary>
        public XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictions FccNarrowbanding
        {
            get { return _fccRestrictions; }
            set { _fccRestrictions = value; }
        }

        public XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictedConventionalChannels
            FccRestrictedConventionalChannels
        {
            get { return _fccRestrictedConventionalChannels; }
            set { _fccRestrictedConventionalChannels = value; }
        }

        public XpaCore.CommonTier.IPAddressUtil IPAddressUtil
        {
            get { return _ipAddressUtil; }
            set { _ipAddressUtil = value; }
        }

        public EsnBackwardsCompatibility EsnBackwardsCompatibility
        {
            get { return _esnBackwardsCompatibility; }
            set { _esnBackwardsCompatibility = value; }
        }

        public Tiers.T8200.PASpeaker PASpeaker
        {
            get { return _paSpeaker; }
            set { _paSpeaker = value; }
        }

        public clsGlobalPresets GlobalPresets
        {
            get { return _globalPresets; }
            set { _globalPresets = value; }
        }

        /// <summary>
        /// Like every settable property here, a new value is stored without any check, null
        /// included.
        /// </summary>
        public XpaCore.CommonTier.AddressBookEntry AddressBookEntry { get{ return _addressBookEntry;} set{ _addressBookEntry = value;}
        }
    }
}
