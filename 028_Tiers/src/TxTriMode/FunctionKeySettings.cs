/*
 * Validates function-key actions for the tri-mode tier. The CCH emergency-group action needs
 * emergency and duress to be enabled. For MPT or DMR trunked keys that check is run per network,
 * and otherwise per P25 trunked profile. Every other action goes to the delegate tier's validator.
 * The left selection key check applies only the shared keypad-lock rule.
 */
using Garteno.DataSchema;
using Garteno.Utilities;
using TerminalSupportSoftwareResources.Properties;
using Types;
using Tiers.T8200;
using XpaCore.CommonTier;
using XpaCore.CommonTier.MptDmrTrunking;
using XpaCore.CommonTier.UserInterface;

namespace Tiers.TxTriMode
{
    public class FunctionKeySettings : Tx9400.KeySettings
    {
        public virtual bool ValidateFunctionKeyAction(Itier tier, Itier delegateTier, pcapps_functionKey_t newValue, string uiid, int recordNumber)
        {
            switch (newValue)
            {
                case pcapps_functionKey_t.FKEYACTION_CCH_EMERGENCY_GROUP:
                    return (IsMptOrDmrTrunkedFunctionKey(tier.CurrentProvider, recordNumber))
                        ? TierSupport.gobjLocalTier.Emergency.ValidateEmergencyAndDuressAreEnabledOnAtLeastOneNetwork(tier)
                        : TierSupport.gobjLocalTier.Emergency.ValidateEmergencyAndDuressAreEnabledOnAtLeastOneP25TrunkedProfile(tier.CurrentProvider, tier.Messenger);
                default:
                    // The validator takes the value by ref as an object, so the enum is boxed into
                    // a local before the call.
                    object temp = newValue;
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref temp, recordNumber);
            }
        }

        protected override bool ValidateTierSpecificLeftSelectionKey(Itier tier, uichwm_convLskAccessMenu_t newValue)
        {
            return clsKeySettingsBase.ValidateLeftSelectionKeyForKeypadLock(tier, newValue);
        }
    }
}
