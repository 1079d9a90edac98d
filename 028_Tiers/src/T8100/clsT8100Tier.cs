/*
 * Implements the Itier contract for one tier and builds its collaborators in Initialize.
 * Initialize stores the name and messenger, sets up shared band limits and creates the provider
 * owner; outside delegate mode it also reads providers, looks up the tier info and initialises the
 * user interface. The validator and program IO definitions are created last. InitializeAsDelegate
 * must follow Initialize because it uses objects created there, and Dispose releases the band
 * limits.
 */
using System;
using Types;

namespace Tiers.T8100
{
    public class clsT8100Tier : Itier, IDisposable
    {
        private IproviderOwner _provOwner;
        private ItierUserInterface _userInterface;
        private ItierValidator _tierValidator;
        private ITransMessage _msg;
        private ItierInfo _tierInfo;
        private clsProgIODefs _currentProgIO;
        private bool disposedValue;
        private string _tierName = string.Empty;

        public clsT8100Tier()
        {
        }

        public bool Activate()
        {
            throw new NotSupportedException();
        }

        public Iprovider CurrentProvider
        {
            // Relies on CurrentTierInfo being set; in delegate mode Initialize leaves _tierInfo
            // null, so it must be assigned through the setter first.
            get { return CurrentTierInfo.CurrentVersion.Provider; }
        }

        public ItierInfo CurrentTierInfo
        {
            get { return _tierInfo; }
            set { _tierInfo = value; }
        }

        public bool Initialize(string tierName, Ivalidator validator, ITransMessage messenger, ITierRepository tierRepository, bool isDelegate, string primaryTier)
        {
            _tierName = tierName;
            _msg = messenger;
            // Band limits are held by mod9000BandLimits rather than by this instance, and are
            // released again in Dispose(true).
            mod9000BandLimits.InitBandLimits();
            _provOwner = new clsT8100ProvOwn();

            // A delegate tier skips reading providers and looking up its own tier info.
            if (!isDelegate)
            {
                if (!tierRepository.ReadProviders())
                {
                    return false;
                }
                _tierInfo = tierRepository.get_TierInfo(_tierName);
            }

            // The user interface object is created in both modes, but only a non-delegate tier
            // initialises it.
            _userInterface = new XpaCore.TierUI(tierRepository.SourceDatPath);
            if (!isDelegate && !_userInterface.InitialiseUserInterface(this))
            {
                return false;
            }

            _tierValidator = new clsT8100TierValidator();
            _currentProgIO = new clsProgIODefs();

            // A delegate tier returns true here without calling Activate.
            return isDelegate || Activate();
        }

        public string[] UserInterfaceDatFiles
        {
            get { throw new NotSupportedException(); }
        }

        public void InitializeAsDelegate(Itier tier, Ivalidator validator)
        {
            // _provOwner and _tierValidator are created in Initialize, so they are null if that
            // call has not happened yet.
            _provOwner.Initialize(tier, null);
            _tierValidator.Initialize(tier, null, validator);
        }

        public ITransMessage Messenger
        {
            get { return _msg; }
        }

        public clsProgIODefs ProgIODefinitions
        {
            get { return _currentProgIO; }
        }

        public IproviderOwner ProviderOwner
        {
            get { return _provOwner; }
        }

        public void PreparePostTransferProcessing(ItierInfo sourceTierInfo, ItierInfo destTierInfo)
        {
        }

        public bool PostTransferProcessing(ItierInfo sourceTierInfo, ItierInfo destTierInfo)
        {
            return true;
        }

        public ItierUserInterface UserInterface
        {
            get { return _userInterface; }
        }

        public ItierValidator Validator
        {
            get { return _tierValidator; }
        }

        public string TierName
        {
            get { return _tierName; }
            set { _tierName = value; }
        }

        public bool GenerateQuickRefCard(string path, int tierDeviceId = 0)
        {
            return false;
        }

        public Itier TierByMappingID(int dataType)
        {
            // The range is inclusive: 500 and 599 return this tier, while 499 or 600 return null.
            if (500 <= dataType && dataType <= 599)
            {
                return this;
            }
            return null;
        }

        protected virtual void Dispose(bool disposing)
        {
            if (!disposedValue)
            {
                if (disposing)
                {
                    mod9000BandLimits.DisposeBandLimits();
                }
            }
            // Once set, repeated Dispose calls skip releasing the band limits again.
            disposedValue = true;
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    }
}
