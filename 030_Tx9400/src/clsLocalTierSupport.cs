/*
 * Gathers one instance of each radio-feature helper for the Tx9400 tier (audio, channels, keys,
 * networking, GPS, encryption, zones and others) and exposes each through a property, so callers
 * share the same helper state. Every helper is created when the field initializers run, so each
 * getter returns a ready object until a setter replaces it. Some properties have setters that swap
 * in another helper, while others are read-only and keep their initial instance for the object's
 * lifetime. The only behavior beyond access is resetting the function-key combo labels when the
 * tier changes.
 */
using XpaCore.CommonTier;
using XpaCore.CommonTier.UserInterface;
using TM9000;
using T8200;
using TxDmr;
using clsZones = TM9000.clsZones;

namespace Tx9400
{
    internal class clsLocalTierSupport
    {
        /// <summary>
        /// Each helper is built here rather than on demand, so no getter has to check for null
        /// before first use; setters store the value as given.
        /// </summary>
        private Audio _audio = new Audio();
        private CommonBackwardsCompatibility _backwardsCompatibility = new CommonBackwardsCompatibility();
        private clsChannels _channels = new clsChannels();
        private clsDTMF _dtmf = new clsDTMF();
        private clsKeySettings _settings = new clsKeySettings();
        private clsMenu _menu = new clsMenu();
        private clsVoiceAnnunciation _voiceAnnunciation = new clsVoiceAnnunciation();
        private clsSpecifications _specifications= new clsSpecifications();
        private clsChannelProfiles _channelProfiles = new clsChannelProfiles();
        private ControlChannelLists _controlChannelLists = new ControlChannelLists();
        private CustomStrings _customStringUtil = new CustomStrings();
        private clsScanGroups _scanGroups = new clsScanGroups();
        private clsBirdie _birdie = new clsBirdie();     
        private IPAddressUtil _ipAddressUtils = new IPAddressUtil();
        private clsWifi _wifi = new clsWifi();
        private clsRemoteUpdate _remoteUpdate = new clsRemoteUpdate();
        private clsAlphaLabelUtil _alphaLabelUtil = new clsAlphaLabelUtil();
        private clsCIB _CIB = new clsCIB();
        private P25Trunked _p25Trunked = new P25Trunked();
        private clsNetworkAddressTranslation _networkAddressTranslation = new clsNetworkAddressTranslation();
        private clsSerialPortSettings _serialPortSettings = new clsSerialPortSettings();
        private Ptt _ptt = new Ptt();
        /// <summary>
        /// GPS gets its own fresh alpha-label helper, not the _alphaLabelUtil field below, so
        /// replacing AlphaLabelUtil later does not change the instance GPS holds.
        /// </summary>
        private clsGps _gps = new clsGps(new clsAlphaLabelUtil());
        private PatchKeys _patchKeys = new PatchKeys();
        private Bluetooth _bluetooth = new Bluetooth();
        private RadioSpecifications _radioSpecs = new RadioSpecifications();
        private LoneWorker _loneWorker = new LoneWorker();
        private EsnBackwardsCompatibility _esnBackwardsCompatibility = new EsnBackwardsCompatibility();
        private clsRepeaterNetwork _repeaterNetwork = new clsRepeaterNetwork();
        private clsStatusLists _statusLists = new clsStatusLists();
        private Tones _tones = new Tones();
        private clsEncryption _encryption = new clsEncryption();
        private clsZones _zones = new clsZones();

        /// <summary>
        /// Only the function-key combo labels are reset; every other helper keeps its state across
        /// a tier change. It goes through the KeySettings property, so it acts on whichever
        /// clsKeySettings was last assigned.
        /// </summary>
        public void ResetOnTierChange()
        {
            KeySettings.ResetFunctionKeyComboLabels();
        }

        public Audio Audio
        {
            get { return _audio; }
            set { _audio = value; }
        }

        public CommonBackwardsCompatibility BackwardsCompatibility
        {
            get { return _backwardsCompatibility; }
            set { _backwardsCompatibility = value; }
        }

        public clsChannels Channels
        {
            get { return _channels; }
            set { _channels = value; }
        }

        public clsDTMF Dtmf
        {
            get { return _dtmf; }
            set { _dtmf = value; }
        }

        public RadioSpecifications RadioSpecifications
        {
            get { return _radioSpecs; }
            set { _radioSpecs = value; }
        }

        /// <summary>
        /// Read-only and backed by _CIB, so the CIB helper cannot be replaced after construction.
        /// </summary>
        public clsCIB CibTable
        {
            get { return _CIB; }
        }

        public clsMenu Menu
        {
            get { return _menu; }
            set { _menu = value; }
        }

        public clsVoiceAnnunciation VoiceAnnunciation
        {
            get { return _voiceAnnunciation; }
        }

        /// <summary>
        /// Backed by _settings; a replacement set here is also what ResetOnTierChange resets.
        /// </summary>
        public clsKeySettings KeySettings
        {
            get { return _settings; }
            set { _settings = value; }
        }

        public clsSpecifications Specifications
        {
            get { return _specifications; }
        }

        public clsChannelProfiles ChannelProfiles
        {
            get { return _channelProfiles; }
            set { _channelProfiles = value; }
        }

        public ControlChannelLists ControlChannelLists
        {
            get { return _controlChannelLists; }
            set { _controlChannelLists = value; }
        }

        public CustomStrings CustomStringUtil
        {
            get { return _customStringUtil; }
        }

        public clsScanGroups ScanGroups
        {
            get { return _scanGroups; }
            set { _scanGroups = value; }
        }

        public clsBirdie Birdie
        {
            get { return _birdie; }
        }

        public IPAddressUtil IPAddressUtil
        {
            get { return _ipAddressUtils; }
        }

        public clsWifi Wifi
        {
            get { return _wifi; }
        }

        public clsRemoteUpdate RemoteUpdate
        {
            get { return _remoteUpdate; }
        }

        /// <summary>
        /// Assigning a new helper here does not reach the Gps helper, which was given its own
        /// instance at construction.
        /// </summary>
        public clsAlphaLabelUtil AlphaLabelUtil
        {
            get { return _alphaLabelUtil; }
            set { _alphaLabelUtil = value; }
        }

        /// <summary>
        /// Exposes the _p25Trunked helper under a different name; the getter and setter read and
        /// write that field directly.
        /// </summary>
        public P25Trunked TrunkedNetwork
        {
            get { return _p25Trunked; }
            set { _p25Trunked = value; }
        }

        public clsNetworkAddressTranslation NetworkAddressTranslation
        {
            get { return _networkAddressTranslation; }
        }

        public clsSerialPortSettings SerialPortSettings
        {
            get { return _serialPortSettings; }
        }

        public Ptt Ptt
        {
            get { return _ptt; }
            set { _ptt = value; }
        }

        public clsGps Gps
        {
            get { return _gps; }
            set { _gps = value; }
        }

        public PatchKeys PatchKeys
        {
            get { return _patchKeys; }
        }

        public Bluetooth Bluetooth
        {
            get { return _bluetooth; }
            set { _bluetooth = value; }
        }

        public LoneWorker LoneWorker
        {
            get { return _loneWorker; }
            set { _loneWorker = value; }
        }

        public EsnBackwardsCompatibility EsnBackwardsCompatibility
        {
            get { return _esnBackwardsCompatibility; }
            set { _esnBackwardsCompatibility = value; }
        }

        public clsRepeaterNetwork RepeaterNetwork
        {
            get { return _repeaterNetwork; }
            set { _repeaterNetwork = value; }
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

        public clsEncryption Encryption
        {
            get { return _encryption; }
            set { _encryption = value; }
        }

        public clsZones Zones
        {
            get { return _zones; }
            set { _zones = value; }
        }
    }
}
