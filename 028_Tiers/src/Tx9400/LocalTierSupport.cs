/*
 * Bundles one instance of each per-feature helper used for this terminal tier and exposes each one
 * through a property. Most helpers are created by field initializers. Clock, Gps and
 * VoiceAnnunciation are created in the constructor because they are given the KeySettings, Menu
 * and alpha label helper instances held in other fields. Unqualified Menu, Specifications,
 * ScanGroups and P25Trunked resolve to the subclasses in this namespace, while the other helpers
 * are named from other tier namespaces. Most properties can be replaced through setters, and
 * several have only getters.
 */
using XpaCore.CommonTier;
using GlobalDefines = Types.GlobalDefines;
using XpaCore.CommonTier.UserInterface;


namespace Tiers.Tx9400
{
	internal class LocalTierSupport
	{
		private XpaCore.CommonTier.UserInterface.Audio _audio = new XpaCore.CommonTier.UserInterface.Audio();
		/// <summary>
		/// Left unassigned here; the constructor builds it after _settings, _menu and
		/// _alphaLabelUtil have been set by their initializers.
		/// </summary>
		private XpaCore.CommonTier.UserInterface.Clock _clock;
		private XpaCore.CommonTier.CommonBackwardsCompatibility _backwardsCompatibility = new CommonBackwardsCompatibility();
		private Tiers.Tx9100.Channels _channels = new Tiers.Tx9100.Channels();
		private Tiers.Tx9100.Dtmf _dtmf = new Tiers.Tx9100.Dtmf();
		private KeySettings _settings = new KeySettings();
		private Menu _menu = new Menu();
		private Specifications _specifications = new Specifications();
		private ChannelProfiles _channelProfiles = new ChannelProfiles();
		private Tiers.Tx9100.ControlChannelLists _controlChannelLists = new Tiers.Tx9100.ControlChannelLists();
		private XpaCore.CommonTier.CustomStrings _customStringUtil = new XpaCore.CommonTier.CustomStrings();
		private ScanGroups _scanGroups = new ScanGroups();
		private Tiers.TxDmr.Birdie _birdie = new Tiers.TxDmr.Birdie();
		private XpaCore.CommonTier.IPAddressUtil _ipAddressUtils = new XpaCore.CommonTier.IPAddressUtil();
		private Tiers.T8200.clsWifi _wifi = new Tiers.T8200.clsWifi();
		private Tiers.T8200.Otap _otap = new Tiers.T8200.Otap();
		private Tiers.T8200.clsAlphaLabelUtil _alphaLabelUtil = new Tiers.T8200.clsAlphaLabelUtil();
		private Tiers.T8200.clsCIB _CIB = new Tiers.T8200.clsCIB();
		private P25Trunked _p25Trunked = new P25Trunked();
		private Tiers.T8200.clsNetworkAddressTranslation _networkAddressTranslation = new Tiers.T8200.clsNetworkAddressTranslation();
		private Tiers.T8200.clsSerialPortSettings _serialPortSettings = new Tiers.T8200.clsSerialPortSettings();
		private XpaCore.CommonTier.Emergency _emergency = new XpaCore.CommonTier.Emergency();
		private Tiers.T8200.Ptt _ptt = new Tiers.T8200.Ptt();
		/// <summary>
		/// Built in the constructor from _alphaLabelUtil, in the same way as _clock and
		/// _voiceAnnunciation.
		/// </summary>
		private Tiers.T8200.clsGps _gps;
		private Tiers.Tx9100.PatchKeys _patchKeys = new Tiers.Tx9100.PatchKeys();
		private XpaCore.CommonTier.Bluetooth _bluetooth = new XpaCore.CommonTier.Bluetooth();
		private XpaCore.CommonTier.RadioSpecifications _radioSpecs = new XpaCore.CommonTier.RadioSpecifications();
		private XpaCore.CommonTier.LoneWorker _loneWorker = new XpaCore.CommonTier.LoneWorker();
		private Tiers.Tx9100.EsnBackwardsCompatibility _esnBackwardsCompatibility = new Tiers.Tx9100.EsnBackwardsCompatibility();
		private Tiers.Tx9100.RepeaterNetwork _repeaterNetwork = new Tiers.Tx9100.RepeaterNetwork();
		private Tiers.T8200.clsStatusLists _statusLists = new Tiers.T8200.clsStatusLists();
		private XpaCore.CommonTier.UserInterface.Tones _tones = new Tones();
		private Tiers.Tx9100.Encryption _encryption = new Tiers.Tx9100.Encryption();
		private Tiers.Tx9100.Zones _zones = new Tiers.Tx9100.Zones();
		private Tiers.T8200.PASpeaker _paSpeaker = new Tiers.T8200.PASpeaker();
		private XpaCore.CommonTier.VoiceAnnunciations _voiceAnnunciation;

		public LocalTierSupport()
		{
			// C# field initializers cannot refer to other instance fields, so the helpers that
			// take _settings, _menu or _alphaLabelUtil are created here, after those initializers
			// have already run.
			_clock = new Clock(_settings, _menu, _alphaLabelUtil);
			_gps = new Tiers.T8200.clsGps(_alphaLabelUtil);
			_voiceAnnunciation = new VoiceAnnunciations(_settings, _menu);
		}

    /// <summary>
    /// Called when the terminal type is changed in TierList. Can be used to reset this Tier's members to default state.
    /// </summary>
    public void ResetOnTierChange()
    {
      // No helper field is replaced here, so every property returns the same instance before and
      // after a tier change.
      KeySettings.ResetFunctionKeyComboLabels();
    }

		public Audio Audio
		{
			get
			{
				return _audio;
			}
			// Setters do no null check, so assigning null makes this getter return null to every
			// later caller.
			set
			{
				_audio = value;
			}
		}

		public CommonBackwardsCompatibility BackwardsCompatibility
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

    public Tiers.Tx9100.Channels Channels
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

		public Tiers.Tx9100.Dtmf Dtmf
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

    public RadioSpecifications RadioSpecifications
		{
			get
			{
				return _radioSpecs;
			}
			set
			{
				_radioSpecs = value;
			}
		}

		/// <summary>
		/// Has no setter, so the instance created with the field stays for the lifetime of this
		/// object.
		/// </summary>
		public Tiers.T8200.clsCIB CibTable
		{
			get
			{
				return _CIB;
			}
		}

		/// <summary>
		/// Resolves to the Tx9400 Menu subclass, which refuses to enable the items in its
		/// unsupported list outside alpha builds and tri-mode tiers.
		/// </summary>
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

    public XpaCore.CommonTier.VoiceAnnunciations VoiceAnnunciation
		{
			get
			{
				return _voiceAnnunciation;
			}
			set
			{
				_voiceAnnunciation = value;
			}
		}

    /// <summary>
    /// A replacement Clock is tied to the KeySettings, Menu and AlphaLabelUtil held here only if
    /// the caller built it from them.
    /// </summary>
    public XpaCore.CommonTier.UserInterface.Clock Clock
    {
      get { return _clock; }
      set { _clock = value; }
    }

    /// <summary>
    /// Clock and VoiceAnnunciation were given the instance held at construction, and assigning a
    /// new one here is not passed on to them.
    /// </summary>
    public KeySettings KeySettings
		{
			get
			{
				return _settings;
			}
			set
			{
				_settings = value;
			}
		}

		/// <summary>
		/// Read-only. The Specifications constructor builds its standard-terminal limit table once,
		/// so every caller shares that one table.
		/// </summary>
		public Specifications Specifications
		{
			get
			{
				return _specifications;
			}
		}

		public ChannelProfiles ChannelProfiles
		{
			get
			{
				return _channelProfiles;
			}
			set
			{
				_channelProfiles = value;
			}
		}

    public Tiers.Tx9100.ControlChannelLists ControlChannelLists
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

		public CustomStrings CustomStringUtil
		{
			get
			{
				return _customStringUtil;
			}
		}

		/// <summary>
		/// Resolves to the Tx9400 ScanGroups, which copies the global scanning threshold into
		/// groups marked to use it.
		/// </summary>
		public ScanGroups ScanGroups
		{
			get
			{
				return _scanGroups;
			}
			set
			{
				_scanGroups = value;
			}
		}

		public Tiers.TxDmr.Birdie Birdie
		{
			get
			{
				return _birdie;
			}
		}

		public IPAddressUtil IPAddressUtil
		{
			get
			{
				return _ipAddressUtils;
			}
		}

		public Tiers.T8200.clsWifi Wifi
		{
			get
			{
				return _wifi;
			}
		}

		public Tiers.T8200.Otap Otap
		{
			get
			{
				return _otap;
			}
			set
			{
				_otap = value;
			}
		}

		/// <summary>
		/// Clock and Gps were given the instance held at construction, and assigning a new one here
		/// is not passed on to them.
		/// </summary>
		public Tiers.T8200.clsAlphaLabelUtil AlphaLabelUtil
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

		/// <summary>
		/// Exposes the Tx9400 P25Trunked subclass, which adds the phase 2 operation checks, under a
		/// name that differs from its type.
		/// </summary>
		public P25Trunked TrunkedNetwork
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

		public Tiers.T8200.clsNetworkAddressTranslation NetworkAddressTranslation
		{
			get
			{
				return _networkAddressTranslation;
			}
		}

		public Tiers.T8200.clsSerialPortSettings SerialPortSettings
		{
			get
			{
				return _serialPortSettings;
			}
			set
			{
				_serialPortSettings = value;
			}
		}

		public Emergency Emergency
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

		public Tiers.T8200.Ptt Ptt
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

		public Tiers.T8200.clsGps Gps
		{
			get
			{
				return _gps;
			}
			set
			{
				_gps = value;
			}
		}

		public Tiers.Tx9100.PatchKeys PatchKeys
		{
			get
			{
				return _patchKeys;
			}
		}

    public Bluetooth Bluetooth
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

    public LoneWorker LoneWorker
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

    public Tiers.Tx9100.EsnBackwardsCompatibility EsnBackwardsCompatibility
		{
			get
			{
				return _esnBackwardsCompatibility;
			}
			set
			{
				_esnBackwardsCompatibility = value;
			}
		}

    public Tiers.Tx9100.RepeaterNetwork RepeaterNetwork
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

		public Tiers.T8200.clsStatusLists StatusLists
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

		public Tones Tones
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

		public Tiers.Tx9100.Encryption Encryption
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

		public Tiers.Tx9100.Zones Zones
		{
			get
			{
				return _zones;
			}
			set
			{
				_zones = value;
			}
		}

		public Tiers.T8200.PASpeaker PASpeaker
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
	}
}
