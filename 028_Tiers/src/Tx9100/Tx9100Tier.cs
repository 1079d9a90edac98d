using System;
using System.Linq;
using Tiers.T8100;
using Types;
using Garteno.DataSchema;


namespace Tiers.Tx9100
{
	/// <summary>
	/// The tier controller for the programming of the Tx9100 tier
	/// </summary>
	public class Tx9100Tier : Itier, IDisposable
	{
		#region "Declarations"

		// Current object accessed throughout Tier
		private Itier _activeTier;

		// Reference to the tier delegate object.
		// This is the tier with validations etc.
		private Itier _delegateTier;

		// The provider owner.
		private IproviderOwner mobjProvOwner;

		// The user interface.
		private ItierUserInterface mobjUserInterface;

		// The tier validator.
		private ItierValidator mobjTierValidator;

		// The messenger.
		private ITransMessage mobjMsg;

		// Reference to the "current" validator.
		// This is consumed at various levels within the Validator, providerOwner etc.
		private Ivalidator mobjValidator;

		private string mstrTierName = string.Empty;

		// The tier information.
		private ItierInfo mobjTierInfo;

		// The current prog io definitions.
		private clsProgIODefs mobjCurrentProgIO;

		private Tx9100PostTransferProcessing _postTransferProcessing;

		#endregion

		#region "Constructors"
		public Tx9100Tier()
		{
			_postTransferProcessing = new Tx9100PostTransferProcessing();
		}

		#endregion

		#region "Public Methods"

		internal void SetDelegateTier(Itier delegateTier)
		{
			_delegateTier = delegateTier;
		}

		internal void SetPostTransferProcessing(Tx9100PostTransferProcessing postTransferProccessing)
		{
			_postTransferProcessing = postTransferProccessing;
		}

		/// <summary>
		/// Activate the tier
		/// </summary>
		/// <returns>True if the activation was a success and False otherwise.</returns>
		public bool Activate()
		{
			// Band limits are refreshed for this tier name before anything reads frequency ranges.
			mod9000BandLimits.UpdateBandLimits(mobjTierInfo.TierName);

			// The provider owner and validator get this tier as the primary. The delegate is then
			// told to act for this tier as well.
			mobjProvOwner.Initialize(this, _delegateTier);
			mobjTierValidator.Initialize(this, _delegateTier, mobjValidator);

			_delegateTier.InitializeAsDelegate(this, mobjValidator);

			TierSupport.gobjLocalTier.ResetOnTierChange(this);

			// The active tier is set last, after every step of activation has run.
			_activeTier = this;

			return true;
		}


		#region IprogIOOwner Members


		/// <summary>
		/// Gets the current provider.
		/// </summary>
		/// <value>The current provider.</value>
		public Iprovider CurrentProvider
		{
			// This throws if the tier info has not been set, which only happens in Initialize for
			// a non-delegate tier.
			get { return this.CurrentTierInfo.CurrentVersion.Provider; }
		}


		/// <summary>
		/// Gets or sets the current tier information.
		/// </summary>
		/// <value>The current tier information.</value>
		public ItierInfo CurrentTierInfo
		{
			get
			{
				return mobjTierInfo;
			}
			set
			{
				mobjTierInfo = value;
			}
		}


		/// <summary>
		/// Initializes the specified tier name.
		/// </summary>
		/// <param name="tierName">Name of the tier.</param>
		/// <param name="validator">The validator.</param>
		/// <param name="messenger">The messenger.</param>
		/// <param name="tierRepository">The tier repository.</param>
		/// <param name="isDelegate">Delegate Tier flag.</param>
		/// <param name="primaryTier">Name of the primary tier.</param>
		/// <returns></returns>
		public bool Initialize(string tierName, Ivalidator validator, ITransMessage messenger, ITierRepository tierRepository, bool isDelegate, string primaryTier)
		{
			bool blnReturn = false;

			mstrTierName = tierName;
			mobjMsg = messenger;
			// The band limits are built here and refreshed later in Activate with the tier name.
			mod9000BandLimits.InitBandLimits();

			mobjProvOwner = new Tx9100ProvOwn();
			mobjUserInterface = new XpaCore.TierUI(tierRepository.SourceDatPath);

			mobjTierValidator = new Tx9100TierValidator();

			// Only a primary tier of "TM9480" selects "TM9300" as the delegate. Every other
			// primary name gets "TM8200".
			string strTierName = (primaryTier == "TM9480") ? "TM9300" : "TM8200";
			_delegateTier = mobjMsg.CreateTier(strTierName);


			// The delegate is always initialized as a delegate. If that fails it is cleared, and
			// this tier reports failure before any provider is read.
			if (!_delegateTier.Initialize(strTierName, validator, messenger, tierRepository, true, primaryTier))
			{
				_delegateTier = null;
				return false;
			}
			mobjValidator = validator;

			// Only a non-delegate tier reads providers, loads its tier info and builds the UI. A
			// delegate gets these from the primary tier.
			if (!isDelegate)
			{
				if (!tierRepository.ReadProviders())
				{
					return false;
				}

				mobjTierInfo = tierRepository.get_TierInfo(mstrTierName);
			}

			if (!isDelegate)
			{
				if (!mobjUserInterface.InitialiseUserInterface(this))
				{
					return false;
				}
			}

			// if it is not a delegate then activate it 
			if (!isDelegate)
			{
				// A delegate is not activated here. Its primary calls InitializeAsDelegate
				// instead.
				blnReturn = Activate();
			}
			else
			{
				blnReturn = true;
			}

			// The prog IO definitions are created even after the steps above, but not on any early
			// return false.
			mobjCurrentProgIO = new clsProgIODefs();

			return blnReturn;
		}


		/// <summary>
		/// Gets the user interface dat files.
		/// </summary>
		/// <value>The user interface dat files.</value>
		public string[] UserInterfaceDatFiles
		{
			get
			{
				return new string[] { "TM9000_UI_U.dat", "TP9000_UI_U.dat" };
			}
		}


		/// <summary>
		/// Initializes as delegate.
		/// </summary>
		/// <param name="tier">The tier</param>
		/// <param name="validator">The validator.</param>
		public void InitializeAsDelegate(Itier tier, Ivalidator validator)
		{
			// The tier passed in, not this one, becomes the primary for the provider owner and
			// validator, and for the whole delegate chain.
			mobjProvOwner.Initialize(tier, _delegateTier);
			mobjTierValidator.Initialize(tier, _delegateTier, mobjValidator);

			// initialize the delegate...
			_delegateTier.InitializeAsDelegate(tier, mobjValidator);

			TierSupport.gobjLocalTier.ResetOnTierChange(tier);

			_activeTier = tier;
		}


		/// <summary>
		/// Gets the message transaction object.
		/// </summary>
		/// <value>The message transaction object.</value>
		public ITransMessage Messenger
		{
			get { return mobjMsg; }
		}


		/// <summary>
		/// Gets the prog IO definitions.
		/// </summary>
		/// <value>The prog IO definitions.</value>
		public clsProgIODefs ProgIODefinitions
		{
			get { return mobjCurrentProgIO; }
		}


		/// <summary>
		/// Gets the provider owner.
		/// </summary>
		/// <value>The provider owner.</value>
		public IproviderOwner ProviderOwner
		{
			get { return mobjProvOwner; }
		}


		/// <summary>
		/// Prepares the post transfer processing.
		/// </summary>
		/// <param name="sourceTierInfo">The source tier information.</param>
		/// <param name="destTierInfo">The destination tier information.</param>
		public void PreparePostTransferProcessing(ItierInfo sourceTierInfo, ItierInfo destTierInfo)
		{
			_delegateTier.PreparePostTransferProcessing(sourceTierInfo, destTierInfo);
			_postTransferProcessing.PreparePostTransferProcessing(sourceTierInfo, destTierInfo);
		}


		/// <summary>
		/// Performs the post transfer processing.
		/// </summary>
		/// <param name="sourceTierInfo">The source tier information.</param>
		/// <param name="destTierInfo">The destination tier information.</param>
		/// <returns>True if the processing succeeded and False otherwise.</returns>
		public bool PostTransferProcessing(ItierInfo sourceTierInfo, ItierInfo destTierInfo)
		{
			// This tier's own post-transfer step runs only when the delegate succeeds. A failed
			// delegate step returns false without it.
			if (_delegateTier.PostTransferProcessing(sourceTierInfo, destTierInfo))
			{
				_postTransferProcessing.PostProcessTransferredTier(sourceTierInfo, destTierInfo, _activeTier);
				return true;
			}

			return false;
		}


		/// <summary>
		/// Gets the user interface.
		/// </summary>
		/// <value>The user interface.</value>
		public ItierUserInterface UserInterface
		{
			get { return mobjUserInterface; }
		}


		/// <summary>
		/// Gets the validator.
		/// </summary>
		/// <value>The validator.</value>
		public ItierValidator Validator
		{
			get { return mobjTierValidator; }
		}



		#endregion

		/// <summary>
		/// Gets or sets the name of the tier.
		/// </summary>
		/// <value>The name of the tier.</value>
		public string TierName
		{
			get { return mstrTierName; }
			set { mstrTierName = value; }
		}


		/// <summary>
		/// Generates the command and control information quick referenece cards
		/// </summary>
		/// <param name="path">Path for the output CC document</param>
		/// <param name="tierDeviceId">The tier device id.</param>
		/// <returns>True if the CC documentation was generated properly and false otherwise</returns>
		public bool GenerateQuickRefCard(string path, int tierDeviceId = 0)
		{
			Tx9100QuickReferenceCard tx9100QuickReferenceCard = new Tx9100QuickReferenceCard();
			// The integer is cast straight to DeviceId, so 0 gives the value backed by 0.
			DeviceId DeviceId = (DeviceId)tierDeviceId;
			PortableType PortableAkaTierType = PortableType.Handportable;

			return tx9100QuickReferenceCard.Generate(this, path, DeviceId, PortableAkaTierType);
		}

		/// <summary>
		/// Returns the appropriate tier based on the mappingID ( not Tier Support )
		/// </summary>
		/// <param name="dataType">The data type/mapping iD.</param>
		/// <returns>
		/// Returns the tier to run the TFC on
		/// </returns>
		public Itier TierByMappingID (int dataType)
		{
			// This uses the same 700 to 799 range as the provider owner's mapping checks.
			if(700 <=dataType && dataType <= 799)
			{
				return this;
			}
			else
			{
				return _delegateTier.TierByMappingID(dataType);
			}
		}

		/// <summary>
		/// Resets the existing ‘bit widths’ for a specific tier/ciphmode pair.
		/// </summary>
		public void ResetProgIOStrings()
		{
			TierSupport.gobjLocalTier.ProgIO.InvalidateState();
		}
		#endregion


		#region "IDisposable Support"
		// To detect redundant calls
		private bool disposedValue = false;

		protected virtual void Dispose(bool disposing)
		{
			if (!this.disposedValue)
			{
				if (disposing)
				{
					// The delegate chain is disposed from the top down, and each tier clears its
					// own link.
					if ((_delegateTier != null))
					{
						((IDisposable)_delegateTier).Dispose();
						_delegateTier = null;
					}

					// The band limits and local tier support are shared statics, so disposing any
					// tier resets them.
					mod9000BandLimits.DisposeBandLimits();

					TierSupport.ResetLocalTierSupport();
				}
			}
			// The flag is set even when called with false, so a later Dispose(true) skips the
			// managed cleanup.
			this.disposedValue = true;
		}


		/// <summary>
		/// Disposes this instance.
		/// </summary>
		public void Dispose()
		{
			// Call Dispose(true) to clean up managed and unmanaged resources
			Dispose(true);

			// Get the object removed from the finalization queue
			GC.SuppressFinalize(this);
		}

		#endregion
	}
}
