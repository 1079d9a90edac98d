/*
 * Routes validation of a single form to the checks for that form, chosen by the form name compared
 * in upper case. Each case either returns a result at once or stores it in validationResult and
 * breaks to the shared return at the end. That shared return gives true unless the case set the
 * result false. Several cases first ask delegateTier's validator about a related form name and run
 * their own steps only when it agrees. Names with no case here go to the delegate unchanged, with
 * the caller's closingForm and isParentNavigatorChange.
 */
namespace Tiers.T8200
{
    using System.Linq;
    using Microsoft.VisualBasic;
    using Garteno.DataSchema;
    using modCommonHuntingParams = global::Tiers.T8200.modCommonHuntingParams;
    using Types;
    using TierSupport = global::Tiers.T8200.TierSupport;
    using File = global::Garteno.DataSchema.File;


    static internal class modvalT8200FormValidation
    {
        static public bool FormValidationByFormName(string formName, Itier tier, Itier delegateTier, bool closingForm, bool isParentNavigatorChange)
        {
            var validationResult = true;

            // Upper-casing makes the match case-insensitive, so every case label has to be written
            // in upper case to ever match.
            switch (formName.ToUpperInvariant())
            {
                // Both trunked channel forms share one check, which validates and generates the
                // channel blocks.
                case "USRCTLMPTTRUNKEDCHANBLOCKS":
                case "USRCTLTRUNKEDCHANNELS":
                    // Validate/generate trunked channel blocks
                    return TierSupport.gobjLocalTier.TrunkedChannelBlocks.ValidateTrunkedChanBlocks(tier);
                case "USRCTLMPTHUNTINGPARAMS":
                    // Validate & generate hunting blocks
                    validationResult = TierSupport.gobjLocalTier.TrunkedChannelBlocks.ValidateHuntingParams(tier);
                    // The virtual hunting item is copied to raw whether or not
                    // ValidateHuntingParams passed; the validation result is still what the method
                    // returns.
                    modCommonHuntingParams.CopyVirtualHuntingItemToRaw(tier);

                    break;

                // Only valid sequences lead to filtering the preset calls and updating channels,
                // after which the home status label step decides the result. Invalid sequences
                // return false.
                case "USRCTLFREEFORMAT":
                    // Validate network preset sequences
                    validationResult = TierSupport.gobjLocalTier.SelcallNetworkPresets.ValidateSequences(tier);
                    if (validationResult)
                    {
                        TierSupport.gobjLocalTier.SelcallNetworkPresets.SetFilteredPresetCalls(tier);
                        TierSupport.gobjLocalTier.Networks.UpdateChannelsForPresetSequences(tier);
                    }

                    if (!validationResult)
                    {
                        break;
                    }

                    return TierSupport.gobjLocalTier.Statuses.SetFilteredHomeStatusLabels(tier);
                // The steps depend on one another. Hidden channel validation gates everything
                // else, and DTMF sequence validation gates the selcall preset check. The filtered
                // DTMF sequences are still set when the selcall check fails.
                case "USRCTLCHANNELS":
                    // Validate hidden channels from in-grid channel editing
                    validationResult = TierSupport.gobjLocalTier.ZoneChannels.OnFormValidateHiddenChannels(tier);
                    if (validationResult)
                    {
                        // The current zone is committed only when the form is closing.
                        if (closingForm)
                        {
                            // Commit channels for the current zone
                            TierSupport.gobjLocalTier.ZoneUtilities.CommitChannelsForCurrentZone(tier);
                        }

                        // Validate (and prepare) DTMF sequences
                        if (TierSupport.gobjLocalTier.DTMF.FormValidateChannelSequences(tier))
                        {
                            // Validate & prepare selcall presets (& call on FormValidationByFormName(usrctlChSelcall9000) do it all regardless )
                            if (TierSupport.gobjLocalTier.SelcallChannelPresets.FormValidation(tier))
                            {
                                // Commit Current Selcall Channel Preset
                                TierSupport.gobjLocalTier.SelcallChannelPresets.CommitCurrentChannel(tier);
                            }
                            else
                            {
                                validationResult = false;
                            }

                            TierSupport.gobjLocalTier.DTMF.SetFilteredChannelSequences(tier);
                        }
                        else
                        {
                            validationResult = false;
                        }

                        // Zones are sorted only if every step passed and the form is closing or
                        // the parent navigator changed.
                        if (validationResult)
                        {
                            if (closingForm || isParentNavigatorChange)
                            {
                                TierSupport.gobjLocalTier.ZoneChannels.SortZones(tier);
                            }
                        }
                    }

                    // Channels are republished to the filter only when item 220 exists and the
                    // form is closing, whatever validationResult holds.
                    if (tier.CurrentProvider.Items.Exists(220))
                    {
                        if (closingForm)
                        {
                            TierSupport.gobjLocalTier.Selectors.PublishChannelsToFilter(tier, publish: false, reBind: true, dataIndex: -1);
                        }
                    }

                    break;
                // All four key settings forms share the flexi-scan key check.
                case "USRCTLKEYSETTINGS":
                case "USRCTLMPTKEYSETTINGS":
                case "USRCTLKEYSETTINGSAPCOMOBILE":
                case "USRCTLKEYSETTINGSAPCO":
                    // Validate flexi-scan keys
                    return TierSupport.gobjLocalTier.KeySettings.FormValFlexiScanKeys(tier);
                case "USRCTLMPTFLEETIDENTITY":
                    // Validate FleetIdentity
                    return TierSupport.gobjLocalTier.FleetIdentity.FormIsValid(tier);
                // On success, invalid MPT emergency keys are removed and the case breaks to the
                // final return, which gives true.
                case "USRCTLMPTFLEETPARAMETERS":
                    // Validate Fleet Parameters
                    if (!TierSupport.gobjLocalTier.FleetParameters.FormIsValid(tier))
                    {
                        return false;
                    }

                    TierSupport.gobjLocalTier.KeySettings.RemoveInvalidMptEmergencyKeys(tier);

                    break;
                case "USRCTLMPTRADIOUNITID":
                    return TierSupport.gobjLocalTier.RadioUnitId.FormIsValid(tier);
                // The delegate is asked about "usrctldtmf" with closingForm forced to true and no
                // navigator change, whatever the caller passed. Filtered DTMF sequences are set
                // only when it agrees.
                case "USRCTLDTMF":
                    validationResult = delegateTier.Validator.FormValidationByFormName("usrctldtmf", true, false);
                    if (!validationResult)
                    {
                        break;
                    }

                    TierSupport.gobjLocalTier.DTMF.SetFilteredSequences(tier);

                    break;
                case "USRCTLCONVDATAPARAMS":
                    // Validate and store Conv Data Params.
                    return TierSupport.gobjLocalTier.GPS.ValidateConvDataForm(tier);
                case "USRCTLSTATUSLABELS":
                    return TierSupport.gobjLocalTier.Statuses.SetFilteredHomeStatusLabels(tier);
                // Both the total X char check and the delegate's "usrctlSelcallSetup9000" check
                // must pass before the home status labels are filtered.
                case "USRCTLSELCALLSETUP":
                    validationResult = TierSupport.gobjLocalTier.SelcallChannelPresets.ValidateTotalXChar(tier);
                    if (validationResult)
                    {
                        validationResult = delegateTier.Validator.FormValidationByFormName("usrctlSelcallSetup9000", true, false);
                    }

                    if (!validationResult)
                    {
                        break;
                    }

                    return TierSupport.gobjLocalTier.Statuses.SetFilteredHomeStatusLabels(tier);
                case "USRCTLDTMFPATCH":
                    return TierSupport.gobjLocalTier.PatchCalls.SaveCurrentPatchCalls(tier);
                // BCD event validation runs only after the delegate accepts "usrctlProgIO9000".
                case "USRCTLPROGIO":
                    validationResult = delegateTier.Validator.FormValidationByFormName("usrctlProgIO9000", true, false);
                    if (!validationResult)
                    {
                        break;
                    }

                    return TierSupport.gobjLocalTier.ProgIO.FormValidateBcdEvents(tier);
                // A scan group list that has records but no member settings is rejected with a
                // message. Otherwise group validation runs, and channels are republished only when
                // it passed and item 220 exists.
                case "USRCTLSCANGROUPS":
                    var provider = tier.CurrentProvider;
                    if (provider.Items[(int)dsdbm_items_main.ZONE_CHANNEL_GROUPS].RecordCount != 0 && provider.Items[(int)dsdbm_items_main.ZONE_CHANNEL_GROUP_SETTING].RecordCount == 0)
                    {
                        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.PleaseAddAtLeastOneGroupMemberToTheCurrentScanGroup, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    else
                    {
                        validationResult = TierSupport.gobjLocalTier.ScanGroups.SetGroupsFormVal(tier, closingForm);

                        if (validationResult && tier.CurrentProvider.Items.Exists(220))
                        {
                            TierSupport.gobjLocalTier.Selectors.PublishChannelsToFilter(tier, publish: false, reBind: true, dataIndex: -1);
                        }
                    }

                    break;
                case "USRCTLALERTS":
                    // Validate the cadence table
                    return TierSupport.gobjLocalTier.ExternalAlerts.ValidateCadenceTable(tier);
                // Unlike the other delegate calls here, this one passes the caller's closingForm
                // through.
                case "USRCTLCONTROLSTATUS":
                    validationResult = delegateTier.Validator.FormValidationByFormName("USRCTLCONTROLSTATUS9000", closingForm, false);
                    if (!validationResult)
                    {
                        break;
                    }

                    return TierSupport.gobjLocalTier.Statuses.SetFilteredHomeStatusLabels(tier);
                case "USRCTLMPTCONVMODEPRESETS":
                    // Validate Conv Presets
                    return TierSupport.gobjLocalTier.MPTConventionalChannels.OnFormValidate(tier);
                case "USRCTLMPTPRESETCALLS":
                    return TierSupport.gobjLocalTier.MPTPresetCalls.OnFormValidate(tier);
                // The current MPT network id, read from record 1, is used as the record number for
                // both the network's background hunt flag and its hunt parameters.
                case "USRCTLMPTNETWORKPARAMETERS":
                    provider = tier.CurrentProvider;
                    var networkNumber = provider.Items[(int)dsdbm_items_main.MPT_CURRENT_NETWORK_NUMBER].Fields[PCAppsFields.DSDBM_CURRENT_MPT_NETWORK_ID].get_ValueLong(1);

                    if (provider.Items[(int)dsdbm_items_main.MPT_NETWORK].Fields[PCAppsFields.DSDBM_MPT_BACKGROUND_HUNT].get_ValueLong(networkNumber) == 1)
                    {
                        var backgroundHuntSection = provider.Items[(int)dsdbm_items_main.MPT_BACKGROUND_HUNT_PARAMETERS];
                        // The total is minutes times 60 plus seconds. For example, 0 minutes and 9
                        // seconds gives 9, which is rejected, while 0 minutes and 10 seconds
                        // passes.
                        var backgroundHuntTimer = (long)(backgroundHuntSection.Fields[PCAppsFields.DSDBM_MPT_TL_MINS].get_ValueLong(networkNumber) * 60) + backgroundHuntSection.Fields[PCAppsFields.DSDBM_MPT_TL_SECS].get_ValueLong(networkNumber);
                        if (backgroundHuntTimer < 10)
                        {
                            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheMinimumValueOfTlMustBeGreaterThanOrEqualTo10Seconds, MsgBoxStyle.Exclamation);
                            return false;
                        }
                    }

                    break;
                // These two cases pass formName to the delegate as received, not upper-cased, with
                // closingForm forced to true.
                case "USRCTLNETWORKFEATURES":
                    validationResult = delegateTier.Validator.FormValidationByFormName(formName, true, false);
                    if (!validationResult)
                    {
                        break;
                    }

                    // After the delegate agrees, the ANI decode check decides the result.
                    validationResult = TierSupport.gobjLocalTier.AniDecode.OnFormValidate(tier);
                    break;
                case "USRCTLFIXEDFORMATBURSTS":
                    validationResult = delegateTier.Validator.FormValidationByFormName(formName, true, false);
                    if (!validationResult)
                    {
                        break;
                    }

                    return TierSupport.gobjLocalTier.Statuses.SetFilteredHomeStatusLabels(tier);

                case "USRCTLMPTACQUISITIONDATA":
                    // Validate Acquisition
                    return TierSupport.gobjLocalTier.Acquisition.IsformValid(tier);
                case "USRCTLMPTNETWORKIDENTITY":
                    // Validate MPT Networks
                    return TierSupport.gobjLocalTier.MPTNetworks.IsFormValid(tier);

                case "USRCTLMPTDATAPARAMS":
                    // Validate MPT DataParams
                    TierSupport.gobjLocalTier.DataParams.IsformValid(tier);
                    return true;
                case "USRCTL5DIGITLOOKUP":
                    // Validate 5 Digit Lookup
                    return TierSupport.gobjLocalTier.FiveDigitLookup.IsFormValid(tier);
                case "USRCTLMPTSTATUSMSG":
                    // Validate MPT StatusMsg
                    return TierSupport.gobjLocalTier.MPTStatusMsg.IsformValid(tier);
                // The networks are sorted only on close; otherwise the case returns true.
                case "USRCTLMPTNETWORKS":
                    if (closingForm)
                    {
                        return TierSupport.gobjLocalTier.MPT.SortMpt(tier);
                    }

                    break;
                // Having its own case makes the serial protocol form return true here instead of
                // going to the delegate.
                case "USRCTLSERIALPROTOCOL":
                    break;
                case "USRCTLEMERGENCY":
                    return TierSupport.gobjLocalTier.Networks.ValidateEmergencyForm(tier);

                case "USRCTLTDMACHANNELS":
                    return TierSupport.gobjLocalTier.TDMA.IsformValid(tier);
                
                // The current NAT list is persisted on every validation. Only on close are the
                // lists sorted and the TCP/IP form validated, and that result is returned.
                case "USRCTLTCPIP":

                        TierSupport.gobjLocalTier.NetworkAddressTranslation.PersistCurrentNATList(tier.CurrentProvider);

                    if (closingForm)
                    {
                        TierSupport.gobjLocalTier.NetworkAddressTranslation.SortNATLists(tier.CurrentProvider);
                        return TierSupport.gobjLocalTier.Ppp.ValidateTCPIPForm(tier);
                    }
                    break;
                case "USRCTLPTTPORTABLE":
                    // Both PTT priorities are read from record 1, and equal values are rejected: 2
                    // and 2 fails, while 1 and 2 passes.
                    if (tier.CurrentProvider.get_Field(PCAppsFields.PTTPriority1_t9k).get_ValueLong(1) == tier.CurrentProvider.get_Field(PCAppsFields.PTTPriority2_t9k).get_ValueLong(1))
                    {
                        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheSamePttPriorityHasBeenAssignedToMoreThanOnePtt, MsgBoxStyle.Exclamation);
                        return false;
                    }

                    break;
                // Sorts the MDC1200 records by their network signalling system id; the case then
                // returns true.
                case "USRCTLMDC1200":
                    var mdc1200Item = tier.CurrentProvider.Items[(int)dsdbm_items_main.MDC1200_SETTING];
                    mdc1200Item.SortValuesByField(PCAppsFields.DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID);
                    break;
                // Checks zone order and sequence; the case then returns true.
                case "USRCTLZONES":
                    TierSupport.gobjLocalTier.ZoneIdInvariant.CheckSortOrderAndSequence(tier.CurrentProvider.Items[(int)dsdbm_items_main.ZONES]);
                    break;
                case "USRCTLTALKGROUPS":
                    return TierSupport.gobjLocalTier.Talkgroups.OnValidateForm(tier, closingForm);

                case "USRCTLCALLLISTS":
                    return TierSupport.gobjLocalTier.CallLists.OnValidateForm(tier, closingForm);

                case "USRCTLSTATUSLISTS":
                    return TierSupport.gobjLocalTier.StatusLists.OnValidateForm(tier);

                case "USRCTLLOCATIONREPORTTRIGGERS":
                    return TierSupport.gobjLocalTier.GPS.FormValidateReportTriggerProfiles(tier.CurrentProvider, tier.Messenger);

                // Forms without a case here are validated entirely by the delegate.
                default:
                    return delegateTier.Validator.FormValidationByFormName(formName, closingForm, isParentNavigatorChange);
            }

            // Reached by the cases that break.
            return validationResult;
        }
    }
}
