using System;
using T9000;
using Types;
using XpaCore;

namespace TxDmr
{
    /// <summary>
    /// This tier handles mapping IDs 1000..1499 and relies on a TM8200 delegate tier for everything
    /// else, including the programmable IO definitions.
    /// </summary>
    public class clsTxDmrTier : Itier, IDisposable
    {

        #region Variables

        private string mstrTierName = string.Empty;
        private Itier _activeTier;
        private Itier _delegateTier;
        private IproviderOwner mobjProvOwner;
        private ItierUserInterface mobjUserInterface;
        private ItierValidator mobjTierValidator;
        private ITransMessage mobjMsg;
        private ItierInfo mobjTierInfo;
        private Ivalidator mobjValidator;

        #endregion

        #region ItierUserInterface Members

        public bool Activate()
        {
            // Band limits are refreshed for this tier's name before the provider owner uses them.
            mod9000BandLimits.UpdateBandLimits(mobjTierInfo.TierName);
            mobjProvOwner.Initialize(this, _delegateTier);
            mobjTierValidator.Initialize(this, _delegateTier, mobjValidator);
            // The delegate is bound to this tier, so its calls act on this tier as the active one.
            _delegateTier.InitializeAsDelegate(this, mobjValidator);
            TierSupport.gobjLocalTier.ResetOnTierChange();
            _activeTier = this;
            return true;
        }

        public Iprovider CurrentProvider { get { return CurrentTierInfo.CurrentVersion.Provider; } }


        public ItierInfo CurrentTierInfo
        {
            get { return mobjTierInfo; }
            set { mobjTierInfo = value; }
        }

        public bool Initialize(string tierName, Ivalidator validator, ITransMessage messenger, ITierRepository tierRepository, bool isDelegate, string primaryTier)
        {

            mstrTierName = tierName;
            mobjMsg = messenger;
            // Band limits are set up before anything else, because Activate and the provider owner
            // read them.
            mod9000BandLimits.InitBandLimits();

            mobjProvOwner = new clsTxDmrProvOwn();
            if (!isDelegate)
            {
                // Only a primary tier reads the providers and tier info. A delegate uses the
                // primary's data.
                if (!tierRepository.ReadProviders()) return false;
                mobjTierInfo = tierRepository.get_TierInfo(mstrTierName);
            }

            mobjUserInterface = new TierUI(tierRepository.SourceDatPath);
            mobjTierValidator = new clsTxDmrTierValidator();

            _delegateTier = mobjMsg.CreateTier("TM8200");
            // If the delegate fails to initialize, this tier fails too. The delegate reference is
            // cleared, so Dispose skips it.
            if (!_delegateTier.Initialize("TM8200", validator, messenger, tierRepository, true, primaryTier))
            {
                _delegateTier = null;
                return false;
            }
            mobjValidator = validator;

            // The user interface is set up only for the primary tier.
            if (!isDelegate && !mobjUserInterface.InitialiseUserInterface(this))
                return false;

            if (!isDelegate)
                return Activate();
            return true;
        }


        public String[] UserInterfaceDatFiles { get { return new String[] { "TM9300_UI_U.dat", "TP9300_UI_U.dat" }; } }

        public void InitializeAsDelegate(Itier tier, Ivalidator validator)
        {
            // As a delegate, this tier passes the primary tier on to its own provider owner,
            // validator and delegate, so every layer acts on the primary.
            mobjProvOwner.Initialize(tier, _delegateTier);
            mobjTierValidator.Initialize(tier, _delegateTier, mobjValidator);
            _delegateTier.InitializeAsDelegate(tier, mobjValidator);
            TierSupport.gobjLocalTier.ResetOnTierChange();
            _activeTier = tier;
        }

        public ITransMessage Messenger { get { return mobjMsg; } }


        #endregion

        public bool GenerateQuickRefCard(String path, int tierDeviceId = 0)
        {
            return new TxDmrQuickReferenceCard().Generate(this, path, (DeviceId)tierDeviceId, PortableType.TPA);
        }

        public Itier TierByMappingID(int dataType)
        {
            // The upper bound 1499 is inclusive, the same rule as the provider owner's check
            // against 1500.
            if ((1000 <= dataType) && (dataType <= 1499))
                return this;
            else
                return _delegateTier.TierByMappingID(dataType);
        }

        public clsProgIODefs ProgIODefinitions
        {
            get { return _delegateTier.ProgIODefinitions; }
        }

        public IproviderOwner ProviderOwner
        {
            get { return mobjProvOwner; }
        }

        public void PreparePostTransferProcessing(ItierInfo sourceTierInfo, ItierInfo destTierInfo)
        {
            // This tier has no preparation of its own; PostTransferProcessing below does not call
            // the delegate.
            _delegateTier.PreparePostTransferProcessing(sourceTierInfo, destTierInfo);
        }

        public bool PostTransferProcessing(ItierInfo sourceTierInfo, ItierInfo destTierInfo)
        {
            return modPostTransferProcessing.PostProcessTransferredTier(sourceTierInfo, destTierInfo, _activeTier);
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
            get
            {
                return mstrTierName;
            }
            set
            {
                mstrTierName = value;
            }
        }


        #region IDisposable Support
        private bool disposedValue = false;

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
                    // Band limits and the shared local tier support are reset only on an explicit
                    // Dispose, never by a finalizer.
                    mod9000BandLimits.DisposeBandLimits();
                    TierSupport.ResetLocalTierSupport();
                }

            }
            disposedValue = true;
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        #endregion
    }
}
