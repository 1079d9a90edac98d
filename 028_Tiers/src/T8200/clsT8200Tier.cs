/*
 * Implements a tier that handles data types 600 to 699 itself and hands everything else to a
 * delegate tier, which it creates by name through the messenger. Initialize stores the name and
 * messenger and sets up the band limits, provider owner, user interface and validator. It then
 * creates and initializes the delegate in delegate mode and, for a primary tier, calls Activate.
 * Activate binds the provider owner, validator and delegate to this tier and resets the shared
 * local tier support. Dispose releases the delegate and clears the shared band limits and local
 * tier support.
 */
using System;

namespace Tiers.T8200 {

    public class clsT8200Tier : Types.Itier, IDisposable {

        #region "Private members"

        //keep a reference to the delegate tier for quick access
        private Types.Itier _delegateTier;

        private Types.IproviderOwner mobjProvOwner;
        private Types.ItierUserInterface mobjUserInterface;
        private Types.ItierValidator mobjTierValidator;
        private Types.ITransMessage mobjMsg;
        private Types.ItierInfo mobjTierInfo;
        private Types.Ivalidator mobjValidator;

        private string mstrTierName = string.Empty;

        private Types.clsProgIODefs mobjCurrentProgIO;

        #endregion

        #region "Constructor and destructor"
        public clsT8200Tier() {
        }
        #endregion

        #region "Private functions"

        public bool Activate() {
            // Needs Initialize to have set mobjTierInfo, _delegateTier and mobjValidator first.
            // This holds because Initialize only reaches Activate when isDelegate is false.
            Tiers.T8100.mod9000BandLimits.UpdateBandLimits(mobjTierInfo.TierName);

            mobjProvOwner.Initialize(this, _delegateTier);
            mobjTierValidator.Initialize(this, _delegateTier, mobjValidator);
            _delegateTier.InitializeAsDelegate(this, mobjValidator);

            TierSupport.gobjLocalTier.ResetOnTierChange();
            // The local tier publishes this tier's own ProgIO definitions, the object that
            // Initialize created.
            TierSupport.gobjLocalTier.ProgIO.ProgIODefs = ProgIODefinitions;

            return true;
        }

        #endregion

        #region "Itier implementation"

        public Types.Iprovider CurrentProvider {
            // Follows CurrentTierInfo, which Initialize only fills for a non-delegate tier, so in
            // delegate mode it depends on the setter being used.
            get { return CurrentTierInfo.CurrentVersion.Provider; }
        }

        #region "Public members"

        public Types.ItierInfo CurrentTierInfo {
            get { return mobjTierInfo; }
            set { mobjTierInfo = value; }
        }

        public bool Initialize(string tierName, Types.Ivalidator validator, Types.ITransMessage messenger, Types.ITierRepository tierRepository, bool isDelegate, string primaryTier) {

            bool blnReturn = false;

            blnReturn = false;

            mstrTierName = tierName;
            mobjMsg = messenger;

            Tiers.T8100.mod9000BandLimits.InitBandLimits();

            mobjProvOwner = new clsT8200ProvOwn();

            // In delegate mode, reading providers and looking up tier info are skipped and left to
            // the primary tier.
            if (!isDelegate) {
                if (!tierRepository.ReadProviders()) {
                    return blnReturn;
                }

                mobjTierInfo = tierRepository.get_TierInfo(mstrTierName);
            }

            mobjUserInterface = new XpaCore.TierUI(tierRepository.SourceDatPath);
            mobjTierValidator = new clsT8200TierValidator();

            _delegateTier = mobjMsg.CreateTier("TM8100");

            // The delegate is initialized with isDelegate true. If that fails, the reference is
            // cleared so later calls see no delegate.
            if (!(_delegateTier.Initialize("TM8100", validator, messenger, tierRepository, true, primaryTier))) {
                _delegateTier = null;
                return false;
            }

            mobjValidator = validator;

            if (!(isDelegate)) {
                if (!(mobjUserInterface.InitialiseUserInterface(this))) {
                    return blnReturn;
                }
            }

            mobjCurrentProgIO = new Types.clsProgIODefs();

            // Short-circuits, so a delegate returns true without activating and a primary tier
            // returns Activate's result.
            return (isDelegate) || Activate();
        }

        public string[] UserInterfaceDatFiles {
            get { return new string[] { "TM8200_UI_U.dat" }; }
        }

        public void InitializeAsDelegate(Types.Itier tier, Types.Ivalidator validator) {
            // Binds the components to the owning tier passed in, using the validator stored by
            // Initialize.
            mobjProvOwner.Initialize(tier, _delegateTier);
            mobjTierValidator.Initialize(tier, _delegateTier, mobjValidator);
            _delegateTier.InitializeAsDelegate(tier, mobjValidator);
            TierSupport.gobjLocalTier.ResetOnTierChange();
            // Takes the ProgIO definitions from the owning tier, not from this one.
            TierSupport.gobjLocalTier.ProgIO.ProgIODefs = tier.ProgIODefinitions;
        }

        public Types.ITransMessage Messenger {
            get { return mobjMsg; }
        }
        public Types.clsProgIODefs ProgIODefinitions {
            get { return mobjCurrentProgIO; }
        }

        public Types.IproviderOwner ProviderOwner {
            get { return mobjProvOwner; }
        }

        public void PreparePostTransferProcessing(Types.ItierInfo sourceTierInfo, Types.ItierInfo destTierInfo) {
            // Preparation is forwarded to the delegate, while PostTransferProcessing below does
            // nothing here.
            _delegateTier.PreparePostTransferProcessing(sourceTierInfo, destTierInfo);
        }

        public bool PostTransferProcessing(Types.ItierInfo sourceTierInfo, Types.ItierInfo destTierInfo) {
            return true;
        }

        public Types.ItierUserInterface UserInterface {
            get { return mobjUserInterface; }
        }

        public Types.ItierValidator Validator {
            get { return mobjTierValidator; }
        }

        public string TierName {
            get { return mstrTierName; }
            set { mstrTierName = value; }
        }

        public bool GenerateQuickRefCard(string path, int tierDeviceId = 0) {
            return false;
        }

        public Types.Itier TierByMappingID(int dataType) {
            // For example, 650 returns this tier and 700 is passed to the delegate, which must be
            // non-null at this point.
            if (600 <= dataType && dataType <= 699) {
                return this;
            } else {
                return _delegateTier.TierByMappingID(dataType);
            }
        }

        #endregion

        #endregion

        #region "IDisposable Support"
        /// <summary>
        /// Guards against running the cleanup twice.
        /// </summary>
        private bool disposedValue = false;
        // To detect redundant calls

        public void Dispose() {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        // IDisposable
        protected virtual void Dispose(bool disposing) {
            if (!disposedValue) {
                if (disposing) {
                    // The delegate is cast to IDisposable, so a delegate that does not implement
                    // it raises InvalidCastException.
                    if (!(_delegateTier == null)) {
                        ((IDisposable)_delegateTier).Dispose();
                        _delegateTier = null;
                    }

                    // These calls reset shared static state, which affects any other tier that
                    // still relies on it.
                    Tiers.T8100.mod9000BandLimits.DisposeBandLimits();
                    TierSupport.ResetLocalTierSupport();
                }
            }

            // This is set even when disposing is false, so a later Dispose(true) will skip the
            // cleanup.
            disposedValue = true;
        }

        #endregion

    }

}
