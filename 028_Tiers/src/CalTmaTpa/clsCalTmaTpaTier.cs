/*
 * Provides a calibration tier for a family of radio models. Initialize creates the provider owner,
 * user interface and validator. A standalone tier then reads the providers, loads its tier info,
 * calibration parameters and band limits, and calls Activate, which makes the tier its own
 * primary. A delegate tier instead waits for InitializeAsDelegate, which binds it to another tier
 * as primary. GetDefaultHardwareId builds a hardware ID from the primary tier's model name and the
 * band code selected in that tier's current provider.
 */
#region Using statements

using System;
using System.Collections.Generic;
using Garteno.Utilities;
using Types;
using XpaCore;
using System.Windows.Forms;
using TerminalSupportSoftwareResources;

#endregion

namespace Tiers.CalTmaTpa
{
	public class clsCalTmaTpaTier : ICalTier, Itier, IDisposable, IcalParamOwner
	{
		#region Fields
		IproviderOwner _provOwner;
		ItierUserInterface _userInterface;
		ItierValidator _tierValidator;
		ITransMessage _msg;
		ItierInfo _tierInfo;
		IcalParameters _calibrationParameters;
		IBandLimits _bandLimits;
		ICalTier _primaryTier;
		Ivalidator _validator;
		private string _tierName = string.Empty;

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
		/// Needs _primaryTier, so Activate or InitializeAsDelegate must run first. Unknown model
		/// names throw NotSupportedException.
		/// </summary>
		public string GetDefaultHardwareId()
		{
			// A delegate never sets its own band limits, so it uses the primary tier's. The stored
			// band field value is used as a combo box position to look up the band's code.
			string BandCode = (this.BandLimits ?? ((IcalParamOwner)_primaryTier).BandLimits).GetBandLimitsByComboBoxPosition(((IPartitionReader)_primaryTier.CurrentProvider).get_Field("Band_t9k_cal").get_ValueLong(1)).Code;
			switch (_primaryTier.CurrentTierInfo.TierName) {
				case "TPA":
					return "TPAB12-" + BandCode + "00";
				case "TMA STD":
					return "TMAB32-" + BandCode + "00";
				case "TMA TB":
					// For example, model "TMA TB" with band code "X" gives "TMAB33-X00".
					return "TMAB33-" + BandCode + "00";
				case "TMA HP":
					return "TMAB34-" + BandCode + "00";
				case "TMA HP TB":
					return "TMAB35-" + BandCode + "00";
				case "TMB":
					return "TMBB12-" + BandCode + "00";
				case "TMB TB":
					return "TMBB13-" + BandCode + "00";
				case "TMB HP":
					return "TMBB14-" + BandCode + "00";
				case "TPD":
					return "TPDB12-" + BandCode + "00";
				case "TPD IS 01":
					return "TPDB12-" + BandCode + "01";
				case "TPD IS 02":
					return "TPDB12-" + BandCode + "02";
				default:
					throw (new NotSupportedException(NotTranslated.cal_InvalidModel
					));
			}
		}

		#region ICalTier Members

		/// <summary>
		/// The table comes from the calibration parameters. A missing parameter name makes the
		/// dictionary indexer throw KeyNotFoundException.
		/// </summary>
		public string GetParameterForConnectedRadio(string tableName, string parameterName)
		{
			Dictionary<string, string> keyValuePair = _calibrationParameters.GetTableForConnectedRadio(this, tableName);
			return keyValuePair[parameterName];
		}

		#endregion

		#region Itier Members

		public bool Activate()
		{
			// Activate can only follow Initialize, which creates _provOwner and _tierValidator.
			_provOwner.Initialize(this, null);
			_tierValidator.Initialize(this, null, _validator);
			_primaryTier = this;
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
			_provOwner = new clsCalTmaTpaProvOwn();
			_userInterface = new TierUI(tierRepository.SourceDatPath);
			_tierValidator = new clsCalTmaTpaTierValidator();
			_validator = validator;

			// A delegate returns true without reading providers or loading parameters; its owner
			// then calls InitializeAsDelegate.
			if (!isDelegate) {
				if (!tierRepository.ReadProviders()) {
					return false;
				}
				_tierInfo = tierRepository.get_TierInfo(tierName);
				_userInterface.InitialiseUserInterface(this);
				// Band limits are built after the calibration parameters because InitBandLimits
				// reads from them.
				_calibrationParameters = new clsCalibrationParameters(tierRepository.SourceDatPath, _tierInfo.ParameterFiles);
				_bandLimits = new BandLimits("TMAB32", "A4|B1|C0|D1|G2|H5|H6|H7|K5|H4|L3|C2|HB");
				_bandLimits.InitBandLimits(_calibrationParameters);
				return Activate();
			} else {
				return true;
			}
		}

		public string[] UserInterfaceDatFiles {
			get { return new string[] { "TMA_STD_UI_U.dat","TMA_HP_UI_U.dat","TPA_UI_U.dat"
			                          }; }
		}

		public void InitializeAsDelegate(Itier objTier, Ivalidator objValidator)
		{
			// Relies on Initialize having already created _tierValidator and _provOwner; both are
			// bound to the primary tier instead of this one.
			_tierValidator.Initialize(objTier, null, objValidator);
			_provOwner.Initialize(objTier, null);
			_primaryTier = (ICalTier)objTier;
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

		#endregion Itier Members


		#region ICalTier Members

		public bool GenerateQuickRefCard(string strPath, int lngTierDeviceID = 0)
		{
			throw new NotSupportedException();
		}

		public Itier TierByMappingID(int lngDataType)
		{
			// The range includes both ends, so 800 and 999 return this tier, while 799 and 1000
			// return null.
			if ((lngDataType >= 800) && (lngDataType <= 999)) {
				return this;
			} else {
				return null;
			}
		}

		#endregion
		#endregion


		#region IDisposable Support
		private bool disposedValue;
		// To detect redundant calls

		protected virtual void Dispose(bool disposing)
		{
			// The guarded block is empty, so every call only sets the flag.
			if (!this.disposedValue) {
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
