/*
 * Validates a configuration form by its upper-cased name. Many DMR forms reuse the validation of a
 * matching MPT or generic form by passing that name to the delegate tier's validator. Some of them
 * run DMR-specific checks first, and some then copy virtual data to raw data. Names with no case
 * of their own go to the delegate unchanged. Cases that break instead of returning end in result,
 * which stays true except when the delegated acquisition validation fails.
 */
using T8200;
using Types;
using TerminalSupportSoftwareResources;
using XpaCore;
using XpaCore.CommonTier;
using Microsoft.VisualBasic;

namespace TxDmr
{
    internal static class modvalTxDmrFormValidation
    {
        public static bool FormValidationByFormName(string formName, Types.Itier tier, Types.Itier delegateTier, bool closingForm, bool isParentNavigatorChange)
        {
            bool result = true;
            // Strings.UCase makes the match case-insensitive, so every case label is written in
            // upper case.
            switch (Strings.UCase(formName))
            {

                case "USRCTLTRUNKEDNETWORKS":
                    // The work runs only when the form closes: the MPT networks check is forced
                    // into closing mode, and dependent trunked items are sorted only after that
                    // check passes.
                    if (closingForm)
                    {
                        if (!delegateTier.Validator.FormValidationByFormName("USRCTLMPTNETWORKS", true, false))
                            return false;
                        TierSupport.gobjLocalTier.TrunkedNetworks.SortDependentTrunkedItems(tier.CurrentProvider);
                    }
                    break;

                case "USRCTLTRUNKEDCHANNELS":
                    return TierSupport.gobjLocalTier.TrunkedChannels.ValidateTrunkedChannels(tier);

                case "USRCTLDMRACQUISITIONDATA":
                    // Acquisition data is persisted only after the delegated check passes; a
                    // failure is kept in result and returned as false after the break.
                    result = delegateTier.Validator.FormValidationByFormName("USRCTLMPTACQUISITIONDATA", closingForm, false);
                    if (result)
                        return TierSupport.gobjLocalTier.Acquisition.PersistAcquisitionData(tier);
                    break;

                case "USRCTLTRUNKEDCHANNELPROFILES":
                    return TierSupport.gobjLocalTier.TrunkedChannelProfiles.CopyVirtualToRaw(tier);

                case "USRCTLEMERGENCYDMR":
                    return delegateTier.Validator.FormValidationByFormName("USRCTLEMERGENCY", closingForm, isParentNavigatorChange);

                case "USRCTLSCANGROUPSDMR":
                    return delegateTier.Validator.FormValidationByFormName("USRCTLSCANGROUPS", closingForm, false);

                case "USRCTLDMRHUNTINGPARAMS":
                    return delegateTier.Validator.FormValidationByFormName("USRCTLMPTHUNTINGPARAMS", closingForm, false);

                case "USRCTLDMRNETWORKIDENTITY":
                    return delegateTier.Validator.FormValidationByFormName("USRCTLMPTNETWORKIDENTITY", closingForm, false);

                case "USRCTLDMRDATAPARAMS":
                    // The GPS reporting interval is checked first, so the delegated data-parameter
                    // check runs only with a valid interval.
                    if (!TierSupport.gobjLocalTier.Gps.ValidateReportingIntervalValue(tier))
                        return false;
                    return delegateTier.Validator.FormValidationByFormName("USRCTLMPTDATAPARAMS", closingForm, false);

                case "USRCTLDMRNETWORKPARAMETERS":
                    return delegateTier.Validator.FormValidationByFormName("USRCTLMPTNETWORKPARAMETERS", closingForm, false);

                case "USRCTLDMRFLEETIDENTITY":
                    if (!TierSupport.gobjLocalTier.FleetIdentity.FormValidateMpt1327FleetRanges(tier))
                        return false;

                    if (!TierSupport.gobjLocalTier.FleetIdentity.FormValidateWorkgroupAssignmentsForFleetIdentity(tier))
                        return false;

                    if (!delegateTier.Validator.FormValidationByFormName("USRCTLMPTFLEETIDENTITY", closingForm, false))
                        return false;

                    // Ranges are copied from virtual to raw and restricted call ranges are updated
                    // only after all three checks pass; the case then returns true through result.
                    TierSupport.gobjLocalTier.FleetIdentity.CopyMPT1327RangesFromVirtualToRaw(tier);

                    TierSupport.gobjLocalTier.RadioUnitId.UpdateRestrictCallRanges(tier);
                    break;

                case "USRCTLDMRFLEETPARAMETERS":
                    return delegateTier.Validator.FormValidationByFormName("USRCTLMPTFLEETPARAMETERS", closingForm, isParentNavigatorChange);

                case "USRCTLDMRRADIOUNITID":
                    if (!TierSupport.gobjLocalTier.RadioUnitId.FormValidateMpt1327GroupNumbers(tier))
                        return false;

                    if (!delegateTier.Validator.FormValidationByFormName("USRCTLMPTRADIOUNITID", closingForm, false))
                        return false;

                    // The subscription count for the current network is checked only when the
                    // workgroup subscription step succeeds; otherwise the form fails.
                    if (TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.OnFormValidateRadioUnitId(tier))
                        return TierSupport.gobjLocalTier.RadioUnitId.ValidateSubscriptionCountForCurrentNetwork(tier);

                    return false;

                // These two forms, like Bluetooth below, are accepted without any check.
                case "USRCTLDMRCALLOPTIONS":
                case "USRCTLDMRDIAGNOSTICS":
                    return true;

                case "USRCTLDMRWORKGROUPMATRIX":
                    // Nothing from the matrix handler is used here; the case returns true.
                    TierSupport.gobjLocalTier.Matrix.OnFormValidate(tier.CurrentProvider);
                    break;

                case "USRCTLASSIGNMENTPOPUP":
                    return TierSupport.gobjLocalTier.Matrix.OnFormValidateAssignmentPopup(tier);

                case "USRCTLTRUNKEDSELECTORS":
                    return TierSupport.gobjLocalTier.TrunkedSelectors.OnFormValidation(tier);

                case "USRCTLMPTMENU":
                case "USRCTLMPTKEYSETTINGS":
                    // When scanning can be enabled neither through the menu nor through a function
                    // key, the scanning settings are reset to their defaults; the form itself
                    // always passes.
                    if (!TierSupport.gobjLocalTier.MenuEdit.IsScanningEnableableViaMenu(tier.CurrentProvider))
                        if (!TierSupport.gobjLocalTier.KeySettings.IsScanningEnableableViaFunctionKey(tier.CurrentProvider))
                            TierSupport.gobjLocalTier.ScanGroups.SetScanningSettingsToDefault(tier.CurrentProvider);
                    break;

                case "USRCTLDMRTYPE99":
                    return TierSupport.gobjLocalTier.Type99.ValidateType99Form(tier);

                case "USRCTLCHANNELSDMR":
                    return delegateTier.Validator.FormValidationByFormName("USRCTLCHANNELS", closingForm, isParentNavigatorChange);

                case "USRCTLMPTPRESETCALLS":
                    // The delegate sees this same form name; only after it passes are new 16-way
                    // combo values assigned for presets.
                    if (!delegateTier.Validator.FormValidationByFormName(formName, closingForm, false))
                        return false;

                    TierSupport.gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(tier, XpaCore.iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_PRESETS);
                    return true;

                case "USRCTLDMRMDC1200":
                    return delegateTier.Validator.FormValidationByFormName("USRCTLMDC1200", closingForm, false);

                case "USRCTLBLUETOOTH":
                    return true;

                case "USRCTLDMRTIER2":
                    // The form always passes after the conventional profile handler runs.
                    TierSupport.gobjLocalTier.DmrConventionalProfiles.OnFormValidation(tier.CurrentProvider);
                    break;

                case "USRCTLDMRENCRYPTIONKEYS":
                    return TierSupport.gobjLocalTier.DmrEncryption.FormValidateEncryption(tier);

                default:
                    // Unlisted names, including MPT forms that have no case here, are validated by
                    // the delegate with all flags passed through unchanged.
                    return delegateTier.Validator.FormValidationByFormName(formName, closingForm, isParentNavigatorChange);
            }

            return result;
        }

    }
}
