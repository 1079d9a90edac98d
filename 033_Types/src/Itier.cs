/*
 * Declares a disposable tier that bundles a current provider, provider owner, user interface,
 * validator and messenger under a tier name. Initialize takes the name, validator, messenger and
 * repository, and a flag saying whether the tier acts as a delegate for a primary tier. Transfers
 * pass source and destination tier info to the two post-transfer methods.
 */
using System;

namespace Types
{
    public interface Itier : IDisposable
    {
        void PreparePostTransferProcessing(ItierInfo sourceTierInfo, ItierInfo destTierInfo);

        bool PostTransferProcessing(ItierInfo objSrcTier, ItierInfo objDestTier);

        bool Activate();

        ItierInfo CurrentTierInfo { get; set; }

        Iprovider CurrentProvider { get; }
        IproviderOwner ProviderOwner { get; }

        ItierUserInterface UserInterface { get; }

        ItierValidator Validator { get; }
        bool Initialize(string tierName, Ivalidator validator, ITransMessage messenger, ITierRepository tierRepository, bool isDelegate, string primaryTier);
        string TierName { get; set; }

        ITransMessage Messenger { get; }

        // Copies delegate tier info to primary tier for transfer database 
        // function and resets primary tier for next transfer
        void InitializeAsDelegate(Itier objTier, Ivalidator objValidator);

        /// <summary>
        /// lngTierDeviceID defaults to 0 when the caller omits it.
        /// </summary>
        bool GenerateQuickRefCard(string strPath, int lngTierDeviceID = 0);

        clsProgIODefs ProgIODefinitions { get; }

        Itier TierByMappingID(int lngDataType);

        string[] UserInterfaceDatFiles { get; }
    }
}
