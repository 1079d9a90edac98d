using System;
using Types;
using XpaCore.CommonTier;
using XpaCore;


namespace Tx9400
{

    static class modvalTx9400FormValidation
    {
        /// <summary>
        /// Form names are matched upper-case. Forms changed for this model validate under their
        /// base name, for example "USRCTLCHANNELSAPCO9400" as "USRCTLCHANNELSAPCO".
        /// </summary>
        public static bool FormValidationByFormName(string formName, Itier tier, Itier delegateTier, bool closingForm, bool isParentNavigatorChange)
        {
            switch (formName.ToUpper())
            {
                // Tx9400 versions of existing forms (these forms has been modified so can't use base)
                case "USRCTLCHANNELSAPCO9400":
                case "USRCTLMESSAGELISTSAPCO9400":
                case "USRCTLSCANGROUPSAPCO9400":
                case "USRCTLUIPREFERENCESAPCO9400":
                case "USRCTLUIPREFERENCESAPCO9400PORTABLE":
                case "USRCTLSPECIFICATIONSAPCO9400":
                case "USRCTLAPCOP25TRUNKED9400":
                case "USRCTLPTTAPCOPORTABLE9400":
                    return delegateTier.Validator.FormValidationByFormName(formName.Replace("9400", string.Empty), closingForm, isParentNavigatorChange);

                // Tx9400 specific forms
                case "USRCTLWIFI":
                case "USRCTLBLUETOOTH":
                case "USRCTLREMOTEUPDATE":
                    // Model-only forms have no base validation and always pass.
                    return true;

                // Tx9400 versions of Analog and DMR forms (these forms has been split, so point each
                // original form to the corresponding new version of it.
                case "USRCTLAPCOANALOG9400":
                    //Two shared forms to validate
                    if (delegateTier.Validator.FormValidationByFormName("usrctlAPCOAnalog", closingForm, isParentNavigatorChange)) 
                        return delegateTier.Validator.FormValidationByFormName("usrctlNetworkFeatures", closingForm, isParentNavigatorChange);           
                    // Reached only when the first form fails, which ends in false.
                    break;
                case "USRCTLNETWORKSAPCO9400":
                    return delegateTier.Validator.FormValidationByFormName("usrctlNetworksApco", closingForm, isParentNavigatorChange);
                case "USRCTLALERTSAPCO9400":
                    return delegateTier.Validator.FormValidationByFormName("usrctlAlerts", closingForm, isParentNavigatorChange);
				case "USRCTLTAITRADIOAPI9400":
				    return delegateTier.Validator.FormValidationByFormName("usrctlGartenoRadioAPI", closingForm, isParentNavigatorChange);
                default:
                    return delegateTier.Validator.FormValidationByFormName(formName, closingForm, isParentNavigatorChange);

            }
            return false;
        }
    }
}
