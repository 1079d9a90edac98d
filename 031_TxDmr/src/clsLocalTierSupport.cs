/*
 * Keeps one instance of each configuration helper the local tier uses and hands them out through
 * properties, so callers reach every helper from one object. All fields except _gps are built by
 * field initializers, which C# runs in declaration order before the constructor body. The
 * constructor then builds _gps around the alpha label helper that already exists by then.
 * Properties with a setter let a caller swap in another instance, and every later read returns
 * that instance; get-only properties keep the instance made at construction for the object's whole
 * life. ResetOnTierChange is the only behaviour beyond storage, and it forwards to the key
 * settings helper.
 */
using XpaCore.CommonTier;
using XpaCore.CommonTier.UserInterface;

namespace TxDmr
{
    /// <summary>
    /// Declared without an access modifier, so the class is internal to its assembly; only code in
    /// the same assembly can create or hold one.
    /// </summary>
    class clsLocalTierSupport
    {
        /// <summary>
        /// These four helpers sit outside the accessor region but are created the same way, once
        /// per clsLocalTierSupport, before the constructor body runs; each one is exposed through a
        /// read/write property at the end of the class.
        /// </summary>
        private XpaCore.CommonTier.UserInterface.MptDmrIdleDisplay _mptDmrIdleDisplay = new XpaCore.CommonTier.UserInterface.MptDmrIdleDisplay();
        private XpaCore.CommonTier.CommonBackwardsCompatibility _backwardsCompatibility = new XpaCore.CommonTier.CommonBackwardsCompatibility();
        private T8200.clsMPTStatusMsg _clsMptStatusMsg = new T8200.clsMPTStatusMsg();
        private XpaCore.CommonTier.Emergency _emergency = new XpaCore.CommonTier.Emergency();

        /// <summary>
        /// Forwards to ResetFunctionKeyComboLabels on whichever clsKeySettings the KeySettings
        /// property currently holds, which may not be the one built at construction; if the setter
        /// was given null, this call throws a NullReferenceException.
        /// </summary>
        public void ResetOnTierChange()
        {
            KeySettings.ResetFunctionKeyComboLabels();
        }


        #region Local Tier Accessors

        /// <summary>
        /// The constructor passes this helper to clsGps, and it is non-null there only because
        /// field initializers run before the constructor body; turning it into a constructor
        /// assignment placed after the clsGps line would hand null to the GPS settings.
        /// </summary>
        private T8200.clsAlphaLabelUtil _alphaLabels = new T8200.clsAlphaLabelUtil();
        private XpaCore.CommonTier.DmrConventional.DmrConventionalChannels _dmrConvChannels = new XpaCore.CommonTier.DmrConventional.DmrConventionalChannels();
        private XpaCore.CommonTier.DmrConventional.DmrConventionalProfiles _dmrConvProfiles = new XpaCore.CommonTier.DmrConventional.DmrConventionalProfiles();
        private XpaCore.CommonTier.MptDmrTrunking.DmrEncryption _dmrEncryption = new XpaCore.CommonTier.MptDmrTrunking.DmrEncryption();
        private clsFleetIdentity _fleetIdentity = new clsFleetIdentity();
        private T8200.clsFleetParameters _fleetParameters = new T8200.clsFleetParameters();
        private clsNetworkIdentity _networkIdentity = new clsNetworkIdentity();
        private clsTrunkedNetworks _trunkedNetworks = new clsTrunkedNetworks();
        private clsTrunkedChannels _trunkedChannels = new clsTrunkedChannels();
        private clsAcquisition _acquisition = new clsAcquisition();
        /// <summary>
        /// Has no initializer, so it is null until the constructor body assigns it; nothing in this
        /// class reads it before then.
        /// </summary>
        private T8200.clsGps _gps;

        /// <summary>
        /// The GPS settings share the tier's alpha label helper.
        /// </summary>
        public clsLocalTierSupport()
        {
            // Every initialized field already exists here, including those declared textually
            // below the constructor such as _cibTable, because C# runs all field initializers
            // before any constructor body.
            _gps = new T8200.clsGps(_alphaLabels);
        }
        /// <summary>
        /// Like every field above except _gps, each remaining helper is built with a parameterless
        /// constructor, so none of them depends on another one at construction time.
        /// </summary>
        private T8200.clsCIB _cibTable = new T8200.clsCIB();
        private T8200.clsData _data = new T8200.clsData();
        private T8200.clsSerialPortSettings _serialPortSettings = new T8200.clsSerialPortSettings();
        private clsMenu _menu = new clsMenu();
        private clsTrunkedChannelProfiles _trunkedChannelProfiles = new clsTrunkedChannelProfiles();
        private T8200.clsSubAudSignalling _subAudSignalling = new T8200.clsSubAudSignalling();
        private T8200.cls16WaySelector _16WaySelector = new T8200.cls16WaySelector();
        private clsBirdie _birdie = new clsBirdie();
        private XpaCore.CommonTier.IPAddressUtil _ipAddressUtil = new XpaCore.CommonTier.IPAddressUtil();
        private T8200.clsWifi _wifi = new T8200.clsWifi();
        private T8200.clsRemoteUpdate _remoteUpdate = new T8200.clsRemoteUpdate();
        private T8200.clsControlHeadBase _controlHead = new T8200.clsControlHeadBase();
        private clsRadioUnitId _radioUnitId = new clsRadioUnitId();
        private clsKeySettings _keySettings = new clsKeySettings();
        private Matrix _matrix = new Matrix();
        private DmrWorkgroups _dmrWorkgroups = new DmrWorkgroups();
        private DmrZones _dmrZones = new DmrZones();
        private DmrAssignments _dmrAssignments = new DmrAssignments();
        private TrunkedSelectors _trunkedSelectors = new TrunkedSelectors();
        private ConventionalSelectors _conventionalSelectors = new ConventionalSelectors();
        private Startup _startup = new Startup();
        private T8200.Ptt _ptt = new T8200.Ptt();
        private TrunkedPresetCalls _trunkedPresetCalls = new TrunkedPresetCalls();
        private XpaCore.CommonTier.UserInterface.Tones _tones = new XpaCore.CommonTier.UserInterface.Tones();
        private ScanGroups _scanGroups = new ScanGroups();
        private DmrWorkgroupsSubscriptions _workgroupSubscriptions = new DmrWorkgroupsSubscriptions();
        private ProgrammableIO _progIO = new ProgrammableIO();
        private TrunkedUserInterface _trunkedUserInterface = new TrunkedUserInterface();
        private HuntingParameters _huntingParameters = new HuntingParameters();
        private DMRType99 _type99 = new DMRType99();
        private XpaCore.CommonTier.DialStrings _dialStrings = new XpaCore.CommonTier.DialStrings();
        private XpaCore.CommonTier.Bluetooth _bluetooth = new XpaCore.CommonTier.Bluetooth();
        private XpaCore.CommonTier.DataParams _dataParams = new XpaCore.CommonTier.DataParams();
        private XpaCore.CommonTier.LoneWorker _loneWorker = new XpaCore.CommonTier.LoneWorker();
        private MDC1200 _mdc1200 = new MDC1200();
        private XpaCore.CommonTier.CustomStrings _customStringUtil = new XpaCore.CommonTier.CustomStrings();
        private XpaCore.CommonTier.CallOptions _callOptions = new XpaCore.CommonTier.CallOptions();
        private T8200.ChannelProfilesBase _networks = new T8200.ChannelProfilesBase();
        private XpaCore.CommonTier.FccCompliance _compliance = new XpaCore.CommonTier.FccCompliance();
        private XpaCore.CommonTier.NoiseBlanker _noiseBlanker = new XpaCore.CommonTier.NoiseBlanker();
        private XpaCore.CommonTier.RadioSpecifications _radioSpecs = new XpaCore.CommonTier.RadioSpecifications();
        private XpaCore.CommonTier.UserInterface.TransmitTimer _transmitTimer = new XpaCore.CommonTier.UserInterface.TransmitTimer();
        private T8200.clsZones _conventionalZones = new T8200.clsZones();
        private T8200.clsChannelUtils _conventionalChannels = new T8200.clsChannelUtils();
        private XpaCore.CommonTier.ScanLabels _scanLabels = new XpaCore.CommonTier.ScanLabels();
        private XpaCore.CommonTier.MptDmrTrunking.MptDmrTrunkedChannels _mptDmrTrunkedChannels = new XpaCore.CommonTier.MptDmrTrunking.MptDmrTrunkedChannels();

        /// <summary>
        /// The setter stores the reference exactly as given, with no null check or validation, and
        /// the getter returns that same reference, so all callers share one helper object until
        /// someone assigns a new one.
        /// </summary>
        public XpaCore.CommonTier.RadioSpecifications RadioSpecifications
        {
            set
            {
                _radioSpecs = value;
            }
            get
            {
                return _radioSpecs;
            }
        }

        /// <summary>
        /// Same read/write pattern: assigning here replaces the helper for every later caller of
        /// this property, and anyone still holding the old reference keeps using the old object.
        /// </summary>
        public XpaCore.CommonTier.UserInterface.TransmitTimer TransmitTimer
        {
            set
            {
                _transmitTimer = value;
            }
            get
            {
                return _transmitTimer;
            }
        }

        public XpaCore.CommonTier.MptDmrTrunking.MptDmrTrunkedChannels MptDmrTrunkedChannels
        {
            set
            {
                _mptDmrTrunkedChannels = value;
            }
            get
            {
                return _mptDmrTrunkedChannels;
            }
        }

        public XpaCore.CommonTier.NoiseBlanker NoiseBlanker
        {
            set
            {
                _noiseBlanker = value;
            }
            get
            {
                return _noiseBlanker;
            }
        }

        public XpaCore.CommonTier.CallOptions CallOptions
        {
            set
            {
                _callOptions = value;
            }
            get
            {
                return _callOptions;
            }
        }

        public XpaCore.CommonTier.LoneWorker LoneWorker
        {
            set
            {
                _loneWorker = value;
            }
            get
            {
                return _loneWorker;
            }
        }

        public XpaCore.CommonTier.DataParams DataParams
        {
            set
            {
                _dataParams = value;
            }
            get
            {
                return _dataParams;
            }
        }

        public XpaCore.CommonTier.DialStrings DialStrings
        {
            set
            {
                _dialStrings = value;
            }
            get
            {
                return _dialStrings;
            }
        }

        /// <summary>
        /// Assigning here also changes which object ResetOnTierChange acts on, because that method
        /// reads through this property rather than the field.
        /// </summary>
        public clsKeySettings KeySettings
        {
            set
            {
                _keySettings = value;
            }
            get
            {
                return _keySettings;
            }
        }

        public T8200.clsAlphaLabelUtil AlphaLabelUtil
        {
            set
            {
                // Replacing the alpha label helper does not touch _gps, so after this setter runs,
                // AlphaLabelUtil and the helper that was passed to the GPS settings can be two
                // different objects.
                _alphaLabels = value;
            }
            get
            {
                return _alphaLabels;
            }
        }

        public XpaCore.CommonTier.DmrConventional.DmrConventionalChannels DmrConventionalChannels
        {
            set
            {
                _dmrConvChannels = value;
            }
            get
            {
                return _dmrConvChannels;
            }
        }

        public XpaCore.CommonTier.DmrConventional.DmrConventionalProfiles DmrConventionalProfiles
        {
            set
            {
                _dmrConvProfiles = value;
            }
            get
            {
                return _dmrConvProfiles;
            }
        }

        public XpaCore.CommonTier.MptDmrTrunking.DmrEncryption DmrEncryption
        {
            set
            {
                _dmrEncryption = value;
            }
            get
            {
                return _dmrEncryption;
            }
        }

        /// <summary>
        /// Get-only: the fleet identity created at construction cannot be replaced from outside,
        /// and no code in this class reassigns it, so the same instance is returned for the
        /// object's lifetime. The other get-only properties below follow the same rule.
        /// </summary>
        public clsFleetIdentity FleetIdentity
        {
            get { return _fleetIdentity; }
        }

        public T8200.clsFleetParameters FleetParameters
        {
            get { return _fleetParameters; }
        }

        public clsNetworkIdentity NetworkIdentity
        {
            get { return _networkIdentity; }
        }

        /// <summary>
        /// TrunkedNetworks and TrunkedChannels are separate, independently settable helpers;
        /// replacing one does not replace the other.
        /// </summary>
        public clsTrunkedNetworks TrunkedNetworks
        {
            set
            {
                _trunkedNetworks = value;
            }
            get
            {
                return _trunkedNetworks;
            }
        }

        public clsTrunkedChannels TrunkedChannels
        {
            set
            {
                _trunkedChannels = value;
            }
            get
            {
                return _trunkedChannels;
            }
        }

        public clsAcquisition Acquisition
        {
            get { return _acquisition; }
        }

        /// <summary>
        /// The setter can replace the instance built in the constructor; this class does not pass
        /// _alphaLabels to a replacement, so the caller decides what that object holds.
        /// </summary>
        public T8200.clsGps Gps
        {
            set
            {
                _gps = value;
            }
            get
            {
                return _gps;
            }
        }

        /// <summary>
        /// The CIB table, data settings and serial port settings that follow are get-only, so their
        /// construction-time instances are fixed.
        /// </summary>
        public T8200.clsCIB CibTable
        {
            get { return _cibTable; }
        }

        public T8200.clsData Data
        {
            get { return _data; }
        }

        public T8200.clsSerialPortSettings SerialPortSettings
        {
            get { return _serialPortSettings; }
        }

        /// <summary>
        /// Exposed under the name MenuEdit although it holds a clsMenu;
        /// clsMenu.IsScanningEnableableViaMenu calls IsMenuActionEnabled through
        /// TierSupport.gobjLocalTier.MenuEdit.
        /// </summary>
        public clsMenu MenuEdit
        {
            set
            {
                _menu = value;
            }
            get
            {
                return _menu;
            }
        }

        public clsTrunkedChannelProfiles TrunkedChannelProfiles
        {
            get { return _trunkedChannelProfiles; }
        }

        public T8200.clsSubAudSignalling SubAudSignalling
        {
            get { return _subAudSignalling; }
        }

        /// <summary>
        /// Returns the cls16WaySelector field under the name Selectors; the trunked and
        /// conventional selector helpers have their own properties, and only the trunked one is
        /// settable.
        /// </summary>
        public T8200.cls16WaySelector Selectors
        {
            get { return _16WaySelector; }
        }

        public TrunkedSelectors TrunkedSelectors
        {
            set
            {
                _trunkedSelectors = value;
            }
            get
            {
                return _trunkedSelectors;
            }
        }

        public ConventionalSelectors ConventionalSelectors
        {
            get { return _conventionalSelectors; }
        }

        public Startup Startup
        {
            get { return _startup; }
        }

        public clsBirdie Birdie
        {
            get { return _birdie; }
        }

        public XpaCore.CommonTier.IPAddressUtil IPAddressUtil
        {
            get { return _ipAddressUtil; }
        }

        public T8200.clsWifi Wifi
        {
            get { return _wifi; }
        }

        public T8200.clsRemoteUpdate RemoteUpdate
        {
            get { return _remoteUpdate; }
        }

        public T8200.clsControlHeadBase ControlHead
        {
            get { return _controlHead; }           
        }

        /// <summary>
        /// clsMenu calls ValidateSubscribeAllMenuItemChecked on a RadioUnitId read through
        /// TierSupport.gobjLocalTier before the register-all-service menu item can be enabled.
        /// </summary>
        public clsRadioUnitId RadioUnitId
        {
            set
            {
                _radioUnitId = value;
            } 
            get
            {
                return _radioUnitId;
            }
        }

        public Matrix Matrix
        {
            set
            {
                _matrix = value;
            }
            get
            {
                return _matrix;
            }
        }

        public DmrWorkgroups DmrWorkgroups
        {
            set
            {
                _dmrWorkgroups = value;
            }
            get
            {
                return _dmrWorkgroups;
            }
        }

        public DmrZones DmrZones
        {
            set
            {
                _dmrZones = value;
            }
            get
            {
                return _dmrZones;
            }
        }

        public DmrAssignments DmrAssignments
        {

            set
            {
                _dmrAssignments = value;
            }
            get
            {
                return _dmrAssignments;
            }
        }

        /// <summary>
        /// Ptt is read/write, while TrunkedPresetCalls, ScanGroups, ProgrammableIO and
        /// HuntingParameters around it are get-only.
        /// </summary>
        public T8200.Ptt Ptt
        {
            set
            {
                _ptt = value;
            }
            get
            {
                return _ptt;
            }
        }

        public TrunkedPresetCalls TrunkedPresetCalls
        {
            get { return _trunkedPresetCalls; }
        }

        public XpaCore.CommonTier.UserInterface.Tones Tones
        {
            set 
            { 
                _tones = value; 
            }
            get 
            { 
                return _tones; 
            }
        }

        public ScanGroups ScanGroups
        {
            get { return _scanGroups; }
        }

        public DmrWorkgroupsSubscriptions DmrWorkgroupSubscriptions
        {
            set
            {
                _workgroupSubscriptions = value;
            }
            get
            {
                return _workgroupSubscriptions;
            }
        }

        public ProgrammableIO ProgrammableIO
        {
            get { return _progIO; }
        }

        public TrunkedUserInterface TrunkedUserInterface
        {
            set
            {
                _trunkedUserInterface = value;
            }
            get
            {
                return _trunkedUserInterface;
            }
        }

        public HuntingParameters HuntingParameters
        {
            get { return _huntingParameters; }
        }

        /// <summary>
        /// The DMRType99 helper is exposed under the name Type99 and cannot be replaced.
        /// </summary>
        public DMRType99 Type99
        {
            get { return _type99; }
        }


        /// <summary>
        /// clsMenu asks a Bluetooth helper read through TierSupport.gobjLocalTier to approve every
        /// menu item change before its other rules run.
        /// </summary>
        public XpaCore.CommonTier.Bluetooth Bluetooth
        {
            set { _bluetooth = value; }
            get { return _bluetooth; }
        }

        public MDC1200 MDC1200
        {
            get { return _mdc1200; }
        }

        public XpaCore.CommonTier.CustomStrings CustomStringUtil
        {
            get { return _customStringUtil; }
        }

        /// <summary>
        /// Holds a T8200.ChannelProfilesBase under the name Networks, separate from
        /// TrunkedNetworks.
        /// </summary>
        public T8200.ChannelProfilesBase Networks
        {
            set
            {
                _networks = value;
            }
            get
            {
                return _networks;
            }
        }

        public XpaCore.CommonTier.FccCompliance Compliance
        {
            set
            {
                _compliance = value;
            }
            get
            {
                return _compliance;
            }
        }

        /// <summary>
        /// Conventional zones are get-only, while the conventional channel helper just below can be
        /// replaced through its setter.
        /// </summary>
        public T8200.clsZones ConventionalZones
        {
            get { return _conventionalZones; }
        }

        public T8200.clsChannelUtils ConventionalChannels
        {
            set
            {
                _conventionalChannels = value;
            }
            get
            {
                return _conventionalChannels;
            }
        }

        public XpaCore.CommonTier.ScanLabels ScanLabels
        {
            set
            {
                _scanLabels = value;
            }
            get
            {
                return _scanLabels;
            }
        }

        /// <summary>
        /// The four helpers declared at the top of the class are exposed here, and all four have
        /// setters.
        /// </summary>
        public XpaCore.CommonTier.UserInterface.MptDmrIdleDisplay MptDmrIdleDisplay
        {
            set
            {
                _mptDmrIdleDisplay = value;
            }
            get
            {
                return _mptDmrIdleDisplay;
            }
        }

        public XpaCore.CommonTier.CommonBackwardsCompatibility BackwardsCompatibility
        {
            set
            {
                _backwardsCompatibility = value;
            }
            get
            {
                return _backwardsCompatibility;
            }
        }

        public T8200.clsMPTStatusMsg MptStatusMessages
        {
            set
            {
                _clsMptStatusMsg = value;
            }
            get
            {
                return _clsMptStatusMsg;
            }
        }

        public XpaCore.CommonTier.Emergency Emergency
        {
            set
            {
                _emergency = value;
            }
            get
            {
                return _emergency;
            }
        }


        #endregion

    }
}
