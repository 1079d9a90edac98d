using System;
using T9000;
using Types;
using XpaCore;

namespace TxTriMode
{
    /// <summary>
    /// Tier of the tri-mode radios (TM9480/TP9480). It owns its provider owner, validator and user
    /// interface and hands the rest to an inner "TM9400" tier created during Initialize, which is
    /// told the primary tier's name so the chain below it is the tri-mode one. It owns no mapping
    /// IDs: every one is resolved by the inner tier.
    /// </summary>
    public class TxTriModeTier : Itier, IDisposable
    {
        private string mstrTierName = string.Empty;
        private Itier _delegateTier;
        private IproviderOwner mobjProvOwner;
        private ItierUserInterface mobjUserInterface;
        private ItierValidator mobjTierValidator;
        private ITransMessage mobjMsg;
        private ItierInfo mobjTierInfo;
        private Ivalidator mobjValidator;

        /// <summary>
        /// Switches this tier to local context: the owner and validator work for this tier with
        /// the inner tier behind them, and the inner tier is told to act for this one.
        /// </summary>
        public bool Activate()
        {
            mod9000BandLimits.UpdateBandLimits(mobjTierInfo.TierName);

            mobjProvOwner.Initialize(this, _delegateTier);
            mobjTierValidator.Initialize(this, _delegateTier, mobjValidator);
            _delegateTier.InitializeAsDelegate(this, mobjValidator);

            // Re-initialise Local transfer support
            TierSupport.gobjLocalTier.ResetOnTierChange();

            return true;
        }

        public Iprovider CurrentProvider => CurrentTierInfo.CurrentVersion.Provider;

        public ItierInfo CurrentTierInfo
        {
            get => mobjTierInfo;
            set => mobjTierInfo = value;
        }

        public bool Initialize(string tierName, Ivalidator validator, ITransMessage messenger, ITierRepository tierRepository, bool isDelegate, string primaryTier)
        {
            mstrTierName = tierName;
            mobjMsg = messenger;

            mod9000BandLimits.InitBandLimits();
            mobjProvOwner = new TxTriModeProviderOwner();

            if (!isDelegate)
            {
                // only read Tier repository the first time,
                // as we want to have the same one when delegating
                if (!tierRepository.ReadProviders())
                {
                    return false;
                }
                mobjTierInfo = tierRepository.get_TierInfo(mstrTierName);
            }

            mobjUserInterface = new TierUI(tierRepository.SourceDatPath);
            mobjTierValidator = new TxTriModeTierValidator();

            // The inner tier learns the primary tier's name, so a TM9480 chain runs through the
            // TM9300 tier.
            _delegateTier = mobjMsg.CreateTier("TM9400");
            if (!_delegateTier.Initialize("TM9400", validator, messenger, tierRepository, true, primaryTier))
            {
                _delegateTier = null;
                return false;
            }

            mobjValidator = validator;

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

        /// <summary>
        /// The tri-mode fields carry the labels of the inner tier's data files.
        /// </summary>
        public string[] UserInterfaceDatFiles => _delegateTier.UserInterfaceDatFiles;

        public void InitializeAsDelegate(Itier objTier, Ivalidator objValidator)
        {
            mobjProvOwner.Initialize(objTier, _delegateTier);
            mobjTierValidator.Initialize(objTier, _delegateTier, mobjValidator);
            _delegateTier.InitializeAsDelegate(objTier, mobjValidator);
            // Re-initialise Local transfer support
            TierSupport.gobjLocalTier.ResetOnTierChange();
        }

        public ITransMessage Messenger => mobjMsg;

        /// <summary>
        /// The ProgIO definitions of the inner tier.
        /// </summary>
        public clsProgIODefs ProgIODefinitions => _delegateTier.ProgIODefinitions;

        public IproviderOwner ProviderOwner => mobjProvOwner;

        public void PreparePostTransferProcessing(ItierInfo sourceTierInfo, ItierInfo destTierInfo)
        {
            _delegateTier.PreparePostTransferProcessing(sourceTierInfo, destTierInfo);
        }

        public bool PostTransferProcessing(ItierInfo objSrcTier, ItierInfo objDestTier)
        {
            return _delegateTier.PostTransferProcessing(objSrcTier, objDestTier);
        }

        public ItierUserInterface UserInterface => mobjUserInterface;

        public ItierValidator Validator => mobjTierValidator;

        public string TierName
        {
            get => mstrTierName;
            set => mstrTierName = value;
        }

        public bool GenerateQuickRefCard(string strPath, int lngTierDeviceID = 0)
        {
            TriModeQuickReferenceCard card = new TriModeQuickReferenceCard();
            return card.Generate(this, strPath, (DeviceId)lngTierDeviceID, PortableType.TPA);
        }

        public Itier TierByMappingID(int lngDataType)
        {
            return _delegateTier.TierByMappingID(lngDataType);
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
                        _delegateTier.Dispose();
                        _delegateTier = null;
                    }
                    mod9000BandLimits.DisposeBandLimits();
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
