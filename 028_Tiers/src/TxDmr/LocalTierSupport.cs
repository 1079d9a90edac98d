/*
 * Holds one instance of every configuration helper that the DMR tier works with, so the rest of
 * the tier can reach them through a single object. Most helpers are created by field initializers.
 * The constructor then builds Clock, Compliance, Gps, VoiceAnnunciations and DmrIPData from some
 * of those existing helpers, so these objects share the same KeySettings, Menu, alpha-label,
 * network, channel, IP-address, OTAP and fleet-identity instances. Properties expose each helper,
 * and many have setters that replace only their backing field. Apart from the constructor and the
 * properties, ResetOnTierChange is the only member, and it resets function key combo labels when
 * the tier changes.
 */
using System.Windows.Forms;
using Garteno.DataSchema;
using Tiers;
using Types;
using Tiers.T8200;
using XpaCore.CommonTier;
using XpaCore.CommonTier.DmrConventional;
using XpaCore.CommonTier.MptDmrTrunking;
using XpaCore.CommonTier.UserInterface;


namespace Tiers.TxDmr
{
	/// <summary>
	/// Has no access modifier, so it is internal to its assembly; Menu reaches an instance of it
	/// through TierSupport.gobjLocalTier.
	/// </summary>
	class LocalTierSupport
	{
        /// <summary>
        /// These four fields have no initializer because their constructors take other helpers as
        /// arguments. They stay null until the constructor body runs, which C# does only after
        /// every field initializer below has completed.
        /// </summary>
        private Clock _clock;
		private Compliance _compliance;
        private Gps _gps;
        private VoiceAnnunciations _voiceAnnunciation;

        #region local Tier objects

        /// <summary>
        /// Field initializers run in textual order before the constructor body, so every helper
        /// declared here already exists when the constructor passes it on. None of these fields is
        /// static, so each LocalTierSupport creates its own complete set.
        /// </summary>
        private clsAlphaLabelUtil _alphaLabels = new clsAlphaLabelUtil();
        private DmrConventionalChannels _dmrConvChannels = new DmrConventionalChannels();
        private DmrConventionalProfiles _dmrConvProfiles	= new DmrConventionalProfiles();
        private DmrEncryption _dmrEncryption	= new DmrEncryption();
        private FleetIdentity _fleetIdentity = new FleetIdentity();
		private FleetParameters _fleetParameters = new FleetParameters();
        private NetworkIdentity _networkIdentity = new NetworkIdentity();
        private TrunkedNetworks _trunkedNetworks = new TrunkedNetworks();
        private TrunkedChannels _trunkedChannels = new TrunkedChannels();
        private Acquisition _acquisition = new Acquisition();
        private clsCIB _cibTable = new clsCIB();
        private clsData _data = new clsData();
        private clsSerialPortSettings _serialPortSettings = new clsSerialPortSettings();
        private Menu _menu = new Menu();
        private TrunkedChannelProfiles _trunkedChannelProfiles = new TrunkedChannelProfiles();
        private clsSubAudSignalling _subAudSignalling = new clsSubAudSignalling();
        private cls16WaySelector _16WaySelector = new cls16WaySelector();
        private Birdie _birdie = new Birdie();
        private IPAddressUtil _ipAddressUtil = new IPAddressUtil();
        private clsWifi _wifi = new clsWifi();
        private Otap _otap = new Otap();
        private clsControlHeadBase _controlHead = new clsControlHeadBase();
        private RadioUnitId _radioUnitId = new RadioUnitId();
        private KeySettings _keySettings = new KeySettings();
        private Matrix _matrix = new Matrix();
        private DmrWorkgroups _dmrWorkgroups = new DmrWorkgroups();
        private DmrZones _dmrZones = new DmrZones();
        private DmrAssignments _dmrAssignments = new DmrAssignments();
        private TrunkedSelectors _trunkedSelectors = new TrunkedSelectors();
        private ConventionalSelectors _conventionalSelectors = new ConventionalSelectors();
        private Startup _startup = new Startup();
        private Ptt _ptt = new Ptt();
        private TrunkedPresetCalls _trunkedPresetCalls = new TrunkedPresetCalls();
        private XpaCore.CommonTier.UserInterface.Tones _tones = new XpaCore.CommonTier.UserInterface.Tones();
        private ScanGroups _scanGroups = new ScanGroups();
        private DmrWorkgroupsSubscriptions _workgroupSubscriptions = new DmrWorkgroupsSubscriptions();
        private ProgrammableIO _progIO = new ProgrammableIO();
        private TrunkedUserInterface _trunkedUserInterface = new TrunkedUserInterface();
        private HuntingParameters _huntingParameters = new HuntingParameters();
        private DMRType99 _type99 = new DMRType99();
        private DialStrings _dialStrings	= new DialStrings();
        private Bluetooth _bluetooth = new Bluetooth();
        private DataParams _dataParams = new DataParams();
        private LoneWorker _loneWorker = new LoneWorker();
        private MDC1200 _mdc1200	= new MDC1200();
        private CustomStrings _customStringUtil = new CustomStrings();
        private CallOptions _callOptions = new CallOptions();
        /// <summary>
        /// Declared as the base ChannelProfilesBase type rather than a DMR-specific class; this is
        /// the instance handed to Compliance and returned by the Networks property.
        /// </summary>
        private ChannelProfilesBase _networks = new ChannelProfilesBase();
        private NoiseBlanker _noiseBlanker = new NoiseBlanker();
		private RadioSpecifications _radioSpecs = new RadioSpecifications();
		private TransmitTimer _transmitTimer = new TransmitTimer();
        private clsZones _conventionalZones = new clsZones();
        private clsChannelUtils _conventionalChannels = new clsChannelUtils();
	    private XpaCore.CommonTier.ScanLabels _scanLabels = new XpaCore.CommonTier.ScanLabels();
	    private MptDmrTrunkedChannels _mptDmrTrunkedChannels = new MptDmrTrunkedChannels();
        private MptDmrIdleDisplay _mptDmrIdleDisplay = new MptDmrIdleDisplay();
        private CommonBackwardsCompatibility _backwardsCompatibility = new CommonBackwardsCompatibility();
        private clsMPTStatusMsg _clsMptStatusMsg = new clsMPTStatusMsg();
        private Emergency _emergency = new Emergency();
        private clsANN _ann = new clsANN();
        private SecurityPinCode _securityPinCode = new SecurityPinCode();
        private PASpeaker _paSpeaker = new PASpeaker();
        private AutoManualMode _autoManualMode = new AutoManualMode();
        private clsPointToPointProtocol _ppp = new clsPointToPointProtocol();


        #endregion

        /// <summary>
        /// Builds the helpers that depend on others. Each receives the instance held in the named
        /// field at this moment. For example, Clock and VoiceAnnunciations get the same KeySettings
        /// and Menu objects that the KeySettings and Menu properties return right after
        /// construction.
        /// </summary>
        public LocalTierSupport()
        {
            // Clock is given the shared key settings, menu and alpha-label helpers.
            _clock = new Clock(_keySettings, _menu, _alphaLabels);
            // Compliance is given the generic network profiles, the conventional channel
            // utilities, and the trunked networks and channels.
            _compliance = new Compliance(_networks, _conventionalChannels, _trunkedNetworks, _trunkedChannels);
            // Gps shares the same alpha-label helper as Clock.
            _gps = new Gps(_alphaLabels);
            _voiceAnnunciation = new VoiceAnnunciations(_keySettings, _menu);
            // DmrIPData has no explicit backing field and is assigned through its auto-property.
            // It receives the IP-address utility, trunked networks, OTAP and fleet identity
            // helpers.
            DmrIPData = new DmrIPData(_ipAddressUtil, _trunkedNetworks, _otap, _fleetIdentity);

        }

        /// <summary>
        /// Intended for tier switches. Only the function key combo labels are reset; every other
        /// helper held by this object keeps its state.
        /// </summary>
        public void ResetOnTierChange()
        {
            // Goes through the KeySettings name, which here also matches the property returning
            // _keySettings.
            KeySettings.ResetFunctionKeyComboLabels();
        }

        #region Properties
        /// <summary>
        /// Pattern for all properties below: get returns the backing field, and set, where present,
        /// replaces only that field. This class does not pass a replacement on to Clock,
        /// Compliance, Gps, VoiceAnnunciations or DmrIPData, which were given the earlier instances
        /// in the constructor.
        /// </summary>
        public RadioSpecifications RadioSpecifications
        {
            get { return _radioSpecs; }
            set { _radioSpecs = value; }
        }

        public TransmitTimer TransmitTimer
        {
            get { return _transmitTimer; }
            set { _transmitTimer = value; }
        }

        /// <summary>
        /// Built in the constructor from KeySettings and Menu; a value assigned here is stored as
        /// given.
        /// </summary>
        public VoiceAnnunciations VoiceAnnunciation
        {
            get { return _voiceAnnunciation; }
            set { _voiceAnnunciation = value; }
        }

        public MptDmrTrunkedChannels MptDmrTrunkedChannels
        {
            get { return _mptDmrTrunkedChannels; }
            set { _mptDmrTrunkedChannels = value; }
        }

        public NoiseBlanker NoiseBlanker
        {
            get { return _noiseBlanker; }
            set { _noiseBlanker = value; }
        }

        public CallOptions CallOptions
        {
            get { return _callOptions; }
            set { _callOptions = value; }
        }

        public LoneWorker LoneWorker
        {
            get { return _loneWorker; }
            set { _loneWorker = value; }
        }

        public DataParams DataParams
        {
            get { return _dataParams; }
            set { _dataParams = value; }
        }

        public DialStrings DialStrings
        {
            get { return _dialStrings; }
            set { _dialStrings = value; }
        }

        /// <summary>
        /// This instance was passed to both Clock and VoiceAnnunciations at construction.
        /// </summary>
        public KeySettings KeySettings
        {
            get { return _keySettings; }
            set { _keySettings = value; }
        }

        /// <summary>
        /// This instance was passed to Clock and Gps at construction.
        /// </summary>
        public clsAlphaLabelUtil AlphaLabelUtil
        {
            get { return _alphaLabels; }
            set { _alphaLabels = value; }
        }

        public DmrConventionalChannels DmrConventionalChannels
        {
            get { return _dmrConvChannels; }
            set { _dmrConvChannels = value; }
        }

        public DmrConventionalProfiles DmrConventionalProfiles
        {
            get { return _dmrConvProfiles; }
            set { _dmrConvProfiles = value; }
        }

        public DmrEncryption DmrEncryption
        {
            get { return _dmrEncryption; }
            set { _dmrEncryption = value; }
        }

        public FleetIdentity FleetIdentity
        {
            get { return _fleetIdentity; }
            set { _fleetIdentity = value; }
        }

        public FleetParameters FleetParameters
        {
            get { return _fleetParameters; }
            set { _fleetParameters = value; }
        }

        /// <summary>
        /// No setter, so callers always get the NetworkIdentity created by the field initializer.
        /// </summary>
        public NetworkIdentity NetworkIdentity
        {
            get { return _networkIdentity; }
        }

        public TrunkedNetworks TrunkedNetworks
        {
            get { return _trunkedNetworks; }
            set { _trunkedNetworks = value; }
        }

        public TrunkedChannels TrunkedChannels
        {
            get { return _trunkedChannels; }
            set { _trunkedChannels = value; }
        }

        public Acquisition Acquisition
        {
            get { return _acquisition; }
        }

        /// <summary>
        /// Built in the constructor from AlphaLabelUtil; replacing AlphaLabelUtil later does not
        /// rebuild it.
        /// </summary>
        public Gps Gps
        {
            get { return _gps; }
            set { _gps = value; }
        }

        public clsCIB CibTable
        {
            get { return _cibTable; }
        }

        public clsData Data
        {
            get { return _data; }
        }

        public clsSerialPortSettings SerialPortSettings
        {
            get { return _serialPortSettings; }
            set { _serialPortSettings = value; }
        }

        /// <summary>
        /// The Menu passed to Clock and VoiceAnnunciations; Menu.IsScanningEnableableViaMenu calls
        /// back into this instance through TierSupport.gobjLocalTier.
        /// </summary>
        public Menu Menu
        {
            get { return _menu; }
            set { _menu = value; }
        }

        public TrunkedChannelProfiles TrunkedChannelProfiles
        {
            get { return _trunkedChannelProfiles; }
        }

        public clsSubAudSignalling SubAudSignalling
        {
            get { return _subAudSignalling; }
        }

        /// <summary>
        /// The property name differs from its field: Selectors returns _16WaySelector.
        /// </summary>
        public cls16WaySelector Selectors
        {
            get { return _16WaySelector; }
        }

        public TrunkedSelectors TrunkedSelectors
        {
            get{ return _trunkedSelectors; }
            set { _trunkedSelectors = value; }
        }
        public ConventionalSelectors ConventionalSelectors
        {
            get { return _conventionalSelectors; }
        }
        public Startup Startup
        {
            get { return _startup; }
            set { _startup = value; }
        }


        public Birdie Birdie
        {
            get { return _birdie; }
        }

        public IPAddressUtil IPAddressUtil
        {
            get { return _ipAddressUtil; }
        }

        public clsWifi Wifi
        {
            get { return _wifi; }
        }

        public Otap Otap
        {
            get { return _otap; }
            set { _otap = value; }
        }

        public clsControlHeadBase ControlHead
        {
            get { return _controlHead; }
        }

        public RadioUnitId RadioUnitId
        {
            get { return _radioUnitId; }
            set { _radioUnitId = value; }
        }

        public Matrix Matrix
        {
            get { return _matrix; }
            set { _matrix = value; }
        }

        public DmrWorkgroups DmrWorkgroups
        {
            get { return _dmrWorkgroups; }
            set { _dmrWorkgroups = value; }
        }

        public DmrZones DmrZones
        {
            get { return _dmrZones; }
            set { _dmrZones = value; }
        }

        public DmrAssignments DmrAssignments
        {
            get { return _dmrAssignments; }
            set { _dmrAssignments = value; }
        }

        public Ptt Ptt
        {
            get { return _ptt; }
            set { _ptt = value; }
        }

        public TrunkedPresetCalls TrunkedPresetCalls
        {
            get { return _trunkedPresetCalls; }
        }

        public XpaCore.CommonTier.UserInterface.Tones Tones
        {
            get { return _tones; }
            set { _tones = value; }
        }

        public ScanGroups ScanGroups
        {
            get { return _scanGroups; }
        }

        public DmrWorkgroupsSubscriptions DmrWorkgroupSubscriptions
        {
            get { return _workgroupSubscriptions; }
            set { _workgroupSubscriptions = value; }
        }

        public ProgrammableIO ProgrammableIO
        {
            get { return _progIO; }
        }

        public TrunkedUserInterface TrunkedUserInterface
        {
            get { return _trunkedUserInterface; }
            set { _trunkedUserInterface = value; }
        }

        public HuntingParameters HuntingParameters
        {
            get { return _huntingParameters; }
            set { _huntingParameters = value; }
        }

        public DMRType99 Type99
        {
            get { return _type99; }
        }

        public Bluetooth Bluetooth
        {
            get { return _bluetooth; }
            set { _bluetooth = value; }
        }

        public MDC1200 MDC1200
        {
            get { return _mdc1200; }
        }

        public CustomStrings CustomStringUtil
        {
            get { return _customStringUtil; }
        }

        /// <summary>
        /// Same object that Compliance received in the constructor, until a setter replaces it.
        /// </summary>
        public ChannelProfilesBase Networks
        {
            get { return _networks; }
            set { _networks = value; }
        }

        /// <summary>
        /// Built in the constructor from Networks, ConventionalChannels, TrunkedNetworks and
        /// TrunkedChannels.
        /// </summary>
        public Compliance Compliance
        {
            get { return _compliance; }
            set { _compliance = value; }
        }

        public clsZones ConventionalZones
        {
            get { return _conventionalZones; }
        }

        public clsChannelUtils ConventionalChannels
        {
            get { return _conventionalChannels; }
            set { _conventionalChannels = value; }
        }

        public XpaCore.CommonTier.ScanLabels ScanLabels
        {
            get { return _scanLabels; }
            set { _scanLabels = value; }
        }

        public MptDmrIdleDisplay MptDmrIdleDisplay
        {
            get { return _mptDmrIdleDisplay; }
            set { _mptDmrIdleDisplay = value; }
        }

        public CommonBackwardsCompatibility BackwardsCompatibility
        {
            get { return _backwardsCompatibility; }
            set { _backwardsCompatibility = value; }
        }


        /// <summary>
        /// The property name differs from its field: MptStatusMessages returns _clsMptStatusMsg.
        /// </summary>
        public clsMPTStatusMsg MptStatusMessages
        {
            get { return _clsMptStatusMsg; }
            set { _clsMptStatusMsg = value; }
        }

        public Emergency Emergency
        {
            get { return _emergency; }
            set { _emergency = value; }
        }

        public clsANN Ann
        {
            get { return _ann; }
            set { _ann = value; }
        }

        /// <summary>
        /// Set once by the constructor and replaceable by callers.
        /// </summary>
        public DmrIPData DmrIPData { get; set; }

        public SecurityPinCode SecurityPinCode
        {
            get { return _securityPinCode; }
            set { _securityPinCode = value; }
        }

        public PASpeaker PASpeaker
        {
            get { return _paSpeaker; }
            set { _paSpeaker = value; }
        }
        /// <summary>
        /// Built in the constructor from KeySettings, Menu and AlphaLabelUtil.
        /// </summary>
        public Clock Clock
        {
            get { return _clock; }
            set { _clock = value; }
        }
        public AutoManualMode AutoManualMode
        {
            get { return _autoManualMode; }
            set { _autoManualMode = value; }
        }

        public clsPointToPointProtocol Ppp
        {
            get { return _ppp; }
            set { _ppp = value; }
        }

        #endregion
    }
}
