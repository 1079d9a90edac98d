/*
 * Holds one shared set of helper objects for the tri-mode tier, reached through
 * TierSupport.gobjLocalTier, which builds it on first use. Most helpers come from field
 * initializers. The five that need other helpers are built in the constructor, which hands them
 * the same key settings, menu, alpha label and IP address instances that the properties here
 * return. Properties give read and write access to each helper. ResetLocalTierSupport drops the
 * whole set, while ResetOnTierChange only resets function-key combo labels.
 */
using XpaCore.CommonTier;
using XpaCore.CommonTier.UserInterface;
using Tiers.Tx9100;
using Tiers.T8200;
using XpaCore.Common.DirectHardware;
using Tiers.TxDmr;

namespace Tiers.TxTriMode
{
    /// <summary>
    /// Static access point for the single LocalTierSupport. FunctionKeySettings and
    /// Mpt1327Conversion reach the emergency, ANN, fleet identity and MPT network helpers through
    /// it.
    /// </summary>
    internal static class TierSupport
    {
        /// <summary>
        /// Null until gobjLocalTier is first read, and null again after ResetLocalTierSupport.
        /// </summary>
        private static LocalTierSupport _obj;

        public static LocalTierSupport gobjLocalTier
        {
            // The null-coalescing assignment builds the instance only when _obj is null, so
            // repeated reads return the same object until a reset.
            get { return _obj ?? (_obj = new LocalTierSupport()); }
        }

        /// <summary>
        /// After this, the next gobjLocalTier read constructs a new LocalTierSupport with fresh
        /// helpers. References taken from the old instance keep pointing at the old objects.
        /// </summary>
        public static void ResetLocalTierSupport()
        {
            _obj = null;
        }
    }

    internal class LocalTierSupport
    {
        /// <summary>
        /// These five are assigned in the constructor rather than inline because C# field
        /// initializers cannot read other instance fields, and each of the five needs one or more
        /// of the helpers below.
        /// </summary>
        private Clock _clock;
        private DataAcquisition _dataAcquisition;
        private LocationServices _locationServices;
        private TransmissionTagging _transmissionTagging;
        private VoiceAnnunciations _voiceAnnunciation;

        /// <summary>
        /// These initializers run before the constructor body, so _keySettings, _menu,
        /// _alphaLabelUtil and _ipAddressUtil already exist when the constructor passes them on.
        /// </summary>
        private AddressBook _addressBook = new AddressBook();
        private AddressBookEntry _addressBookEntry = new AddressBookEntry();
        private AddressBookNokiaAnn _addressBookNokiaAnn = new AddressBookNokiaAnn();
        private AddressBookPrefixIdent _addressBookPrefixIdent = new AddressBookPrefixIdent();
        private clsAlphaLabelUtil _alphaLabelUtil = new clsAlphaLabelUtil();
        private clsANN _ann = new clsANN();
        private CommonBackwardsCompatibility _backwardsCompatibility = new CommonBackwardsCompatibility();
        private Bluetooth _bluetooth = new Bluetooth();
        private CallQueue _callQueue = new CallQueue();
        private ChannelProfile _channelProfile = new ChannelProfile();
        private Channels _channels = new Channels();
        private clsCIB _cib = new clsCIB();
        private Encryption _encryption = new Encryption();
        private ControlChannelLists _controlChannelLists = new ControlChannelLists();
        private clsControlHeadBase _controlHead = new clsControlHeadBase();
        private CustomerData _customerData = new CustomerData();
        private CustomStrings _customStringUtil = new CustomStrings();
        private clsMPTDataParams _dataParams = new clsMPTDataParams();
        private DialStrings _dialStrings = new DialStrings();
        private Dtmf _dtmf = new Dtmf();
        private Emergency _emergency = new Emergency();
        private TxDmr.FleetIdentity _fleetIdentity = new TxDmr.FleetIdentity();
        private clsFleetParameters _fleetParameters = new clsFleetParameters();
        private TxDmr.HuntingParameters _huntingParameters = new TxDmr.HuntingParameters();
        private IPAddressUtil _ipAddressUtil = new IPAddressUtil();
        private FunctionKeySettings _keySettings = new FunctionKeySettings();
        private LoneWorker _loneWorker = new LoneWorker();
        private Menu _menu = new Menu();
        private Mpt1327Conversion _mpt1327Conversion = new Mpt1327Conversion();
        private MptDmrIdleDisplay _mptDmrIdleDisplay = new MptDmrIdleDisplay();
        private TxDmr.TrunkedNetworks _mptTrunkedNetwork = new TxDmr.TrunkedNetworks();
        private Otap _otap = new Otap();
        private P25Trunked _p25Trunked = new P25Trunked();
        private PASpeaker _paSpeaker = new PASpeaker();
        private ProgIO _progIO = new ProgIO();
        private Ptt _ptt = new Ptt();
        private RadioUnitId _radioUnitId = new RadioUnitId();
        private RepeaterNetwork _repeaterNetwork = new RepeaterNetwork();
        private Roles _roles = new Roles();
        private ScanGroups _scangroups = new ScanGroups();
        private SecurityPinCode _securityPinCode = new SecurityPinCode();
        private clsStatusLists _statusLists = new clsStatusLists();
        private Tones _tones = new Tones();
        private TransmitTimer _transmitTimer = new TransmitTimer();
        private clsSerialPortSettings _serialPortSettings = new clsSerialPortSettings();

        public LocalTierSupport()
        {
            // Clock and VoiceAnnunciations receive the same _keySettings and _menu objects that
            // the KeySettings and Menu properties return.
            _clock = new Clock(_keySettings, _menu, _alphaLabelUtil);
            // One _alphaLabelUtil instance goes to Clock, DataAcquisition, LocationServices and
            // TransmissionTagging, and one _ipAddressUtil goes to all three destination objects
            // made here. The destinations are not kept in fields of this class.
            _dataAcquisition = new DataAcquisition(_alphaLabelUtil, new DataAcquisitionDestination(_ipAddressUtil));
            _locationServices = new LocationServices(_alphaLabelUtil);
            _transmissionTagging = new TransmissionTagging(_alphaLabelUtil, new LocationReportDestination(_ipAddressUtil),
                new StartupMessageDestination(_ipAddressUtil));
            _voiceAnnunciation = new VoiceAnnunciations(_keySettings, _menu);
        }

        /// <summary>
        /// Only the function-key combo labels are reset on a tier change, and every other helper
        /// keeps its state. ResetLocalTierSupport, by contrast, discards the whole set.
        /// </summary>
        public void ResetOnTierChange()
        {
            KeySettings.ResetFunctionKeyComboLabels();
        }

        public AddressBook AddressBook
        {
            get { return _addressBook; }
            set { _addressBook = value; }
        }

        public AddressBookEntry AddressBookEntry
        {
            get { return _addressBookEntry; }
            set { _addressBookEntry = value; }
        }

        public AddressBookNokiaAnn AddressBookNokiaAnn
        {
            get { return _addressBookNokiaAnn; }
            set { _addressBookNokiaAnn = value; }
        }

        public AddressBookPrefixIdent AddressBookPrefixIdent
        {
            get { return _addressBookPrefixIdent; }
            set { _addressBookPrefixIdent = value; }
        }

        /// <summary>
        /// Setting a new instance does not rebuild Clock, DataAcquisition, LocationServices or
        /// TransmissionTagging, which were given the earlier one at construction.
        /// </summary>
        public clsAlphaLabelUtil AlphaLabelUtil
        {
            get { return _alphaLabelUtil; }
            set { _alphaLabelUtil = value; }
        }

        /// <summary>
        /// Ann backs the Nokia ANN fleet, unit ID and entry checks, and the ANN-to-MPT1327
        /// conversion, in Mpt1327Conversion.
        /// </summary>
        public clsANN Ann
        {
            get { return _ann; }
            set { _ann = value; }
        }

        public CommonBackwardsCompatibility BackwardsCompatibility
        {
            get { return _backwardsCompatibility; }
            set { _backwardsCompatibility = value; }
        }

        public Bluetooth Bluetooth
        {
            get { return _bluetooth;}
            set { _bluetooth = value; }
        }

        public CallQueue CallQueue
        {
            get { return _callQueue; }
            set { _callQueue = value; }
        }

        public ChannelProfile ChannelProfile
        {
            get { return _channelProfile; }
            set { _channelProfile = value; }
        }

        public Channels Channels
        {
            get { return _channels; }
            set { _channels = value; }
        }

        public clsCIB Cib
        {
            get { return _cib; }
            set { _cib = value; }
        }

        public Encryption Encryption
        {
            get { return _encryption; }
            set { _encryption = value; } 
        }

        /// <summary>
        /// Clock is built in the constructor from the key settings, menu and alpha label helpers. A
        /// replacement set here does not share them unless it was built with the same instances.
        /// </summary>
        public Clock Clock
        {
            get { return _clock; }
            set { _clock = value; }
        }

        public ControlChannelLists ControlChannelLists
        {
            get { return _controlChannelLists; }
            set { _controlChannelLists = value; }
        }

        public clsControlHeadBase ControlHead
        {
            get { return _controlHead; }
            set { _controlHead = value; }
        }

        public CustomerData CustomerData
        {
            get { return _customerData; }
            set { _customerData = value; }
        }

        /// <summary>
        /// Read-only, so the custom strings helper cannot be replaced after construction.
        /// </summary>
        public CustomStrings CustomStringUtil
        {
            get { return _customStringUtil; }
        }

        public DataAcquisition DataAcquisition
        {
            get { return _dataAcquisition; }
            set { _dataAcquisition = value; }
        }

        public clsMPTDataParams DataParams
        {
            get { return _dataParams; }
            set { _dataParams = value; }
        }

        public DialStrings DialStrings
        {
            get { return _dialStrings; }
            set { _dialStrings = value; }
        }

        public Dtmf Dtmf
        {
            get { return _dtmf; }
            set { _dtmf = value; }
        }

        /// <summary>
        /// FunctionKeySettings uses Emergency to check emergency and duress settings when the CCH
        /// emergency-group key action is chosen.
        /// </summary>
        public Emergency Emergency
        {
            get { return _emergency; }
            set { _emergency = value; }
        }

        /// <summary>
        /// FleetIdentity supplies the dialling scheme that Mpt1327Conversion uses to choose between
        /// the Nokia ANN path and the MPT1343 path.
        /// </summary>
        public TxDmr.FleetIdentity FleetIdentity
        {
            get { return _fleetIdentity; }
            set { _fleetIdentity = value; }
        }

        public clsFleetParameters FleetParameters
        {
            get { return _fleetParameters; }
            set { _fleetParameters = value; }
        }

        /// <summary>
        /// Read-only like CustomStringUtil, so the TxDmr hunting parameters helper stays fixed for
        /// this instance.
        /// </summary>
        public TxDmr.HuntingParameters HuntingParameters
        {
            get { return _huntingParameters;}
        }

        /// <summary>
        /// Setting a new instance does not re-create the destination objects that the constructor
        /// built with the earlier one.
        /// </summary>
        public IPAddressUtil IPAddressUtil
        {
            get { return _ipAddressUtil; }
            set { _ipAddressUtil = value; }
        }

        /// <summary>
        /// Clock and VoiceAnnunciations were built with the instance present at construction, and
        /// setting a new one here does not rebuild them.
        /// </summary>
        public FunctionKeySettings KeySettings
        {
            get { return _keySettings; }
            set { _keySettings = value; }
        }

        public LocationServices LocationServices
        {
            get { return _locationServices; }
            set { _locationServices = value; }
        }

        public LoneWorker LoneWorker
        {
            get { return _loneWorker; }
            set { _loneWorker = value; }
        }

        /// <summary>
        /// As with KeySettings, a replacement menu is not passed on to Clock or VoiceAnnunciations.
        /// </summary>
        public Menu Menu
        {
            get { return _menu; }
            set { _menu = value; }
        }

        public Mpt1327Conversion Mpt1327Conversion
        {
            get { return _mpt1327Conversion; }
            set { _mpt1327Conversion = value; }
        }

        public MptDmrIdleDisplay MptDmrIdleDisplay
        {
            get { return _mptDmrIdleDisplay; }
            set { _mptDmrIdleDisplay = value; }
        }

        /// <summary>
        /// Mpt1327Conversion reads the current network record number from this helper and uses it
        /// for MPT1343 checks and conversion.
        /// </summary>
        public TxDmr.TrunkedNetworks MptTrunkedNetworks
        {
            get { return _mptTrunkedNetwork; }
            set { _mptTrunkedNetwork = value; }
        }

        public Otap Otap
        {
            get { return _otap; }
            set { _otap = value; }
        }

        /// <summary>
        /// Exposes the P25Trunked helper under the name TrunkedNetwork; the MPT trunked networks
        /// helper is MptTrunkedNetworks.
        /// </summary>
        public P25Trunked TrunkedNetwork
        {
            get { return _p25Trunked; }
            set { _p25Trunked = value; }
        }

        public PASpeaker PASpeaker
        {
            get { return _paSpeaker; }
            set { _paSpeaker = value; }
        }

        public ProgIO ProgIO
        {
            get { return _progIO; }
            set { _progIO = value; }
        }

        public Ptt Ptt
        {
            get { return _ptt; }
            set { _ptt = value; }
        }

        public RadioUnitId RadioUnitId
        {
            get { return _radioUnitId; }
            set { _radioUnitId = value; }
        }

        public RepeaterNetwork RepeaterNetwork
        {
            get { return _repeaterNetwork; }
            set { _repeaterNetwork = value; }
        }

        public Roles Roles
        {
            get { return _roles; }
            set { _roles = value; }
        }

        public ScanGroups ScanGroups
        {
            get { return _scangroups; }
            set { _scangroups = value; }
        }

        public SecurityPinCode SecurityPinCode
        {
            get { return _securityPinCode; }
            set { _securityPinCode = value; }
        }

        public clsStatusLists StatusLists
        {
            get { return _statusLists; }
            set { _statusLists = value; }
        }

        public Tones Tones
        {
            get { return _tones; }
            set { _tones = value; }
        }

        public TransmissionTagging TransmissionTagging
        {
            get { return _transmissionTagging; }
            set { _transmissionTagging = value; }
        }

        public TransmitTimer TransmitTimer
        {
            get { return _transmitTimer; }
            set { _transmitTimer = value; }
        }

        /// <summary>
        /// Built in the constructor with the shared key settings and menu, so replacing it needs an
        /// instance built with those to keep them shared.
        /// </summary>
        public VoiceAnnunciations VoiceAnnunciation
        {
            get { return _voiceAnnunciation; }
            set { _voiceAnnunciation = value; }
        }

        public clsSerialPortSettings SerialPortSettings
        {
            get { return _serialPortSettings; }
            set { _serialPortSettings = value; }
        }
    }
}
