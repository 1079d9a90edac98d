/*
 * Maps a 9400 form name to a form validation that the delegate tier already has. Most 9400 forms
 * are validated under the delegate's name for the same form, and some under a differently named
 * delegate form. The Wi-Fi, Bluetooth and OTAP forms need no validation at all. Names are compared
 * upper-cased, so callers may pass any case.
 */
using System;
using Types;

namespace Tiers.Tx9400
{
    internal static class Tx9400FormValidation
    {
        public static bool FormValidationByFormName(string formName, Itier tier, Itier delegateTier, bool closingForm, bool isParentNavigatorChange)
        {
            switch (formName.ToUpperInvariant())
            {
                case "USRCTLCHANNELSAPCO9400":
                case "USRCTLMESSAGELISTSAPCO9400":
                case "USRCTLSCANGROUPSAPCO9400":
                case "USRCTLUIPREFERENCESAPCO9400":
                case "USRCTLUIPREFERENCESAPCO9400PORTABLE":
                case "USRCTLSPECIFICATIONSAPCO9400":
                case "USRCTLAPCOP25TRUNKED9400":
                case "USRCTLPTTAPCOPORTABLE9400":
                    // Removes "9400" from the name as given, not upper-cased; for example,
                    // "usrctlChannelsAPCO9400" becomes "usrctlChannelsAPCO" for the delegate.
                    return delegateTier.Validator.FormValidationByFormName(formName.Replace("9400", String.Empty), closingForm, isParentNavigatorChange);

                case "USRCTLWIFI":
                case "USRCTLBLUETOOTH":
                case "USRCTLOTAP":
                    return true; // No validation required Logic for all controls on these forms within 9400 Tier.

                case "USRCTLAPCOANALOG9400":
                    // The analog form covers two delegate forms. Network features are checked only
                    // when the analog check passes, and a failure breaks to return false.
                    if (delegateTier.Validator.FormValidationByFormName("usrctlAPCOAnalog", closingForm, isParentNavigatorChange))
                        return delegateTier.Validator.FormValidationByFormName("usrctlNetworkFeatures", closingForm, isParentNavigatorChange);

                    break;

                case "USRCTLNETWORKSAPCO9400":
                    return delegateTier.Validator.FormValidationByFormName("usrctlNetworksApco", closingForm, isParentNavigatorChange);

                case "USRCTLALERTSAPCO9400":
                    return delegateTier.Validator.FormValidationByFormName("usrctlAlerts", closingForm, isParentNavigatorChange);

                case "USRCTLTAITRADIOAPI9400":
                    return delegateTier.Validator.FormValidationByFormName("usrctlGartenoRadioAPI", closingForm, isParentNavigatorChange);

                // Unknown form names are passed to the delegate unchanged.
                default:
                    return delegateTier.Validator.FormValidationByFormName(formName, closingForm, isParentNavigatorChange);
            }

            return false;
        }
    }
}
