/*
 * Holds one instance of each helper object a tier needs, from address book and channel handling
 * through PA speaker, emergency, hush and transmit timer. Every helper is created by a field
 * initializer except Clock, DataAcquisition and LocationServices. The constructor builds those
 * three from the alpha-label, IP-address, key-settings and menu instances. Each helper is exposed
 * through a property, and every property except CustomStringUtil has a setter that swaps in
 * another instance. ResetOnTierChange resets the function-key combo labels through KeySettings.
 */
using Types;
using XpaCore;
using Garteno.DataSchema;
using XpaCore.CommonTier;
using XpaCore.CommonTier.UserInterface;

namespace TxTriMode
{
	/// <summary>
	/// Declared with no access modifier, so it is internal to its assembly. Nothing in it is
	/// static, so two instances hold separate sets of helpers.
	/// </summary>
	class clsLocalTierSupport
	{
		/// <summary>
		/// The constructor runs after every field initializer. That is why the alpha-label,
		/// IP-address, key-settings and menu instances it passes already exist here.
		/// </summary>
		public clsLocalTierSupport()
		{
			// DataAcquisition, Clock and LocationServices are given the instances held at
			// construction time. Replacing AlphaLabelUtil, IPAddressUtil, KeySettings or Menu later
			// through their setters leaves them still using the earlier objects.
			_dataAcquisition = new DataAcquisition(_alphaLabelUtil, new DataAcquisitionDestination(_ipAddressUtil));
			_clock = new XpaCore.CommonTier.UserInterface.Clock(_keySettings, _menu, _alphaLabelUtil);
			_locationServices = new XpaCore.CommonTier.LocationServices(_alphaLabelUtil);
		}

		/// <summary>
		/// Reads KeySettings when called, so a replacement assigned through the setter is the one
		/// reset. Clock, by contrast, keeps the instance it was given at construction.
		/// </summary>
		public void ResetOnTierChange()
		{
            KeySettings.ResetFunctionKeyComboLabels();
        }

        #region subtier members
        #region Properties needed for mpt
        /// <summary>
        /// Every helper below follows one pattern: a private field, usually created inline, and a
        /// property whose setter stores the value with no check, so a null assigned is returned as
        /// is.
        /// </summary>
        private XpaCore.CommonTier.AddressBook _addressBook = new XpaCore.CommonTier.AddressBook();
        public XpaCore.CommonTier.AddressBook AddressBook
        {
            get
            {
                return _addressBook;
            }
            set
            {
                _addressBook = value;
            }
        }

        private XpaCore.CommonTier.AddressBookEntry _addressBookEntry = new XpaCore.CommonTier.AddressBookEntry();
        public XpaCore.CommonTier.AddressBookEntry AddressBookEntry
        {
            get
            {
                return _addressBookEntry;
            }
            set
            {
                _addressBookEntry = value;
            }
        }

        private AddressBookNokiaAnn _addressBookNokiaAnn = new AddressBookNokiaAnn();
        public AddressBookNokiaAnn AddressBookNokiaAnn
        {
            get
            {
                return _addressBookNokiaAnn;
            }
            set
            {
                _addressBookNokiaAnn = value;
            }
        }

        /// <summary>
        /// This type and the ones for AddressBookNokiaAnn, PASpeaker, ProgIO and RadioUnitId are
        /// named without a namespace, so they resolve from TxTriMode or one of the imported
        /// namespaces.
        /// </summary>
        private AddressBookPrefixIdent _addressBookPrefixIdent = new AddressBookPrefixIdent();
        public AddressBookPrefixIdent AddressBookPrefixIdent
        {
            get
            {
                return _addressBookPrefixIdent;
            }
            set
            {
                _addressBookPrefixIdent = value;
            }
        }


        /// <summary>
        /// The one field handed to all three helpers built in the constructor.
        /// </summary>
        private T8200.clsAlphaLabelUtil _alphaLabelUtil = new T8200.clsAlphaLabelUtil();
        public T8200.clsAlphaLabelUtil AlphaLabelUtil
        {
            get
            {
                return _alphaLabelUtil;
            }
            set
            {
                _alphaLabelUtil = value;
            }
        }
        
        private T8200.clsANN _ann = new T8200.clsANN();
        public T8200.clsANN Ann
        {
            get
            {
                return _ann;
            }
            set
            {
                _ann = value;
            }
        }

        private XpaCore.CommonTier.CommonBackwardsCompatibility _backwardsCompatibility = new XpaCore.CommonTier.CommonBackwardsCompatibility();
        public XpaCore.CommonTier.CommonBackwardsCompatibility BackwardsCompatibility
        {
            get
            {
                return _backwardsCompatibility;
            }
            set
            {
                _backwardsCompatibility = value;
            }
        }
        
        private XpaCore.CommonTier.Bluetooth _bluetooth = new XpaCore.CommonTier.Bluetooth();
        public XpaCore.CommonTier.Bluetooth Bluetooth
        {
            get
            {
                return _bluetooth;
            }
            set
            {
                _bluetooth = value;
            }
        }

        private XpaCore.CommonTier.UserInterface.CallQueue _callQueue = new XpaCore.CommonTier.UserInterface.CallQueue();
        public XpaCore.CommonTier.UserInterface.CallQueue CallQueue
        {
            get
            {
                return _callQueue;
            }
            set
            {
                _callQueue = value;
            }
        }
        
        private TM9000.clsChannelProfile _channelProfile = new TM9000.clsChannelProfile();
        public TM9000.clsChannelProfile ChannelProfile
        {
            get
            {
                return _channelProfile;
            }
            set
            {
                _channelProfile = value;
            }
        }

        private TM9000.clsChannels _channels = new TM9000.clsChannels();
        public TM9000.clsChannels Channels
        {
            get
            {
                return _channels;
            }
            set
            {
                _channels = value;
            }
        }


        private T8200.clsCIB _cib = new T8200.clsCIB();
        public T8200.clsCIB Cib
        {
            get
            {
                return _cib;
            }
            set
            {
                _cib = value;
            }
        }
        
        private TM9000.clsEncryption _encryption = new TM9000.clsEncryption();
        public TM9000.clsEncryption Encryption
        {
            get
            {
                return _encryption;
            }
            set
            {
                _encryption = value;
            }
        }

        /// <summary>
        /// Has no initializer; the constructor assigns it, after which the setter may replace it
        /// like any other helper.
        /// </summary>
        private XpaCore.CommonTier.UserInterface.Clock _clock;
        public XpaCore.CommonTier.UserInterface.Clock Clock
        {
            get
            {
                return _clock;
            }
            set
            {
                _clock = value;
            }
        }

        private TM9000.ControlChannelLists _controlChannelLists = new TM9000.ControlChannelLists();
        public TM9000.ControlChannelLists ControlChannelLists
        {
            get
            {
                return _controlChannelLists;
            }
            set
            {
                _controlChannelLists = value;
            }
        }


        private XpaCore.CommonTier.UserInterface.Covert _covert = new XpaCore.CommonTier.UserInterface.Covert();
        public XpaCore.CommonTier.UserInterface.Covert Covert
        {
            get
            {
                return _covert;
            }
            set
            {
                _covert = value;
            }
        }

        private T8200.clsControlHeadBase _controlHead = new T8200.clsControlHeadBase();
        public T8200.clsControlHeadBase ControlHead
        {
            get
            {
                return _controlHead;
            }
            set
            {
                _controlHead = value;
            }
        }

        private XpaCore.CommonTier.CustomerData _customerData = new XpaCore.CommonTier.CustomerData();
        public XpaCore.CommonTier.CustomerData CustomerData
        {
            get
            {
                return _customerData;
            }
            set
            {
                _customerData = value;
            }
        }

        private XpaCore.CommonTier.CustomStrings _customStringUtil = new XpaCore.CommonTier.CustomStrings();
        /// <summary>
        /// Read-only, so the instance created here is the only one this object ever returns from
        /// CustomStringUtil.
        /// </summary>
        public XpaCore.CommonTier.CustomStrings CustomStringUtil
        {
            get
            {
                return _customStringUtil;
            }
        }

        /// <summary>
        /// Has no initializer; the constructor assigns it, built from the alpha-label helper and a
        /// DataAcquisitionDestination wrapped around the IP-address helper.
        /// </summary>
        private XpaCore.CommonTier.DataAcquisition _dataAcquisition;
        public XpaCore.CommonTier.DataAcquisition DataAcquisition
        {
            get
            {
                return _dataAcquisition;
            }
            set
            {
                _dataAcquisition = value;
            }
        }

        private T8200.clsMPTDataParams _dataParams = new T8200.clsMPTDataParams();
        public T8200.clsMPTDataParams DataParams
        {
            get
            {
                return _dataParams;
            }
            set
            {
                _dataParams = value;
            }
        }

        private XpaCore.CommonTier.DialStrings _dialStrings = new XpaCore.CommonTier.DialStrings();
        public XpaCore.CommonTier.DialStrings DialStrings
        {
            get
            {
                return _dialStrings;
            }
            set
            {
                _dialStrings = value;
            }
        }

        private TM9000.clsDTMF _dtmf = new TM9000.clsDTMF();
        public TM9000.clsDTMF Dtmf
        {
            get
            {
                return _dtmf;
            }
            set
            {
                _dtmf = value;
            }
        }

        private XpaCore.CommonTier.Emergency _emergency = new XpaCore.CommonTier.Emergency();
        public XpaCore.CommonTier.Emergency Emergency
        {
            get
            {
                return _emergency;
            }
            set
            {
                _emergency = value;
            }
        }

        private TxDmr.clsFleetIdentity _fleetIdentity = new TxDmr.clsFleetIdentity();
        public TxDmr.clsFleetIdentity FleetIdentity
        {
            get
            {
                return _fleetIdentity;
            }
            set
            {
                _fleetIdentity = value;
            }
        }

        private T8200.clsFleetParameters _fleetParameters = new T8200.clsFleetParameters();
        public T8200.clsFleetParameters FleetParameters
        {
            get
            {
                return _fleetParameters;
            }
            set
            {
                _fleetParameters = value;
            }
        }

        private XpaCore.CommonTier.UserInterface.Hush _hush = new XpaCore.CommonTier.UserInterface.Hush();
        public XpaCore.CommonTier.UserInterface.Hush Hush
        {
            get
            {
                return _hush;
            }
            set
            {
                _hush = value;
            }
        }

        /// <summary>
        /// Reaches DataAcquisition only indirectly, inside the DataAcquisitionDestination built in
        /// the constructor.
        /// </summary>
        private XpaCore.CommonTier.IPAddressUtil _ipAddressUtil = new XpaCore.CommonTier.IPAddressUtil();
        public XpaCore.CommonTier.IPAddressUtil IPAddressUtil
        {
            get
            {
                return _ipAddressUtil;
            }
            set
            {
                _ipAddressUtil = value;
            }
        }

		/// <summary>
		/// Typed as this namespace's FunctionKeySettings, so its validation and combo overrides are
		/// what callers of KeySettings get. ResetOnTierChange also goes through this property.
		/// </summary>
		private FunctionKeySettings _keySettings = new FunctionKeySettings();
        public FunctionKeySettings KeySettings
        {
            get
            {
                return _keySettings;
            }
            set
            {
                _keySettings = value;
            }
        }

        /// <summary>
        /// Has no initializer; the constructor assigns it, using the alpha-label helper.
        /// </summary>
        private XpaCore.CommonTier.LocationServices _locationServices;
        public XpaCore.CommonTier.LocationServices LocationServices
        {
            get
            {
                return _locationServices;
            }
            set
            {
                _locationServices = value;
            }
        }

        private XpaCore.CommonTier.LoneWorker _loneWorker = new XpaCore.CommonTier.LoneWorker();
        public XpaCore.CommonTier.LoneWorker LoneWorker
        {
            get
            {
                return _loneWorker;
            }
            set
            {
                _loneWorker = value;
            }
        }


		/// <summary>
		/// Typed as this namespace's Menu subclass. Because the property shares its type's name, C#
		/// resolves Menu to the type in declarations and to the property in member access.
		/// </summary>
		private Menu _menu = new Menu();
		public Menu Menu
		{
			get
			{
				return _menu;
			}
			set
			{
				_menu = value;
			}
		}

		private XpaCore.CommonTier.UserInterface.MptDmrIdleDisplay _mptDmrIdleDisplay = new XpaCore.CommonTier.UserInterface.MptDmrIdleDisplay();
		public XpaCore.CommonTier.UserInterface.MptDmrIdleDisplay MptDmrIdleDisplay
		{
			get
			{
				return _mptDmrIdleDisplay;
			}
			set
			{
				_mptDmrIdleDisplay = value;
			}
		}

		/// <summary>
		/// A separate object from the one exposed as TrunkedNetwork below; the field is singular
		/// while the property is plural.
		/// </summary>
		private TxDmr.clsTrunkedNetworks _mptTrunkedNetwork = new TxDmr.clsTrunkedNetworks();
		public TxDmr.clsTrunkedNetworks MptTrunkedNetworks
		{
			get
			{
				return _mptTrunkedNetwork;
			}
			set
			{
				_mptTrunkedNetwork = value;
			}
		}

		/// <summary>
		/// Exposed as TrunkedNetwork rather than under its field's name, so callers must use that
		/// property name.
		/// </summary>
		private XpaCore.CommonTier.P25Trunked _p25Trunked = new XpaCore.CommonTier.P25Trunked();
		public XpaCore.CommonTier.P25Trunked TrunkedNetwork
		{
			get
			{
				return _p25Trunked;
			}
			set
			{
				_p25Trunked = value;
			}
		}


		private PASpeaker _paSpeaker = new PASpeaker();
		public PASpeaker PASpeaker
		{
			get
			{
				return _paSpeaker;
			}
			set
			{
				_paSpeaker = value;
			}
		}

        private ProgIO _progIO = new ProgIO();
        public ProgIO ProgIO
        {
            get
            {
                return _progIO;
            }
            set
            {
                _progIO = value;
            }
        }

        private T8200.Ptt _ptt = new T8200.Ptt();
        public T8200.Ptt Ptt
        {
            get
            {
                return _ptt;
            }
            set
            {
                _ptt = value;
            }
        }

		private RadioUnitId _radioUnitId = new RadioUnitId();
        public RadioUnitId RadioUnitId
		{
			get
			{
				return _radioUnitId;
			}
			set
			{
				_radioUnitId = value;
			}
		}

		private TM9000.clsRepeaterNetwork _repeaterNetwork = new TM9000.clsRepeaterNetwork();
		public TM9000.clsRepeaterNetwork RepeaterNetwork
		{
			get
			{
				return _repeaterNetwork;
			}
			set
			{
				_repeaterNetwork = value;
			}
		}

		private XpaCore.CommonTier.Roles _roles = new XpaCore.CommonTier.Roles();
		public XpaCore.CommonTier.Roles Roles
		{
			get
			{
				return _roles;
			}
			set
			{
				_roles = value;
			}
		}

        private TM9000.clsScanGroups _scangroups = new TM9000.clsScanGroups();
        public TM9000.clsScanGroups ScanGroups
        {
            get
            {
                return _scangroups;
            }
            set
            {
                _scangroups = value;
            }
        }

        private XpaCore.CommonTier.SecurityPinCode _securityPinCode = new XpaCore.CommonTier.SecurityPinCode();
        public XpaCore.CommonTier.SecurityPinCode SecurityPinCode
        {
            get
            {
                return _securityPinCode;
            }
            set
            {
                _securityPinCode = value;
            }
        }

        private T8200.clsStatusLists _statusLists = new T8200.clsStatusLists();
        public T8200.clsStatusLists StatusLists
        {
            get
            {
                return _statusLists;
            }
            set
            {
                _statusLists = value;
            }
        }

        private XpaCore.CommonTier.UserInterface.Tones _tones = new XpaCore.CommonTier.UserInterface.Tones();
        public XpaCore.CommonTier.UserInterface.Tones Tones
        {
            get
            {
                return _tones;
            }
            set
            {
                _tones = value;
            }
        }

		private XpaCore.CommonTier.UserInterface.TransmitTimer _transmitTimer = new XpaCore.CommonTier.UserInterface.TransmitTimer();
		public XpaCore.CommonTier.UserInterface.TransmitTimer TransmitTimer
		{
			get
			{
				return _transmitTimer;
			}
			set
			{
				_transmitTimer = value;
			}
		}
        #endregion

        #endregion
    }
}
