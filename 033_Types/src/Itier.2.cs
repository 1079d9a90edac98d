using System;

namespace Types
{
    using System.Linq;

    /// <summary>
    /// A tier bundles a provider, a provider owner, a user interface and a validator under one tier
    /// name, and is disposable. Initialize returns bool. Its isDelegate and primaryTier parameters
    /// cover a tier set up for another tier, as InitializeAsDelegate does.
    /// </summary>
    public interface Itier : IDisposable
    {
        /// <summary>
        /// manages post transfer program processing and actions by looking at tier status elements in the source and destination tiers passed in
        /// </summary>
        /// <param name="sourceTierInfo">the source of the program data tier -- the transfer from tier</param>
        /// <param name="destTierInfo"></param>
        void PreparePostTransferProcessing(ItierInfo sourceTierInfo, ItierInfo destTierInfo);

        /// <summary>
        /// Takes the same source and destination ItierInfo pair as PreparePostTransferProcessing.
        /// That method returns nothing, while this one returns bool.
        /// </summary>
        bool PostTransferProcessing(ItierInfo objSrcTier, ItierInfo objDestTier);

        /// <summary>
        /// main trigger to figure out what handlers need to be executed and specifically call them for this tier, based on
        /// certain IDB programming actions
        /// </summary>
        /// <returns></returns>
        bool Activate();

        /// <summary>
        /// acces to the tier structure and its details and forms history
        /// </summary>
        ItierInfo CurrentTierInfo { get; set; }

        /// <summary>
        /// acess to the current tier's provider instance
        /// </summary>
        Iprovider CurrentProvider { get; }

        /// <summary>
        /// access to the tier's exposed template methods for certain tier owner functions
        /// </summary>
        IproviderOwner ProviderOwner { get; }

        /// <summary>
        /// access to the tier's exposed user interface functions
        /// </summary>
        ItierUserInterface UserInterface { get; }

        /// <summary>
        /// access to the tier's validation functions
        /// </summary>
        ItierValidator Validator { get; }

        /// <summary>
        /// initialize for the class read by Tiermanager
        /// </summary>
        /// <param name="tierName">the tier being initialized</param>
        /// <param name="validator"></param>
        /// <param name="messenger"></param>
        /// <param name="tierRepository"></param>
        /// <param name="isDelegate"></param>
        /// <param name="primaryTier"></param>
        bool Initialize(string tierName, Ivalidator validator, ITransMessage messenger, ITierRepository tierRepository, bool isDelegate, string primaryTier);

        /// <summary>
        /// Settable here, while ItierInfo.TierName and Iprovider.TierName are read-only.
        /// </summary>
        string TierName { get; set; }

        /// <summary>
        /// access to the ITransMessage interface, set up by Radio Manager, for tier to talk to the radio when needed
        /// </summary>
        /// <returns></returns>
        ITransMessage Messenger { get; }

        /// <summary>
        /// get the delegate tield to initialize as a delegate
        /// </summary>
        /// <param name="objTier"></param>
        void InitializeAsDelegate(Itier objTier, Ivalidator objValidator);

        /// <summary>
        /// generates the quick reference card for the <strong>TIER</strong>
        /// </summary>
        bool GenerateQuickRefCard(string strPath, int lngTierDeviceID = 0);

        /// <summary>
        /// Get the ProgIoDefinitions for the current tier
        /// that has been intialized
        /// </summary>
        clsProgIODefs ProgIODefinitions { get; }

        /// <summary>
        /// determines which tier based on the given recordnumber, returning a tier
        /// </summary>
        /// <param name="lngDataType"></param>
        /// <returns></returns>
        Itier TierByMappingID(int lngDataType);

        /// <summary>
        /// UI for the tier
        /// </summary>
        string[] UserInterfaceDatFiles { get; }
    }
}
