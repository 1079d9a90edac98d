/*
 * Validates one form of this tier, chosen by its upper-cased name, when the form is left or
 * closed. Many DMR forms delegate to a matching MPT or generic form through
 * delegateTier.Validator. Some add local checks before or after that call, and some copy virtual
 * data to raw or update dependent fields as a side effect. Any name without a case here is passed
 * to delegateTier unchanged, together with its flags.
 */
using System;
using XpaCore;
using XpaCore.FormDesigner;
using XpaPublicInterface.FormLifeCycle;
using Types;
using Garteno.DataSchema;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources;
using XpaCore.CommonTier;

namespace Tiers.TxDmr
{
    using XpaPublicInterface;

    using static TierSupport;

    internal static class TxDmrFormValidation
    {
        /// <summary>
        /// Names are compared after ToUpperInvariant, so case does not matter; a null formName
        /// throws. result stays true in every case except the acquisition case, so the other cases
        /// that break return true.
        /// </summary>
        public static bool FormValidationByFormName(string formName, Itier  tier, Itier delegateTier, bool closingForm, bool isParentNavigatorChange)
        {
            var result = true;

            switch (formName.ToUpperInvariant())
            {
                case "USRCTLTRUNKEDNETWORKS":
                    // Only closing the trunked networks form triggers the MPT networks check and
                    // the sort. Leaving it without closing passes with no checks.
                    if (closingForm)
                    {
                        // If the Trunked Networks are going to be validated, the MPT Networks must be validated as well.
                        if (!delegateTier.Validator.FormValidationByFormName("USRCTLMPTNETWORKS", true, false))
                        {
                            return false;
                        }

                        // Sorting runs only after the MPT networks validation has passed.
                        gobjLocalTier.TrunkedNetworks.SortDependentTrunkedItems(tier.CurrentProvider);
                    }

                    break;
                case "USRCTLTRUNKEDCHANNELS":
                    return gobjLocalTier.TrunkedChannels.ValidateTrunkedChannels(tier);
                case "USRCTLDMRACQUISITIONDATA":
                    // If the MPT acquisition check fails, the case breaks with result false and
                    // the data is not persisted. Otherwise the case returns whatever persisting
                    // the data returns.
                    result = delegateTier.Validator.FormValidationByFormName("USRCTLMPTACQUISITIONDATA", closingForm, false);
                    if (!result)
                    {
                        break;
                    }

                    return gobjLocalTier.Acquisition.PersistAcquisitionData(tier);
                case "USRCTLTRUNKEDCHANNELPROFILES":
                    return gobjLocalTier.TrunkedChannelProfiles.CopyVirtualToRaw(tier);
                case "USRCTLEMERGENCYDMR":
                    return delegateTier.Validator.FormValidationByFormName("USRCTLEMERGENCY", closingForm, isParentNavigatorChange);
                case "USRCTLSCANGROUPSDMR":
                    return delegateTier.Validator.FormValidationByFormName("USRCTLSCANGROUPS", closingForm, false);
                case "USRCTLDMRHUNTINGPARAMS":
                    return delegateTier.Validator.FormValidationByFormName("USRCTLMPTHUNTINGPARAMS", closingForm, false);
                case "USRCTLDMRNETWORKIDENTITY":
                    return delegateTier.Validator.FormValidationByFormName("USRCTLMPTNETWORKIDENTITY", closingForm, false);
                case "USRCTLDMRDATAPARAMS":
                    // The GPS reporting interval is checked first; if it fails, the MPT data
                    // parameters form is never validated.
                    if (!gobjLocalTier.Gps.ValidateReportingIntervalValue(tier))
                    {
                        return false;
                    }

                    return delegateTier.Validator.FormValidationByFormName("USRCTLMPTDATAPARAMS", closingForm, false);
                case "USRCTLDMRNETWORKPARAMETERS":
                    return delegateTier.Validator.FormValidationByFormName("USRCTLMPTNETWORKPARAMETERS", closingForm, false);
                case "USRCTLDMRFLEETIDENTITY":
                    // The checks run in this order: fleet ranges, workgroup assignments, then the
                    // MPT fleet identity form. Only when all three pass are the MPT1327 ranges
                    // copied from virtual to raw and the restrict call ranges updated, after which
                    // the case returns true.
                    if (!gobjLocalTier.FleetIdentity.FormValidateMpt1327FleetRanges(tier))
                    {
                        return false;
                    }

                    if (!gobjLocalTier.FleetIdentity.FormValidateWorkgroupAssignmentsForFleetIdentity(tier))
                    {
                        return false;
                    }

                    if (!delegateTier.Validator.FormValidationByFormName("USRCTLMPTFLEETIDENTITY", closingForm, false))
                    {
                        return false;
                    }

                    gobjLocalTier.FleetIdentity.CopyMPT1327RangesFromVirtualToRaw(tier);

                    gobjLocalTier.RadioUnitId.UpdateRestrictCallRanges(tier);
                    break;
                case "USRCTLDMRFLEETPARAMETERS":
                    return delegateTier.Validator.FormValidationByFormName("USRCTLMPTFLEETPARAMETERS", closingForm, isParentNavigatorChange);
                case "USRCTLDMRRADIOUNITID":
                    // Four checks run in sequence. Once the first three pass, the subscription
                    // count for the current network alone decides the result.
                    if (!gobjLocalTier.RadioUnitId.FormValidateMpt1327GroupNumbers(tier))
                    {
                        return false;
                    }

                    if (!delegateTier.Validator.FormValidationByFormName("USRCTLMPTRADIOUNITID", closingForm, false))
                    {
                        return false;
                    }

                    if (!gobjLocalTier.DmrWorkgroupSubscriptions.OnFormValidateRadioUnitId(tier))
                    {
                        return false;
                    }

                    return gobjLocalTier.RadioUnitId.ValidateSubscriptionCountForCurrentNetwork(tier);
                // These two forms have no checks and return true.
                case "USRCTLDMRCALLOPTIONS":
                case "USRCTLDMRDIAGNOSTICS":
                    break;
                case "USRCTLDMRWORKGROUPMATRIX":
                    // The matrix call's outcome is not used, so this case always returns true.
                    gobjLocalTier.Matrix.OnFormValidate(tier.CurrentProvider);
                    break;
                case "USRCTLASSIGNMENTPOPUP":
                    return gobjLocalTier.Matrix.OnFormValidateAssignmentPopup(tier);
                case "USRCTLTRUNKEDSELECTORS":
                    return gobjLocalTier.TrunkedSelectors.OnFormValidation(tier);
                case "USRCTLMPTMENU":
                case "USRCTLMPTKEYSETTINGS":
                    // When scanning can be turned on neither from the menu nor from a function
                    // key, the scanning settings are reset to their defaults. The form still
                    // passes either way.
                    if (!gobjLocalTier.Menu.IsScanningEnableableViaMenu(tier.CurrentProvider) &&
                        !gobjLocalTier.KeySettings.IsScanningEnableableViaFunctionKey(tier.CurrentProvider))
                    {
                        gobjLocalTier.ScanGroups.SetScanningSettingsToDefault(tier.CurrentProvider);
                    }

                    break;
                case "USRCTLDMRTYPE99":
                    return gobjLocalTier.Type99.ValidateType99Form(tier);
                case "USRCTLCHANNELSDMR":
                    return delegateTier.Validator.FormValidationByFormName("USRCTLCHANNELS", closingForm, isParentNavigatorChange);
                case "USRCTLMPTPRESETCALLS":
                    // This case delegates under its own form name. After the delegate passes, it
                    // fills in new combo values for preset 16-way assignments and returns true.
                    if (!delegateTier.Validator.FormValidationByFormName(formName, closingForm, false))
                    {
                        return false;
                    }

                    gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(
                        tier,
                        iohp_portable16WayAssignment_t.IOHP_PORTABLE_16WAY_ASSIGNMENT_PRESET);

                    return true;
                case "USRCTLDMRMDC1200":
                    return delegateTier.Validator.FormValidationByFormName("USRCTLMDC1200", closingForm, false);
                case "USRCTLBLUETOOTH":
                    // Passes without delegating to another validator.
                    return true;
                case "USRCTLDMRTIER2":
                    // No result from the conventional profiles call is used; the case returns
                    // true.
                    gobjLocalTier.DmrConventionalProfiles.OnFormValidation(tier.CurrentProvider);
                    break;
                case "USRCTLDMRENCRYPTIONKEYS":
                    return gobjLocalTier.DmrEncryption.FormValidateEncryption(tier);
                default:
                    // Unlisted forms keep their isParentNavigatorChange value, whereas several
                    // mapped cases above pass false instead.
                    return delegateTier.Validator.FormValidationByFormName(formName, closingForm, isParentNavigatorChange);
            }

            return result;
        }
    }
}
