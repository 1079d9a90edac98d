using System;
using T8200;
using Garteno.XpaPublicInterface;
using TerminalSupportSoftwareResources;
using Types;
using XpaCore;

namespace Tx9400
{
    /// <summary>
    /// Tier that owns its own provider owner, validator and user interface but hands most work to
    /// an inner "TM9000" tier created during Initialize. Members that call the inner tier assume
    /// Initialize succeeded, because a failed Initialize leaves it null.
    /// </summary>
    public class clsTx9400Tier : Types.Itier, IDisposable
    {
        string mstrTierName = string.Empty;
        private Itier _delegateTier;
        private Itier _activeTier;
        private IproviderOwner mobjProvOwner;
        private ItierUserInterface mobjUserInterface;
        private ItierValidator mobjTierValidator;
        private ITransMessage mobjMsg;
        private ItierInfo mobjTierInfo;
        private Ivalidator mobjValidator;

        /// <summary>
        /// Used to set the delegated tier.
        /// </summary>
        /// <param name="delegateTier">The delegated tier.</param>
        internal void SetDelegateTier(Itier delegateTier)
        {
            _delegateTier = delegateTier;
        }

        /// <summary>
        /// Method to handle switching this tier to local context.
        /// </summary>
        /// <returns>Boolean - True if successful, False otherwise.</returns>
        public bool Activate()
        {
            // Ensure this is the active tier then call the tier's activate method
            T9000.mod9000BandLimits.UpdateBandLimits(mobjTierInfo.TierName);

            // Band limits are keyed by mobjTierInfo.TierName, which only a non-delegate Initialize
            // or the CurrentTierInfo setter assigns. Activate needs one of those to have run
            // first.
            mobjProvOwner.Initialize(this, _delegateTier); 
            mobjTierValidator.Initialize(this, _delegateTier, mobjValidator);
            // Tx9400 doesnt have TCS UI
            _delegateTier.InitializeAsDelegate(this, mobjValidator);

            // Re-initialise Local transfer support
            TierSupport.gobjLocalTier.ResetOnTierChange();
            // _activeTier is the tier passed to PostProcessTransferredTier after a transfer.
            _activeTier = this;

            return true;
        }

        /// <summary>
        /// Returns the current provider for this tier.
        /// </summary>
        /// <value>A <see cref="Types.Iprovider">Iprovider</see> object that represents the provider of the tier.</value>
        /// <returns>The <see cref="Types.Iprovider">Iprovider</see> object that represents the provider of the tier.</returns>
        public Iprovider CurrentProvider => CurrentTierInfo.CurrentVersion.Provider;

        /// <summary>
        /// TierInfo object for this tier
        /// </summary>
        public ItierInfo CurrentTierInfo
        {
            get => mobjTierInfo;
            set => mobjTierInfo = value;
        }
        
        public bool Initialize(string tierName, Ivalidator validator, ITransMessage messenger, ITierRepository tierRepository, bool isDelegate, string primaryTier)
        {
            mstrTierName = tierName;
            this.mobjMsg = messenger;

            // Band limits are set up on every Initialize, whether or not this tier is a delegate.
            // Dispose releases them again.
            T9000.mod9000BandLimits.InitBandLimits(); // Required for 9000 and 9400
            mobjProvOwner = new clsTx9400ProvOwn();

            if (!isDelegate)
            {
                // only read Tier repository the first time,
                // as we want to have the same one when delegating
                if (!tierRepository.ReadProviders())
                {
                    return false;
                }
                // Don't initialise as in hosted mode the tier info for the active tier is different to the local tier
                mobjTierInfo = tierRepository.get_TierInfo(mstrTierName);
            }

            // In either case (delegate or not) this lovely class runs with its own UI
            this.mobjUserInterface = new TierUI(tierRepository.SourceDatPath); 
            this.mobjTierValidator = new clsTx9400TierValidator();

            // Create delegate tier
            _delegateTier = this.mobjMsg.CreateTier("TM9000");

            // The inner tier is initialised as a delegate, so it skips the repository read and its
            // own activation. On failure it is dropped and this tier reports failure.
            if (!_delegateTier.Initialize("TM9000", validator, messenger, tierRepository, true, primaryTier))
            {
                _delegateTier = null;
                return false;
            }

            // This must be set before Activate below, because Activate hands mobjValidator to the
            // tier validator and the inner tier.
            mobjValidator = validator;

            // Only the top-level tier builds its UI and activates. A delegate is activated later
            // through InitializeAsDelegate.
            if (!isDelegate)
            {
                if (!mobjUserInterface.InitialiseUserInterface(this))
                {
                    return false;
                }
                if (!Activate())
                {
                    return false;
                }
            }

            return true;
        }
        public string[] UserInterfaceDatFiles => new string[] { "TM9400_UI_U.dat", "TP9400_UI_U.dat" };

        public void InitializeAsDelegate(Itier objTier, Ivalidator objValidator)
        {
            mobjProvOwner.Initialize(objTier, _delegateTier);
            mobjTierValidator.Initialize(objTier, _delegateTier, mobjValidator);
            _delegateTier.InitializeAsDelegate(objTier, mobjValidator);
            // Re-initialise Local transfer support
            TierSupport.gobjLocalTier.ResetOnTierChange();
            // When acting as a delegate, the host tier becomes the active tier. Post-transfer
            // processing then works against the host tier rather than this one.
            _activeTier = objTier;
        }

        public ITransMessage Messenger => mobjMsg;

        /// <summary>
        /// Provides access to the collection of ProgIO definitions specific to the tier.
        /// It returns the progIO definitions of the delegate tier.
        /// </summary>
        /// <returns>A clsProgIODefs object that represent the collection of ProgIO definitions
        /// for this teir.</returns>
        public clsProgIODefs ProgIODefinitions => _delegateTier.ProgIODefinitions;

        public IproviderOwner ProviderOwner => mobjProvOwner;

        /// <summary>
        /// Performs any additional actions necessary before a Transfer takes place.
        /// </summary>
        /// <param name="sourceTierInfo">The tier being transfered from.</param>
        /// <param name="destTierInfo">The tier being transfered to.</param>
        public void PreparePostTransferProcessing(ItierInfo sourceTierInfo, ItierInfo destTierInfo)
        {
            // The inner tier prepares first, and then this module's own preparation runs.
            _delegateTier.PreparePostTransferProcessing(sourceTierInfo, destTierInfo);

            modPostTransferProcessing.PreparePostTransferProcessing(sourceTierInfo, destTierInfo);
        }

        /// <summary>
        /// Performs post transfer processing.
        /// </summary>
        /// <param name="objSrcTier">The tier being transfered from.</param>
        /// <param name="objDestTier">The tier being transfered to.</param>
        /// <returns>True if Success, False otherwise</returns>
        public bool PostTransferProcessing(ItierInfo objSrcTier, ItierInfo objDestTier)
        {
            // The && short-circuits, so this module's post-processing runs only when the inner
            // tier's processing succeeds.
            return _delegateTier.PostTransferProcessing(objSrcTier, objDestTier)
                && modPostTransferProcessing.PostProcessTransferredTier(objSrcTier, objDestTier, _activeTier);
        }

        /// <summary>
        /// ItierUserInterface reference for this tier
        /// </summary>
        public ItierUserInterface UserInterface => mobjUserInterface;

        /// <summary>
        /// ItierValidator reference for this tier
        /// </summary>
        public ItierValidator Validator => mobjTierValidator;

        public string TierName
        {
            get => mstrTierName;
            set => mstrTierName = value;
        }

        /// <summary>
        /// Generates a quick reference card and saves it on custom path.
        /// </summary>
        /// <param name="strPath">String - Full path where the quick reference card must be saved.</param>
        /// <param name="lngTierDeviceID">Long - DeviceId of tier for the generation of quick reference card(optional).</param>
        /// <returns>True if the card was generated, False otherwise.</returns>
        public bool GenerateQuickRefCard(string strPath, int lngTierDeviceID = 0)
        {
            Tx9400QuickReferenceCard objTx9400Card = new Tx9400QuickReferenceCard();
            // The default ID of 0 is passed through the cast to DeviceId unchanged.
            return objTx9400Card.Generate(this, strPath, (DeviceId)lngTierDeviceID, PortableType.TPA);
        }

        public Itier TierByMappingID(int lngDataType)
        {
            Itier TierByMappingID = null;

            // Mapping IDs 1500 to 1999 inclusive belong to this tier, and every other ID is
            // resolved by the inner tier. For example, 1750 returns this tier and 2000 goes to the
            // inner tier.
            if ((lngDataType >= 1500) && (lngDataType <= 1999))
            {
                TierByMappingID = this;
            }
            else
            {
                TierByMappingID = _delegateTier.TierByMappingID(lngDataType);
            }
            return TierByMappingID;
        }

        #region "IDisposable Support"
        private bool disposedValue;
        protected virtual void Dispose(bool disposing)
        {
            if (!disposedValue)
            {
                if (disposing)
                {
                    if (_delegateTier != null)
                    {
                        ((IDisposable)_delegateTier).Dispose();
                        _delegateTier = null;
                    }
                    // Shared band limits and local transfer support are reset only after the inner
                    // tier has been disposed.
                    T9000.mod9000BandLimits.DisposeBandLimits();
                    TierSupport.ResetLocalTierSupport();
                }
            }
            // This flag is set even when disposing is false, so any later call does nothing.
            this.disposedValue = true;
        }

        // Do not change anything in this code.  Put cleanup code in Dispose(bdisposing As Boolean) above.
        public void Dispose()
        {
            // Do not change anything in this code.  Put cleanup code in Dispose(bdisposing As Boolean) above.
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        #endregion
    }
}
