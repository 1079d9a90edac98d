#region Using statements

using System;
using Types;
using XpaCore;
using Tiers.CalTmaTpa;

#endregion

namespace Tiers.CalTmbTpd
{
	/// <summary>
	/// The calibration tier of the TMB and TPD radios. It handles their own screens and triggers and
	/// hands everything else, mapping IDs included, to the TMA/TPA calibration tier, its delegate.
	/// </summary>
	public class clsCalTmbTpdTier : ICalTier, Itier, IDisposable, IcalParamOwner
	{
		#region Fields
		IproviderOwner _provOwner;
		ItierUserInterface _userInterface;
		ItierValidator _tierValidator;
		ITransMessage _msg;
		ItierInfo _tierInfo;
		IcalParameters _calibrationParameters;
		IBandLimits _bandLimits;
		ICalTier _delegateTier;
		Ivalidator _validator;
		private string _tierName = string.Empty;

		/// <summary>
		/// The name the TMA/TPA calibration tier is created under.
		/// </summary>
		private const string DelegateTierName = "TMA STD";

		#endregion

		#region Properties

		public IcalParameters CalParameters {
			get {
				return _calibrationParameters;
			}
			set {
				_calibrationParameters = value;
			}
		}

		public IBandLimits BandLimits {
			get {
				return _bandLimits;
			}
			set {
				_bandLimits = value;
			}
		}
		#endregion Properties

		#region Methods

		/// <summary>
		/// The delegate knows the TMB and TPD models; it reads the band of this tier's data.
		/// </summary>
		public string GetDefaultHardwareId()
		{
			return _delegateTier.GetDefaultHardwareId();
		}

		#region Itier Members

		public bool Activate()
		{
			_provOwner.Initialize(this, _delegateTier);
			_tierValidator.Initialize(this, _delegateTier, _validator);
			_delegateTier.InitializeAsDelegate(this, _validator);
			TierSupport.ResetLocalTierSupport();
			return true;
		}

		public Iprovider CurrentProvider {
			get { return CurrentTierInfo.CurrentVersion.Provider; }
		}

		public ItierInfo CurrentTierInfo {
			get {
				return _tierInfo;
			}
			set {
				_tierInfo = value;
			}
		}

		public bool Initialize(string tierName, Ivalidator validator, ITransMessage messenger, ITierRepository tierRepository, bool isDelegate, string primaryTier)
		{
			_tierName = tierName;
			_msg = messenger;
			_provOwner = new clsCalTmbTpdProvOwn();
			_userInterface = new TierUI(tierRepository.SourceDatPath);
			_tierValidator = new clsCalTmbTpdTierValidator();
			_validator = validator;

			_delegateTier = (ICalTier)messenger.CreateTier(DelegateTierName);
			if (!_delegateTier.Initialize(DelegateTierName, validator, messenger, tierRepository, true, primaryTier)) {
				_delegateTier = null;
				return false;
			}

			// As the TMA/TPA tier: a delegate reads no providers and builds no parameters or band
			// limits, and still needs InitializeAsDelegate.
			if (!isDelegate) {
				if (!tierRepository.ReadProviders()) {
					return false;
				}
				_tierInfo = tierRepository.get_TierInfo(tierName);
				_userInterface.InitialiseUserInterface(this);
				_calibrationParameters = new clsCalibrationParameters(tierRepository.SourceDatPath, _tierInfo.ParameterFiles);
				_bandLimits = new BandLimits("TMBB12", "A4|B1|C0|D1|G2|H5|H6|H7|K5|H4|L3|C2|HB");
				_bandLimits.InitBandLimits(_calibrationParameters);
				// The delegate's own routines (its default hardware id) read them as well.
				_delegateTier.CalParameters = _calibrationParameters;
				_delegateTier.BandLimits = _bandLimits;
				return Activate();
			} else {
				return true;
			}
		}

		public string[] UserInterfaceDatFiles {
			get { return _delegateTier.UserInterfaceDatFiles; }
		}

		public void InitializeAsDelegate(Itier objTier, Ivalidator objValidator)
		{
			_tierValidator.Initialize(objTier, _delegateTier, objValidator);
			_provOwner.Initialize(objTier, _delegateTier);
			_delegateTier.InitializeAsDelegate(objTier, objValidator);
			TierSupport.ResetLocalTierSupport();
		}

		public ITransMessage Messenger {
			get { return _msg; }
		}

		public clsProgIODefs ProgIODefinitions {
			get { return null; }
		}

		public IproviderOwner ProviderOwner {
			get { return _provOwner; }
		}

		public string TierName {
			get { return _tierName; }
			set {
				_tierName = value;
			}
		}

		public void PreparePostTransferProcessing(ItierInfo sourceTierInfo, ItierInfo destTierInfo)
		{
		}

		public bool PostTransferProcessing(ItierInfo objSrcTier, ItierInfo objDestTier)
		{
			return true;
		}

		public ItierUserInterface UserInterface {
			get { return _userInterface; }
		}

		public ItierValidator Validator {
			get { return _tierValidator; }
		}

		public bool GenerateQuickRefCard(string strPath, int lngTierDeviceID = 0)
		{
			throw new NotSupportedException();
		}

		/// <summary>
		/// The tier has no mapping IDs of its own.
		/// </summary>
		public Itier TierByMappingID(int lngDataType)
		{
			return _delegateTier.TierByMappingID(lngDataType);
		}

		#endregion Itier Members
		#endregion


		#region IDisposable Support
		private bool disposedValue;

		protected virtual void Dispose(bool disposing)
		{
			if (!this.disposedValue) {
				if (disposing && _delegateTier != null) {
					_delegateTier.Dispose();
					_delegateTier = null;
					TierSupport.ResetLocalTierSupport();
				}
			}
			this.disposedValue = true;
		}

		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}

		#endregion

	}
}
