/*
 * Implements the 9400 tier by wrapping a TM9000 tier as its delegate, which receives whatever this
 * tier does not handle. Initialize builds the provider owner, the UI and the validator, then
 * creates and initialises the delegate. When this tier is not itself a delegate, Initialize also
 * reads the providers and activates the tier. Activate, or InitializeAsDelegate, wires the owner
 * and validator to the active tier and the delegate. Dispose releases the delegate and resets the
 * shared band-limit and local-tier state.
 */
using System;
using System.Windows.Forms;
using Tiers.T8100;
using Types;

namespace Tiers.Tx9400
{
    public class Tx9400Tier : Itier, IDisposable
    {
        /// <summary>
        /// The tier the 9400 work acts for: this tier after Activate, or the outer tier after
        /// InitializeAsDelegate. Post-transfer processing passes it on.
        /// </summary>
        private Itier _activeTier;
        private Itier _delegateTier;
        private string mstrTierName = string.Empty;

        private IproviderOwner mobjProvOwner;
        private ItierUserInterface mobjUserInterface;
        private ItierValidator mobjTierValidator;
        private ITransMessage mobjMsg;
        private ItierInfo mobjTierInfo;
        private Ivalidator mobjValidator;

        internal void SetDelegateTier(Itier delegateTier)
        {
            _delegateTier = delegateTier;
        }

        public bool Activate()
        {
            // Band limits are updated for this tier's name before the provider owner, which reads
            // them, is initialised.
            mod9000BandLimits.UpdateBandLimits(mobjTierInfo.TierName);
            mobjProvOwner.Initialize(this, _delegateTier);
            mobjTierValidator.Initialize(this, _delegateTier, mobjValidator);
            // The delegate is initialised as a delegate of this tier, with the stored validator.
            _delegateTier.InitializeAsDelegate(this, mobjValidator);
            // Local tier support state is reset on every activation.
            TierSupport.gobjLocalTier.ResetOnTierChange();
            _activeTier = this;
            return true;
        }

        public Iprovider CurrentProvider
        {
            // Resolves through CurrentTierInfo on every call, so it follows whichever version is
            // current.
            get { return CurrentTierInfo.CurrentVersion.Provider; }
        }

        public ItierInfo CurrentTierInfo
        {
            get { return mobjTierInfo; }
            set { mobjTierInfo = value; }
        }

        public bool Initialize(string tierName, Ivalidator validator, ITransMessage messenger,
            ITierRepository tierRepository, bool isDelegate,string primaryTier)
        {
            mstrTierName = tierName;
            mobjMsg = messenger;
            mod9000BandLimits.InitBandLimits();
            mobjProvOwner = new Tx9400ProvOwn();

            // Only a primary tier reads the providers and looks up its tier info; if reading
            // fails, Initialize returns false at once.
            if (!isDelegate)
            {
                if (!tierRepository.ReadProviders())
                    return false;

                mobjTierInfo = tierRepository.get_TierInfo(mstrTierName);
            }

            mobjUserInterface = new XpaCore.TierUI(tierRepository.SourceDatPath);
            mobjTierValidator = new Tx9400TierValidator();
            // The delegate is always a TM9000 tier, created through the messenger. It is
            // initialised as a delegate with the same validator, messenger, repository and primary
            // tier name.
            _delegateTier = mobjMsg.CreateTier("TM9000");

            if (!_delegateTier.Initialize("TM9000", validator, messenger, tierRepository, true, primaryTier))
            {
                // When the delegate fails to initialise, the reference is cleared and Initialize
                // returns false.
                _delegateTier = null;
                return false;
            }

            // The validator is stored only after the delegate succeeds.
            mobjValidator = validator;
            if (!isDelegate && !mobjUserInterface.InitialiseUserInterface(this))
                return false;

            // A delegate stops here and returns true; a primary tier returns the result of
            // Activate.
            return isDelegate || Activate();
        }

        public string[] UserInterfaceDatFiles
        {
            // Builds a new array on each call, naming the two UI data files.
            get { return new[] {"TM9400_UI_U.dat","TP9400_UI_U.dat" }; }
        }

        public void InitializeAsDelegate(Itier tier, Ivalidator validator)
        {
            // Does the same wiring as Activate, but for the outer tier and without updating band
            // limits.
            mobjProvOwner.Initialize(tier, _delegateTier);
            mobjTierValidator.Initialize(tier, _delegateTier, mobjValidator);
            _delegateTier.InitializeAsDelegate(tier, mobjValidator);
            TierSupport.gobjLocalTier.ResetOnTierChange();
            _activeTier = tier;
        }

        public ITransMessage Messenger
        {
            get { return mobjMsg; }
        }

        public clsProgIODefs ProgIODefinitions
        {
            // Programming I/O definitions come straight from the delegate.
            get { return _delegateTier.ProgIODefinitions; }
        }

        public IproviderOwner ProviderOwner
        {
            get { return mobjProvOwner; }
        }

        public void PreparePostTransferProcessing(ItierInfo sourceTierInfo, ItierInfo destTierInfo)
        {
            // The delegate prepares first, then the 9400 step runs.
            _delegateTier.PreparePostTransferProcessing(sourceTierInfo, destTierInfo);
            Tx9400PostTransferProcessing.PreparePostTransferProcessing(sourceTierInfo, destTierInfo);
        }

        public bool PostTransferProcessing(ItierInfo sourceTierInfo, ItierInfo destTierInfo)
        {
            // Short-circuits: if the delegate's post-transfer step fails, the 9400 processing is
            // skipped and false is returned.
            return _delegateTier.PostTransferProcessing(sourceTierInfo, destTierInfo)
                   && Tx9400PostTransferProcessing.PostProcessTransferredTier(sourceTierInfo, destTierInfo, _activeTier);
        }

        public ItierUserInterface UserInterface
        {
            get { return mobjUserInterface; }
        }

        public ItierValidator Validator
        {
            get { return mobjTierValidator; }
        }

        public string TierName
        {
            get { return mstrTierName; }
            set { mstrTierName = value; }
        }

        public bool GenerateQuickRefCard(string path, int tierDeviceId = 0)
        {
            return new Tx9400QuickReferenceCard().Generate(this, path, (DeviceId)tierDeviceId, PortableType.TP9300_9400);
        }

        public Itier TierByMappingID(int dataType)
        {
            // Mapping IDs 1500–1999 inclusive belong to this tier; any other ID is resolved by the
            // delegate.
            if (dataType >= 1500 && dataType <= 1999)
                return this;
            else
                return _delegateTier.TierByMappingID(dataType);
        }

        private bool disposedValue = false;
        /// <summary>
        /// Releases resources only once: the delegate is disposed and cleared, then band limits and
        /// local tier support are reset. When disposing is false nothing is released, but the
        /// object is still marked as disposed.
        /// </summary>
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

                    mod9000BandLimits.DisposeBandLimits();
                    TierSupport.ResetLocalTierSupport();
                }
            }
            this.disposedValue = true;
        }

		#region IDisposable Support
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        #endregion
    }
}
