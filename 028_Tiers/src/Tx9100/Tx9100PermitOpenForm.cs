using Types;
using TierSupport;

namespace Tiers.Tx9100
{
    /// <summary>
    /// Runs preparation before certain forms open. It never refuses, and always returns true.
    /// </summary>
    internal static class Tx9100PermitOpenForm
    {
        ///<summary>
        /// This Function acts as filter. Forms which require particular permission to open use this.
        ///</summary>
        public static bool PermissionToOpenFormByFormName(string formName, Itier tier)
        {
            // Matching here is case-sensitive and uses exact form names, unlike page validation.
            switch (formName)
            {
                case "usrctlAPCOP25Trunked":
                case "usrctlAPCOP25Trunked9400":
                case "usrctlAPCOP25TrunkedTriMode":
                    // 18922 Channel profile data must be refreshed before calculating whether a key type on the trunked network is protected
                    gobjLocalTier.ChannelProfile.RefreshAllProfileKeyTypes(tier);
                    // The trunked page is resynced to the profile of the network currently being
                    // edited, after key types are refreshed.
                    gobjLocalTier.TrunkedNetwork.OnChangeChannelProfile(tier, tier.CurrentProvider.get_Field("CURRENTNETWORKNR").get_ValueLong(1));
                    break;
                case "usrctlTalkGroupsAPCO":
                case "usrctlNetworksApco":
                case "usrctlNetworksApco9400":      // -SWM 48073
                    gobjLocalTier.ChannelProfile.RefreshAllProfileKeyTypes(tier);
                    break;
                case "usrctlChannelsApco":
                case "usrctlChannelsApco9400":
                case "usrctlChannelsTriMode":
                    // The channel pages are resynced to the channel currently being edited before
                    // they open.
                    gobjLocalTier.Channels.OnChangeChannel(tier, tier.CurrentProvider.get_Field("CURRENTCHANNELNR").get_ValueLong(1));
                    break;
            }
            return true;
        }
    }
}
