using System;

namespace Tiers.T8100
{
    /// <summary>
    /// Routes form validation to the module that owns each form, keyed on the form's control name.
    /// </summary>
    static class modvalT8100FormValidation
    {
        /// <summary>
        /// Validates a form by its name.
        /// </summary>
        public static bool FormValidationByFormName(string formName, Types.Itier tier, bool closingForm = true)
        {
            // The name is upper-cased with the invariant culture so the match ignores case and the
            // user's locale; the case labels must stay upper case. A form not listed falls to the
            // default and is always accepted.
            switch (formName.ToUpper(System.Globalization.CultureInfo.InvariantCulture))
            {                
                case "USRCTLPROGIO9000":  // Program Accessories Form
                    return modvalProgIO.ValidateProgIOForm(tier);                    
                case "USRCTLSELCALLTONESETTINGS": // Tone Set Editor form
                    return modvalSelcallToneSets.ValidateUserDefinedTones(tier);
                case "USRCTLPTT":  // Global PTT form
                    return modvalPTT.FormIsValid(tier);
                case "USRCTLNETWORKS8200": // Network Basic Form
                    return modvalNetworks.ValidateBasicSettingsForm(tier);              
                case "USRCTLNETWORKPTT":  // Network PTT Form
                    return modvalNetworks.ValidatePTTSignallingForm(tier);                   
                case "USRCTLSELCALLSETUP9000": // Selcall Setup Form
                    return modvalSelcall.ValidateSelcallForm(tier);                    
                case "USRCTLCONTROLSTATUS9000": // Control Setup Form
                    return modvalControlStatus.ValidateControlStatusForm(tier);                    
                case "USRCTLDTMF": // DTMF Form
                    return modvalDTMF.ValidateDTMFForm(tier);                   
                case "USRCTLTYPE99": // Two Tone Form
                    return modvalType99.ValidateType99Form(tier);                  
                case "USRCTLFIXEDFORMATBURSTS": // Fixed Format
                    return modvalFixedformatBursts.CommitCurrentFixedFormat(tier);                    
                default:
                    return true;
            }
        }
    }
}
