/*
 * Chooses the validation to run for a form by its name, compared case-insensitively. Many forms
 * need no tier-specific check and pass at once. Others go to a gobjLocalTier component. Some are
 * passed to the delegate tier's validator under a different form name. Any name not listed goes to
 * the delegate unchanged. A few cases chain two checks, and the second runs only if the first
 * passed.
 */
using System;
using Types;
using TierSupport;
using Garteno.DataSchema;

namespace Tiers.Tx9100
{
	internal static class Tx9100FormValidation
	{
		///<summary>
		/// The main form validation function
		///</summary>
		///<param name="formName">
		/// The name of the form requiring validation.
		///</param>
		///<param name="closingForm">
		/// Boolean to indicate if the form is closing.
		///</param>
		public static bool FormValidationByFormName(string formName, Itier tier, Itier delegateTier, bool closingForm, bool isParentNavigatorChange)
		{
            // Only the APCO P25 common and analog cases use this. Starting at true lets an analog
            // form whose signalling is neither DTMF nor Flex go straight on to PTT validation.
            bool tierFormOK = true;
            // Upper-casing with the invariant culture makes the labels match any casing; for
            // example, "usrctlZonesApco" reaches the USRCTLZONESAPCO case.
            switch (formName.ToUpperInvariant())
			{
				// This form and the other plain-true cases pass without calling the delegate, so
				// the delegate's validation for them is never reached from here.
				case "USRCTL16WAYSELECTOR":
				{
					return true;
				}
				case "USRCTLADVANCEDAPCO":
				{
					return true;
				}
				case "USRCTLALERTSAPCO":
				{
					return true;
				}
                case "USRCTLAPCOP25COMMON":
                    {
                        tierFormOK = gobjLocalTier.Encryption.OnValidateForm(tier, closingForm);
                        if (!tierFormOK)
                        {
                            return false;
                        }
                        // The virtual inhibit list is moved into the raw data only after
                        // encryption validation succeeds. A failed encryption check leaves that
                        // data untransferred.
                        gobjLocalTier.ChannelProfile.TransferVirtualInhibitListDataToRaw(tier);
                        return true;
                    }
				case "USRCTLAUDIOSERVICESAPCO":
					return true;
				case "USRCTLECONOMYAPCO":
					return true;
				case "USRCTLSPECIFICATIONSAPCO":
					return true;
				case "USRCTLSTARTUPAPCO":
					return true;
				case "USRCTLUIPREFERENCESAPCO":
					return true;
				case "USRCTLUIPREFERENCESAPCOPORTABLE":
					return true;
				case "USRCTLZONESAPCO":
				{
					return gobjLocalTier.Zones.OnValidateForm(tier, delegateTier, closingForm);
				}
				case "USRCTLSCANGROUPSAPCO":
                    // Maps to the delegate's generic scan groups form, always passing
                    // isParentNavigatorChange as false.
                    return delegateTier.Validator.FormValidationByFormName("usrctlScanGroups", closingForm, false);
				case "USRCTLNETWORKSAPCO":
				{
                        // Channel profile validation must succeed before the dynamic alias is
                        // checked for consistency across all networks.
                        tierFormOK = gobjLocalTier.ChannelProfile.OnValidateForm(tier, delegateTier, closingForm);
                        if (!tierFormOK)
                        {
                            return false;
                        }

                    // -SWM 54913, 54962 
                    return gobjLocalTier.ChannelProfile.IsDynamicAliasValidAccrossAllNetworks(tier);
                    }
				case "USRCTLCHANNELSAPCO":
				{
					return gobjLocalTier.Channels.OnValidateForm(tier, delegateTier, closingForm, isParentNavigatorChange);
				}
				case "USRCTLTALKGROUPSAPCO":
				{
					return gobjLocalTier.TalkGroups.OnValidateForm(tier, closingForm);
				}
				case "USRCTLPHONECALLLISTSAPCO":
				{
					return gobjLocalTier.PhoneCallLists.OnValidateForm(tier);
				}
				case "USRCTLSITELISTSAPCO":
				{
					return gobjLocalTier.SiteLists.OnValidateForm(tier, closingForm);
				}
				case "USRCTLAPCOP25TRUNKED":
				{
					return gobjLocalTier.TrunkedNetwork.ValidateForm(tier);
				}
				case "USRCTLCCHLISTSAPCO":
				{
					return gobjLocalTier.ControlChannelLists.FormValidation(tier);
				}
				case "USRCTLAPCOTERMINALREPEATER":
				{
					return gobjLocalTier.RepeaterNetwork.ValidateForm(tier);
				}
				case "USRCTLMESSAGELISTSAPCO":
				{
					return gobjLocalTier.MessageLists.OnValidateForm(tier);
				}
				case "USRCTLSTATUSLISTSAPCO":
				{
					return delegateTier.Validator.FormValidationByFormName("usrctlStatusLists", closingForm, isParentNavigatorChange);
				}
				case "USRCTLAPCOANALOG":
				{
					// The current network number, read from record 1, picks which SignallingType
					// record is inspected; for example, network 3 reads record 3.
					int networkNumber = tier.CurrentProvider.get_Field("CurrentNetworkNr").get_ValueLong(1);
					int signallingTypeIndex = tier.CurrentProvider.Items[21].Fields["SignallingType"].get_ValueLong(networkNumber);
					// Value 2 (DTMF) only refreshes the filtered sequences and cannot fail. Value
					// 3 (Flex) runs the Type 99 check, whose result decides whether PTT validation
					// follows.
					if (signallingTypeIndex == 2)
					{
						// DTMF
						gobjLocalTier.DTMF.SetFilteredSequences(tier);
                    }
					else if (signallingTypeIndex == 3)
					{
						// Flex
						tierFormOK = gobjLocalTier.TwoToneSignalling.ValidateType99Form(tier);
                    }
                    if (tierFormOK)
                    {
                        // Network PTT validation runs through the delegate only when the
                        // signalling step left tierFormOK true.
                        return delegateTier.Validator.FormValidationByFormName("usrctlnetworkPTT", closingForm, false);
                    }
					return tierFormOK;
				}
				case "USRCTLEMERGENCYAPCO":
				{
					// Passes 0 as the emergency form's second argument.
					return gobjLocalTier.Emergency.ValidateEmergencyForm(tier, 0);
				}
				case "USRCTLPROGIOAPCOMOBILE":
				{
					// BCD events are checked only once the general programmable I/O form check has
					// passed.
					if(!gobjLocalTier.ProgIO.ValidateProgIOForm(tier)) return false;
					if(!gobjLocalTier.ProgIO.FormValidateBcdEvents(tier)) return false;
					return true;
				}
				case "USRCTLPTTAPCO":
				{
					// The mobile and portable PTT forms are forwarded to two different delegate
					// forms.
					return delegateTier.Validator.FormValidationByFormName("usrctlPTT", closingForm, false);
				}
				case "USRCTLPTTAPCOPORTABLE":
				{
					return delegateTier.Validator.FormValidationByFormName("usrctlPTTPortable", closingForm, false);
				}
				case "USRCTLTAITRADIOAPI":
				{
					return gobjLocalTier.SerialPortSettings.ValidateCcdiAndGpsPort(tier);
				}
                case "USRCTLLOCATIONREPORTFORMATS":
                {
                    return gobjLocalTier.GPS.ValidateOneOrMorePayloadCheckBoxIsTicked(tier);
                }
				default:
					// Unlisted names are forwarded with their original casing, not the upper-cased
					// form used for matching.
					return delegateTier.Validator.FormValidationByFormName(formName, closingForm, isParentNavigatorChange);
			}
		}
	}
}
