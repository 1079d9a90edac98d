/*
 * Checks and applies a single field edit for this tier before the edit is accepted. It also
 * adjusts related fields so that settings which cannot be on together stay consistent.
 * ValidatingByUIID takes the field's UI identifier, the proposed value, the record index and the
 * tier. It switches on the upper-cased identifier. Some cases hand the work to a per-area
 * validator, some apply a simple local rule, and many write to other fields on the tier's current
 * provider. Some cases need the user's consent through the tier's messenger before they change
 * another field, and a No answer or a broken rule returns false. For a few field kinds the value
 * is passed on by reference and may come back changed.
 */
using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Tiers.T8100;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore;
using XpaCore.CommonTier;

namespace Tiers.T8100
{
    /// <summary>
    /// Stateless holder for the field validation entry point; everything it reads or changes lives
    /// in the provider and messenger reached through the supplied tier.
    /// </summary>
    internal static class modvalT8100FieldValidation
    {
        /// <summary>
        /// Returns true when the edit to the field named by uiid may go ahead, and false when a
        /// rule rejects it or the user declines a confirmation prompt. Matching ignores case
        /// because uiid is upper-cased for the switch, but the original uiid is still passed to the
        /// helpers and used for field lookups. An identifier with no case falls through and returns
        /// true. value is ref so that the burst, free-format and frequency validators can hand back
        /// a rewritten value. recordNumber picks the record (for example a channel or network)
        /// whose fields are read and written. Some cases instead use index 1 or the current network
        /// number.
        /// </summary>
        public static bool ValidatingByUIID(string uiid, ref object value, int recordNumber, Itier tier)
        {
            bool valid = false;

            string warningMessage = string.Empty;

            // Set only by the BACKLIGHTMODE case and read nowhere else in this method.
            bool updateUICardContent = false;
            // valid starts as true, so any case that does not assign it, and any identifier that
            // matches no case, returns true unless an early return false fires.
            valid = true;
            // All field reads and writes below go through this provider, which is taken from the
            // tier once at entry.
            Iprovider myProvider = tier.CurrentProvider;
            // Index of the network being edited. Several cases use it instead of recordNumber when
            // they read or write network-level fields.
            int currentNetworkNr = myProvider.Field("CurrentNetworkNr").ValueLong;

            // Upper-casing the identifier makes, for example, "ChannelANR" and "CHANNELANR" reach
            // the same case.
            switch (uiid.ToUpperInvariant())
            {
                case ("AUTOACKTYPE"):
                    // Any result of this call is not assigned, so valid stays true for this field.
                    modvalNetworks.ValidateAutoAckType(tier, uiid, value, recordNumber);
                    break;
                case ("INVALIDCALLRESET_T9K"):
                    // Selecting this option (value 1) while ThirdToneReset_t9k is already set on
                    // the same record needs confirmation, because the two cannot both be on.
                    if (System.Convert.ToInt32(value) == 1 && myProvider.Field("ThirdToneReset_t9k").get_ValueLong(recordNumber) == 1)
                    {
                        warningMessage = Resources.ThirdToneResetCanNotBeUsedWithThisOptionAndWillBeUntickedIfYouContinueDoYouWantToContinue;
                        if (tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No)
                        {
                            return false;
                        }
                        else
                        {
                            // The user agreed, so the conflicting option is cleared on this
                            // record. The method then returns straight away without reaching the
                            // common return.
                            myProvider.Field("ThirdToneReset_t9k").set_ValueLong(recordNumber, 0);
                            return true;
                        }
                    }
                    break;
                case ("CURRENTDTMFNR"):
                    // The chosen DTMF entry number is stored at index 1 before the preset grid is
                    // filtered. The new value also picks which DTMF record's signalling-system ID
                    // is looked up on the next line. For example, value 3 reads
                    // DTMFNetworkSigSystemID of record 3.
                    myProvider.Field("CURRENTDTMFNR").set_ValueLong(1, System.Convert.ToInt32(value));
                    modvalDTMF.GetPresetFilteredGrid(tier, myProvider.Field("DTMFNetworkSigSystemID").get_ValueLong(System.Convert.ToInt32(value)));
                    break;
                case ("SIGNALLINGONPTTRELEASE_T9K"):
                    valid = modvalNetworks.ValidateSignallingOnPTTRelease(tier, uiid, value, recordNumber);
                    break;
                case ("SIGNALLINGONPTTPRESS_T9K"):
                    // This check gets the current network number, not recordNumber, and does not
                    // get the identifier.
                    valid = modvalNetworks.ValidateSignallingOnPTTPress(tier, value, currentNetworkNr);
                    break;
                case ("CHANNELANR"):
                    // Noise reduction and companding cannot both be on. Turning noise reduction on
                    // while companding is set asks the user, and Yes switches companding off on
                    // the same record.
                    if (System.Convert.ToInt32(value) == 1 && myProvider.Field("ChannelCompanding").get_ValueLong(recordNumber) == 1)
                    {
                        warningMessage = Resources.AutomaticNoiseReductionAndCompandingCanNotBeEnabledAtTheSameTimeIfYouProceedCompandingWillBeTurnedOf;
                        if (tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes)
                        {
                            myProvider.Field("ChannelCompanding").set_ValueLong(recordNumber, 0);
                        }
                        else
                        {
                            return false;
                        }
                    }
                    break;
                case ("CHANNELCOMPANDING"):
                    // This is the mirror of the noise reduction case. Turning companding on while
                    // noise reduction is set asks the user, and Yes clears ChannelANR.
                    if (System.Convert.ToInt32(value) == 1
                        && myProvider.Field("ChannelANR").get_ValueLong(recordNumber) == 1)
                    {
                        warningMessage = Resources.AutomaticNoiseReductionAndCompandingCanNotBeEnabledAtTheSameTimeIfYouProceedAutomaticNoiseReductionW;
                        if (tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes)
                        {
                            myProvider.Field("ChannelANR").set_ValueLong(recordNumber, 0);
                        }
                        else
                        {
                            return false;
                        }
                    }
                    break;
                case ("DATAPOWERUPSTATE"):
                    // Power-up state 1 is allowed only when DataOptionsEnabled is set, and state 2
                    // only when DataTHSDModemEnabled is set. Other values pass without a check.
                    // Both rejections only show a message, with no offer to change the other
                    // field.
                    if (System.Convert.ToInt32(value) == 1)
                    {
                        if (myProvider.Field("DataOptionsEnabled").get_ValueLong(recordNumber) == 0)
                        {
                            warningMessage = Resources.YouMayOnlyChooseFfskTransparentModeAsThePowerupStateWhenTransparentModeIsEnabled;
                            tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.Exclamation);
                            return false;
                        }
                    }
                    else if (System.Convert.ToInt32(value) == 2
                             && myProvider.Field("DataTHSDModemEnabled").get_ValueLong(recordNumber) == 0)
                    {
                        warningMessage = Resources.YouMayOnlyChooseThsdAsThePowerupStateWhenTheThsdModemIsEnabled;
                        tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    break;
                case ("DATAOPTIONSENABLED"):
                    // Only turning the option off (value 0) has effects. Turning it on passes
                    // through unchanged.
                    if (System.Convert.ToInt32(value) == 0)
                    {
                        // These two reads use index 1, not recordNumber. Tone blanking needs
                        // either SDM or this option, so with SDM off and blanking on, switching
                        // this off is refused outright.
                        if (myProvider.Field("DataSDMOptionsEnabled").get_ValueLong(1) == 0
                            && myProvider.Field("MuteOnFFSKReceiving").get_ValueLong(1) == 1)
                        {
                            warningMessage = Resources.FfskToneBlankingRequiresTheSdmOptionToBeEnabledOrTheTransparentModeOptionToBeEnabled;
                            tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.Exclamation);
                            return false;
                        }
                        else if (myProvider.Field("DataTHSDModemEnabled").get_ValueLong(1) == 1)
                        {
                            // The THSD modem depends on this option, so the user must agree before
                            // the modem is turned off as well.
                            warningMessage = Resources.ThsdModemRequiresTransparentModeToBeEnabledIfYouProceedTheThsdModemWillBeDeactivatedDoYouWishToProce;
                            if (tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No)
                            {
                                return false;
                            }
                            else
                            {
                                // The modem change is run through this same method first, as
                                // though the user had edited DataTHSDModemEnabled to not enabled.
                                // That recursive call reaches the DATATHSDMODEMENABLED case, which
                                // moves a power-up state of 2 back to 0. The recursion happens
                                // before the modem field itself is written.
                                object value1 = dsdbm_enable_t.dsdbm_not_enabled;

                                if (!ValidatingByUIID("DataTHSDModemEnabled", ref value1, recordNumber, tier))
                                {
                                    return false;
                                }
                                myProvider.Field("DataTHSDModemEnabled").set_ValueLong(recordNumber, 0);
                            }
                        }
                        // From here the follow-up changes run whenever the option is turned off
                        // and neither check above refused it. The modem is cleared, and a power-up
                        // state of 1 (which needs this option) drops to 0.
                        myProvider.Field("DataTHSDModemEnabled").set_ValueLong(recordNumber, 0);
                        if (myProvider.Field("DataPowerupState").get_ValueLong(recordNumber) == 1)
                        {
                            myProvider.Field("DataPowerupState").set_ValueLong(recordNumber, 0);
                        }
                        // The escape-ignore flag is cleared and the UART write delay goes back to
                        // its default. These writes, like the ones before them, use recordNumber.
                        myProvider.Field("DataIgnoreEsc").set_ValueLong(recordNumber, 0);
                        myProvider.Field("DSDBM_DATA_UART_WRITE_DELAY").ResetToDefault(recordNumber);
                    }
                    break;
                case ("DATATHSDMODEMENABLED"):
                    // Turning the modem off resets a power-up state of 2 to 0, so the power-up
                    // state never points at a disabled modem. Turning it on changes nothing else.
                    if (System.Convert.ToInt32(value) == 0)
                    {
                        if (myProvider.Field("DataPowerupState").get_ValueLong(recordNumber) == 2)
                        {
                            myProvider.Field("DataPowerupState").set_ValueLong(recordNumber, 0);
                        }
                    }
                    break;
                case ("EMERGENCYENABLED"):
                    // This case returns at once when the emergency check fails. Otherwise valid
                    // stays true.
                    if (!modvalEmergency.ValidateEmergencyEnabled(tier, uiid, value, recordNumber))
                    {
                        return false;
                    }
                    break;
                case ("FREEFORMSEQUENCE5"):
                    valid = modvalSelcall.ValidateANISequence(tier, uiid, value, recordNumber);
                    break;
                case ("REPEATTONE"):
                    // The repeat tone and group tone of a record must differ. An equal value is
                    // refused before the tone-set validator runs. For example, GroupTone 5 with a
                    // new RepeatTone of 5 is refused.
                    if (myProvider.Field("GroupTone").get_ValueLong(recordNumber) == System.Convert.ToInt32(value))
                    {
                        warningMessage = Resources.YouCanNotMakeTheRepeatToneValueTheSameAsTheGroupTone;
                        tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    else
                    {
                        valid = modvalSelcallToneSets.RepeatToneValidation(tier, Convert.ToInt32(value), recordNumber);
                    }
                    break;
                case ("PTTTRANSMISSIONTYPE1_T9K"):
                    // Each of the three PTT transmission type fields is validated the same way.
                    // When the change is accepted and the type becomes 0, the matching mic-on-hook
                    // inhibit flag (1, 2 or 3) is cleared on the same record.
                    valid = modvalPTT.ValidatePTTTransmissionType(tier, uiid, System.Convert.ToInt32(value), recordNumber);
                    if (valid && System.Convert.ToInt32(value) == 0)
                    {
                        myProvider.Field("PTTInhibitedByMicOnHook1_t9k").set_ValueLong(recordNumber, 0);
                    }
                    break;
                case ("PTTTRANSMISSIONTYPE2_T9K"):
                    valid = modvalPTT.ValidatePTTTransmissionType(tier, uiid, System.Convert.ToInt32(value), recordNumber);
                    if (valid && System.Convert.ToInt32(value) == 0)
                    {
                        myProvider.Field("PTTInhibitedByMicOnHook2_t9k").set_ValueLong(recordNumber, 0);
                    }
                    break;
                case ("PTTTRANSMISSIONTYPE3_T9K"):
                    valid = modvalPTT.ValidatePTTTransmissionType(tier, uiid, System.Convert.ToInt32(value), recordNumber);
                    if (valid && System.Convert.ToInt32(value) == 0)
                    {
                        myProvider.Field("PTTInhibitedByMicOnHook3_t9k").set_ValueLong(recordNumber, 0);
                    }
                    break;
                case ("THIRDTONERESET_T9K"):
                    // Only turning the reset on is checked. A failed ThirdToneResetValid check
                    // shows the Rx-format message and refuses the change. Turning it off is always
                    // accepted here.
                    if (System.Convert.ToInt32(value) == 1)
                    {
                        if (!modvalSelcall.ThirdToneResetValid(tier, recordNumber, (bool?)null))
                        {
                            tier.Messenger.MsgBox(
                                Resources.ThirdToneMonitorResetRequiresAtLeast4RsInTheRxFormat, MsgBoxStyle.Exclamation);
                            return false;
                        }
                    }
                    break;
                case ("STARTUPINLOWPOWERMODE"):
                    // This only gives advice. If low-power start-up is enabled and the low-power
                    // function is not on function key 2, an information box is shown, but valid
                    // stays true. The value must unbox as dsdbm_enable_t for this cast to work.
                    if (((dsdbm_enable_t)value) == dsdbm_enable_t.dsdbm_enabled && !(new FunctionKeys().IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.pcapps_fkey_2)))
                    {
                        warningMessage = Resources.ItIsRecommendedThatYouAddTheLowPowerTransmitOptionToAFunctionKeyInTheKeySettingsFormThisWillAllowThe;
                        tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.Information);
                    }
                    break;
                case ("RXSEQONEMONITORON"):
                    // The monitor-call-received flag is cleared only when both Rx sequence
                    // monitors end up off. The new value covers this sequence and the stored value
                    // covers the other one.
                    if (System.Convert.ToInt32(value) == 0 & myProvider.Field("RxSeqTwoMonitorOn").get_ValueLong(recordNumber) == 0)
                    {
                        myProvider.Field("MonitorCallReceived_t9k").set_ValueLong(recordNumber, 0);
                    }
                    break;
                case ("RXSEQTWOMONITORON"):
                    // This is the same rule seen from the second sequence: both monitors off
                    // clears MonitorCallReceived_t9k on this record.
                    if (System.Convert.ToInt32(value) == 0 && myProvider.Field("RxSeqOneMonitorOn").get_ValueLong(recordNumber) == 0)
                    {
                        myProvider.Field("MonitorCallReceived_t9k").set_ValueLong(recordNumber, 0);
                    }
                    break;
                case ("GROUPFORMAT"):
                    // The result of the group format check is not assigned, so valid stays true.
                    modvalSelcallToneSets.ValidateGroupFormat(tier, System.Convert.ToInt32(value), recordNumber);
                    break;
                case ("NETWORKSIGNALLINGID"):
                    valid = modvalNetworks.ValidateSignallingID(tier, System.Convert.ToInt32(value), currentNetworkNr);
                    break;
                case ("CURRENTSELCALLNUMBER"):
                    // A non-short-circuit & is used here. Both the fixed-format burst grids and
                    // the control-status grids are refreshed for the selected selcall number even
                    // when the first call returns false. valid is true only if both return true.
                    valid = modvalFixedformatBursts.UpdateFilteredGrids(tier.CurrentProvider, tier.Messenger, System.Convert.ToInt32(value))
                            & modvalControlStatus.UpdateFilteredGrids(tier, System.Convert.ToInt32(value));
                    break;
                case ("BAND_T9K"):
                    valid = modvalSpecifications.ValidateBandFreqs(tier, uiid, recordNumber, value);
                    break;
                case ("DATASDMOPTIONSENABLED"):
                    // The checks when turning SDM off read index 1. GPS position reporting needs
                    // SDM, so disabling it then is refused. Tone blanking with transparent mode
                    // off also needs SDM, so that case is refused too.
                    if (System.Convert.ToInt32(value) == 0)
                    {
                        if (myProvider.Field("GPSEnabled").get_ValueLong(1) == 1)
                        {
                            tier.Messenger.MsgBox(Resources.YouCanNotDisableSdmWhenGpsPositionReportingIsEnabled, MsgBoxStyle.Exclamation);
                            return false;
                        }
                        else if (myProvider.Field("DataOptionsEnabled").get_ValueLong(1) == 0 && myProvider.Field("MuteOnFFSKReceiving").get_ValueLong(1) == 1)
                        {
                            warningMessage = Resources.FfskToneBlankingRequiresTheSdmOptionToBeEnabledOrTheTransparentModeOptionToBeEnabled;
                            tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.Exclamation);
                            return false;
                        }
                        else if (System.Convert.ToInt32(value) == 0)
                        {
                            // Once disabling is allowed, the CCDI SDM output and its text-only
                            // flag are cleared at index 1. The caller-ID encoding flag is then
                            // cleared as well.
                            myProvider.Field("CCDISDMOutputEnabled").set_ValueLong(1, 0);
                            myProvider.Field("DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED").set_ValueLong(1, 0);
                        }
                        if (System.Convert.ToInt32(value) == 0)
                        {
                            myProvider.Field("SDMEncodeCallerIDEnabled").set_ValueLong(1, 0);
                        }
                    }

                    // These three writes run for any value, so the text SDM auto-acknowledge and
                    // indicator fields follow the new SDM setting. For example, value 1 sets all
                    // three to 1 and value 0 sets all three to 0.
                    myProvider.Field("TextSDMAutoAckTransmission").set_ValueLong(1, System.Convert.ToInt32(value));
                    myProvider.Field("TextSDMAutoAckReception").set_ValueLong(1, System.Convert.ToInt32(value));
                    myProvider.Field("TextSDMIndicator").set_ValueLong(1, System.Convert.ToInt32(value));
                    break;
                case ("CCDISDMOUTPUTENABLED"):
                    // Text-only output is a sub-option of CCDI SDM output, so turning the output
                    // off clears it as well.
                    if (System.Convert.ToInt32(value) == 0)
                    {
                        myProvider.Field("DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED").set_ValueLong(1, 0);
                    }
                    break;
                case ("SIGNALLINGTYPE"):
                    valid = modvalNetworks.ValidateSignallingType(tier, uiid, System.Convert.ToInt32(value), recordNumber);
                    break;
                case ("TXDURATIONTIMER"):
                    // The timer value sets the enable flag of the current network. Any non-zero
                    // duration, for example 30, gives 1, and 0 gives 0.
                    myProvider.Field("21.TxDurationTimingEnabled").set_ValueLong(currentNetworkNr, System.Convert.ToInt32(value) == 0 ? 0 : 1);
                    break;
                case ("AUTOOVERBEEP"):
                    // Auto over-beep and trailing ANI cannot both be on. Turning over-beep on
                    // while trailing ANI is set on the record asks the user. The message text is
                    // filled with the two fields' display labels.
                    if (System.Convert.ToInt32(value) == 1 && myProvider.Field("TrailingANI_t9k").get_ValueLong(recordNumber) == 1)
                    {
                        warningMessage = Resources.Tk0_WillBeDisabledIf_Tk1_IsSetDoYouWishToProceed;
                        string param1 = tier.Messenger.GetFieldLabel("TrailingANI_t9k");
                        string param2 = tier.Messenger.GetFieldLabel("AutoOverBeep");
                        if (tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Information, param1, param2) == MsgBoxResult.No)
                        {
                            return false;
                        }
                        else
                        {
                            // Confirmed, so trailing ANI is cleared and the method goes on to
                            // return the current valid, which is true.
                            myProvider.Field("TrailingANI_t9k").set_ValueLong(recordNumber, 0);
                        }
                    }
                    break;
                case ("CHANNELID_T9K"):
                    valid = modvalChannels.ValidateChannelID(tier, uiid, value, recordNumber);
                    break;
                case ("CHANNELNETWORKID_T9K"):
                    valid = modvalChannels.ValidateChannelNetworkID(tier, uiid, value, recordNumber);
                    break;
                case ("RXFREQ_T9K"):
                case ("TXFREQ_T9K"):
                    // value is passed by reference, so the frequency validator can replace the
                    // entered Rx or Tx frequency with the value to store.
                    valid = modvalChannels.ValidateFrequency(tier, uiid, recordNumber, ref value);
                    break;
                case ("SCANTYPE_T9K"):
                case ("PRIORITYSCAN_T9K"):
                case ("DUALPRIORITYSCAN_T9K"):
                case ("SCANDEFAULTTXCHANNEL_T9K"):
                case ("OFFHOOKSCAN_T9K"):
                case ("SUBAUDSCANPRIORITY_T9K"):
                case ("CAPTUREDCHANPRISAMPLETIME_T9K"):
                case ("GROUPTYPE_T9K"):
                case ("SCANINCLCURRENTCHAN_T9K"):
                case ("SCANGROUPDISPLAYINDICATOR_T9K"):
                case ("SCANTXCHANNELSELECT_T9K"):
                    // All these scan-group settings share one validator. It gets the identifier to
                    // tell them apart and the value as an integer.
                    valid = modvalScanGroups.ValidateScanGroup(tier, uiid, Convert.ToInt32(value), recordNumber);
                    break;
                case ("GROUPID_T9K"):
                    valid = modvalScanGroups.ValidateGroupID(tier, uiid, value, recordNumber);
                    break;
                case ("GROUPCHANNELUI_T9K"):
                    valid = modvalScanGroups.UpdateGroupMemberRefs(tier, value, recordNumber);
                    break;
                case ("TONESET"):
                    // The tone-set cases cast value straight to cpcvsl_toneset_t, so the caller
                    // must pass a value that unboxes to that enum.
                    valid = modvalSelcallToneSets.ValidateToneSets(tier, uiid, (cpcvsl_toneset_t)value, recordNumber);
                    break;
                case ("GROUPTONE"):
                    // This is the mirror of the repeat-tone rule. A group tone equal to the
                    // record's RepeatTone is refused. Otherwise the group tone is checked with the
                    // "Both" argument and a direct int unbox of value.
                    if (Convert.ToInt32(myProvider.Field("RepeatTone").get_ValueLong(recordNumber)) == Convert.ToInt32(value))
                    {
                        tier.Messenger.MsgBox(Resources.YouCanNotMakeTheGroupToneValueTheSameAsTheRepeatTone, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    else
                    {
                        valid = modvalSelcallToneSets.GroupToneValidation(tier, "Both", (int)value);
                    }
                    break;
                case ("BASEDONTONESET"):
                    valid = modvalSelcallToneSets.ValidateBasedOnToneSet(tier, uiid, (cpcvsl_toneset_t)value, recordNumber);
                    break;
                case ("CUSTOMFREQUENCIES0"):
                case ("CUSTOMFREQUENCIES1"):
                case ("CUSTOMFREQUENCIES2"):
                case ("CUSTOMFREQUENCIES3"):
                case ("CUSTOMFREQUENCIES4"):
                case ("CUSTOMFREQUENCIES5"):
                case ("CUSTOMFREQUENCIES6"):
                case ("CUSTOMFREQUENCIES7"):
                case ("CUSTOMFREQUENCIES8"):
                case ("CUSTOMFREQUENCIES9"):
                case ("CUSTOMFREQUENCIESA"):
                case ("CUSTOMFREQUENCIESB"):
                case ("CUSTOMFREQUENCIESC"):
                case ("CUSTOMFREQUENCIESD"):
                case ("CUSTOMFREQUENCIESE"):
                case ("CUSTOMFREQUENCIESF"):
                    // The characters after the "CUSTOMFREQUENCIES" prefix are taken from the
                    // original uiid and converted by CommonGlobals.ConvertHexToNumericInteger. For
                    // example, "CustomFrequenciesA" has length 18, and Strings.Right(uiid, 18 -
                    // 17) gives "A". A lower-case identifier would give "a", because only the
                    // switch key is upper-cased.
                    valid = modvalSelcallToneSets.ValidateCustomFrequencies(CommonGlobals.ConvertHexToNumericInteger(
                        Strings.Right(uiid, uiid.Length - "CUSTOMFREQUENCIES".Length)), Convert.ToInt32(value),
                        recordNumber, tier);
                    break;
                case ("DSDBM_PRIMARY_ACTION"):
                case ("DSDBM_LONGPRESS_ACTION"):
                    // Primary and long-press actions share one check. value must unbox to
                    // pcapps_functionKey_t.
                    valid = modvalKeySettings.ValidateFunctionKeys(tier, uiid, (pcapps_functionKey_t)(value), recordNumber);
                    break;
                case ("BURSTSEQUENCE0_T9K"):
                case ("BURSTSEQUENCE1_T9K"):
                case ("BURSTSEQUENCE2_T9K"):
                case ("BURSTSEQUENCE3_T9K"):
                case ("BURSTSEQUENCE4_T9K"):
                case ("BURSTSEQUENCE5_T9K"):
                    // The (string) cast keeps a null value as null. The validator may rewrite the
                    // sequence through its ref argument, and the result is copied back into value
                    // so the caller gets it.
                    string valueString = (string)(value);
                    valid = modvalFixedformatBursts.ValidateBurstSequence(tier, uiid, ref valueString, recordNumber);
                    value = valueString;
                    break;
                case ("FREEFORMBURSTB"):
                case ("FREEFORMBURSTR1"):
                case ("FREEFORMBURSTR2"):
                case ("FREEFORMBURSTR3"):
                case ("FREEFORMGAP1"):
                case ("FREEFORMGAP2"):
                case ("FREEFORMGAP3"):
                case ("FREEFORMGAP4"):
                case ("FREEFORMSTATUS"):
                    // Convert.ToString turns a null value into an empty string here, unlike the
                    // plain cast used for the burst sequences. The possibly rewritten text is
                    // copied back into value.
                    string valueAsString = Convert.ToString(value);
                    valid = modvalFreeFormat.ValidateFreeFormatBurst
                        (tier, uiid, ref valueAsString, recordNumber);
                    value = valueAsString;
                    break;
                case ("DIGITALIODIRECTION"):
                    valid = modvalProgIO.ValidateDigitalIODirection(tier, uiid, Convert.ToString(value), recordNumber);
                    break;
                case ("DIGITALIOACTION"):
                    valid = modvalProgIO.ValidateDigitalIOAction(tier, uiid, Convert.ToString(value), recordNumber);
                    break;
                case ("DIGITALIOACTIVESTATE"):
                    valid = modvalProgIO.ValidateDigitalIOActiveState(tier, Convert.ToString(value), recordNumber);
                    break;
                case ("DIGITALIOMIRROREDTO"):
                    valid = modvalProgIO.ValidateDigitalIOMirroredTo(tier, uiid, Convert.ToString(value), recordNumber);
                    break;
                case ("IOPCTS"):
                case ("IOPRTS"):
                    // Convert.ToByte throws an OverflowException for a numeric value outside 0 to
                    // 255, so the CTS/RTS value must fit in a byte.
                    valid = modvalProgIO.ValidateCTSRTS(tier, uiid, Convert.ToByte(value), recordNumber);
                    break;
                case ("DATAXON"):
                    // The XON character is compared with the stored XOFF character as strings. A
                    // match shows a message and sets valid to false, but unlike the early-return
                    // cases, the method goes on to the common return.
                    if (Convert.ToString(value) == myProvider.Field("DataXOff").ValueString)
                    {
                        tier.Messenger.MsgBox(Resources.TheXonAndXoffCharactersMustNotBeTheSame, MsgBoxStyle.Exclamation);
                        valid = false;
                    }
                    break;
                case ("DATAXOFF"):
                    // This is the same rule from the XOFF side, compared with the stored XON
                    // string.
                    if (Convert.ToString(value) == myProvider.Field("DataXOn").ValueString)
                    {
                        tier.Messenger.MsgBox(Resources.TheXoffAndXonCharactersMustNotBeTheSame, MsgBoxStyle.Exclamation);
                        valid = false;
                    }
                    break;
                case ("TXFORMAT_T9K"):
                    // Only the Tx format check gets the extra true argument.
                    valid = modvalSelcall.ValidateTxFormat(tier, uiid, value, recordNumber, true);
                    break;
                case ("RXFORMAT_T9K"):
                    valid = modvalSelcall.ValidateRxFormat(tier, uiid, value, recordNumber);
                    break;
                case ("RXDECODESEQ1_T9K"):
                    valid = modvalSelcall.ValidateRxDecodeRMRSeq9000(tier, uiid, value, recordNumber);
                    break;
                case ("RXDECODESEQ2_T9K"):
                case ("RMRBURST_T9K"):
                    // The second decode sequence and the RMR burst may be left empty. Only
                    // non-empty text, as produced by Convert.ToString, is checked with the same
                    // validator used for the first sequence.
                    valid = true;
                    if (!string.IsNullOrEmpty(Convert.ToString(value)))
                    {
                        valid = modvalSelcall.ValidateRxDecodeRMRSeq9000(tier, uiid, value, recordNumber);
                    }
                    break;
                case ("NETWORKID"):
                    valid = modvalNetworks.ValidateNetworkID(tier, uiid, Convert.ToInt32(value), recordNumber);
                    break;
                case ("EMCHANNELTYPE"):
                    // Type 0 clears the emergency channel to 0.
                    if (Convert.ToInt32(value) == 0)
                    {
                        myProvider.Field("EmChannel").set_ValueLong(recordNumber, 0);
                    }
                    else
                    {
                        // The new type is written to the field before the lookup, so the EmChannel
                        // combo items are fetched with the new type already stored.
                        myProvider.Field(uiid).set_ValueLong(recordNumber, Convert.ToInt32(value));

                        // The list is seeded with one empty entry because only its first element
                        // is read after GetComboItemsByUIID runs. int.Parse throws a
                        // FormatException if that first entry is not an integer string. The first
                        // item then becomes the emergency channel.
                        List<string> arrParm1 = new List<string>();
                        arrParm1.Add(string.Empty);
                        tier.ProviderOwner.GetComboItemsByUIID(tier.CurrentProvider, "EmChannel", recordNumber, arrParm1);
                        myProvider.Field("EmChannel").set_ValueLong(recordNumber, int.Parse(arrParm1[0]));
                    }
                    break;
                case ("EMCHANNEL"):
                    valid = modvalEmergency.ValidateEmChannel(tier, uiid, value, recordNumber);
                    break;
                case ("EMCALLOUTTYPE"):
                    valid = true;
                    // value must unbox to pscvem_calloutCyclingOption_t. An option with no case
                    // below leaves valid true and changes nothing.
                    switch (((pscvem_calloutCyclingOption_t)(value)))
                    {
                        case (pscvem_calloutCyclingOption_t.pscvem_no_callout_seq):
                            // With no callout sequence, a callout number of 1 has its repeat
                            // interval and number reset to their defaults. Other callout numbers
                            // are left alone.
                            if (myProvider.Field("EmCalloutNumber").get_ValueLong(recordNumber) == 1)
                            {
                                myProvider.Field("EmCalloutRepeatInterval").ResetToDefault(recordNumber);
                                myProvider.Field("EmCalloutNumber").ResetToDefault(recordNumber);
                            }
                            break;
                        case (pscvem_calloutCyclingOption_t.pscvem_finite_callout_seq):
                            // The signalling type is read with recordNumber, but EmergencyEnabled
                            // is read with the current network number. The information box appears
                            // only when emergency is enabled on that network.
                            if (myProvider.Field("SignallingType").get_ValueLong(recordNumber) == 2) //DTMF
                            {
                                if (myProvider.Field("EmergencyEnabled").get_ValueLong(currentNetworkNr) == 1)
                                {
                                    warningMessage = Resources.TheCurrentNetworkIsDtmfAndBecauseDtmfCallsAreNotAcknowledgedTheCalloutSequenceWillBeSentIndefinitely;
                                    tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.Information);
                                }
                            }
                            else if (myProvider.Field("SignallingType").get_ValueLong(recordNumber) == 4)
                            {
                                if (myProvider.Field("EmergencyEnabled").get_ValueLong(currentNetworkNr) == 1)
                                {
                                    warningMessage = Resources.TheCurrentNetworkIsMdc1200AndBecauseMdc1200CallsAreNotAcknowledgedTheCalloutSequenceWillBeSentIndefi;
                                    tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.Information);
                                }
                            }
                            // After any notice, the finite sequence applies the same
                            // callout-number-1 reset as the no-sequence case.
                            if (myProvider.Field("EmCalloutNumber").get_ValueLong(recordNumber) == 1)
                            {
                                myProvider.Field("EmCalloutRepeatInterval").ResetToDefault(recordNumber);
                                myProvider.Field("EmCalloutNumber").ResetToDefault(recordNumber);
                            }
                            break;
                        case (pscvem_calloutCyclingOption_t.pscvem_infinite_callout_seq):
                            // With an infinite sequence and callout number 1, the repeat interval
                            // is checked. The result is not assigned, so valid stays true.
                            if (myProvider.Field("EmCalloutNumber").get_ValueLong(recordNumber) == 1)
                            {
                                modvalEmergency.ValidateRepeatInterval1(tier, "EmCalloutRepeatInterval", recordNumber);
                            }
                            break;
                    }
                    break;
                case ("EMCALLOUTNUMBER"):
                    // Setting the callout number to 1 checks the repeat interval only when the
                    // network's callout type (read at the current network number) is not 0, and
                    // that check decides valid.
                    if (System.Convert.ToInt32(value) == 1)
                    {
                        if (myProvider.Field("EmCalloutType").get_ValueLong(currentNetworkNr) != 0)
                        {
                            valid = modvalEmergency.ValidateRepeatInterval1(tier, "EmCalloutRepeatInterval", recordNumber);
                        }
                    }
                    else
                    {
                        // The stored value is read here, before the edit is applied. So the
                        // interval goes back to its default only when the number is moving away
                        // from 1, for example from 1 to 3.
                        if (myProvider.Field("EmCalloutNumber").get_ValueLong(recordNumber) == 1)
                        {
                            myProvider.Field("EmCalloutRepeatInterval").ResetToDefault(recordNumber);
                        }
                    }
                    break;
                case ("EMCALLOUTREPEATINTERVAL"):
                    valid = modvalEmergency.ValidateRepeatInterval(tier, uiid, System.Convert.ToInt32(value));
                    break;
                case ("EMCYCLINGTYPE"):
                    valid = modvalEmergency.ValidateEmCyclingType(tier, uiid, value, recordNumber);
                    break;
                case ("AUDIOIOTAPIN"):
                case ("AUDIOIOTAPOUT"):
                case ("TAPINTYPE"):
                case ("TAPOUTTYPE"):
                    valid = modvalProgIO.ValidateAudioTap(tier, uiid, value, recordNumber);
                    break;
                case ("CONTROLSTATUSTYPE"):
                    valid = modvalControlStatus.ValidateControlStatusType(tier, uiid, value, recordNumber);
                    break;
                case ("BACKLIGHTMODE"):
                    // The stored backlight mode at index 1, the value before this edit, is
                    // checked. When it is 1, the function-key check decides valid.
                    if (myProvider.Field(uiid).get_ValueLong(1) == 1)
                    {
                        valid = modvalUIPreference.ValidateFuncKey(tier);
                    }
                    updateUICardContent = Convert.ToInt32(value) == 1;
                    if (XpaCore.CommonGlobals.IsMobileTier(tier.CurrentTierInfo.TierName))
                    {
                        // On a mobile tier the receive-voice backlight flag at index 1 is set to 1
                        // for a new mode of 1 or 2 and to 0 otherwise. For example, mode 2 gives 1
                        // and mode 0 gives 0.
                        myProvider.Field("DSDBM_BACKLIGHT_FOR_RX_VOICE").set_ValueLong(1, ((updateUICardContent | Convert.ToInt32(value) == 2) ? 1 : 0));
                        updateUICardContent = false; //already updated
                    }
                    break;
                case ("CALLMUTE"):
                    valid = modvalNetworks.ValidateCallMute(tier, uiid, System.Convert.ToInt32(value), recordNumber);
                    break;
                case ("GAPPERIOD"):
                    //Field used to populate values only.
                    modvalNetworks.OnChangeGapPeriod(tier, uiid, value, recordNumber);
                    break;
                case ("TONEPERIOD"):
                    //Field used to populate values only.
                    modvalNetworks.OnChangeTonePeriod(tier, uiid, value, recordNumber);
                    break;
                case ("DTMFINTERTONEGAP"):
                    //Field used to populate values only.
                    modvalNetworks.OnChangeDTMFGapPeriod(tier, uiid, value, recordNumber);
                    break;
                case ("DTMFSTANDARDTONEPERIOD"):
                    //Field used to populate values only.
                    modvalNetworks.OnChangeDTMFTonePeriod(tier, uiid, value, recordNumber);
                    break;
                case ("TXPOWER_T9K"):
                    // The Tx power check for a channel decides valid.
                    valid = modvalChannels.ValidateTxPower(tier, uiid, value, recordNumber);
                    break;
                case ("GPSSDMCOMPATIBILITY"):
                    // CCDI2 text format is value 0 here. It is refused while GPS position
                    // reporting (index 1) is enabled. valid becomes false and the method goes on
                    // to the common return.
                    if (System.Convert.ToInt32(value) == 0 && myProvider.Field("GPSEnabled").get_ValueLong(1) == 1)
                    {
                        warningMessage = Resources.GpsSdmFormatCanNotBeSetToCcdi2TextWhenGpsPositionReportingIsEnabled;
                        tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.Exclamation);
                        valid = false;
                    }
                    break;
                case ("MUTEONFFSKRECEIVING"):
                    // FFSK tone blanking can be turned on only while the SDM option or the
                    // transparent-mode option (both read at index 1) is on. Turning it off is not
                    // checked.
                    if (System.Convert.ToInt32(value) == 1 && ((myProvider.Field("DataSDMOptionsEnabled").get_ValueLong(1) != 1) && (myProvider.Field("DataOptionsEnabled").get_ValueLong(1) != 1)))
                    {
                        warningMessage = Resources.FfskToneBlankingMayOnlyBeEnabledWhenTheSdmOptionIsEnabledOrTheTransparentModeOptionIsEnabled;
                        tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    break;
                case ("SIBTENABLED_T9K"):
                    valid = modvalSIBT.ValidateEnableDisableSIBT
                        (tier, uiid, (dsdbm_enable_t)(value), recordNumber);
                    break;
                case ("T99TABLEFORMAT_T9K"):
                    // Changes to the Type 99 table format go to its handler, and that handler's
                    // result decides valid.
                    valid = modvalType99.OnChangeTableFormat(tier, uiid, value, recordNumber);
                    break;
                case ("T99MINFIRSTTONEPERIOD_T9K"):
                    // Each minimum and maximum period field of Type 99 has its own validator, and
                    // the result decides valid.
                    valid = modvalType99.ValidateFirstTonePeriodMin(tier, uiid, value, recordNumber);
                    break;
                case ("T99MAXFIRSTTONEPERIOD_T9K"):
                    valid = modvalType99.ValidateFirstTonePeriodMax(tier, uiid, value, recordNumber);
                    break;
                case ("T99MINGAPPERIOD_T9K"):
                    valid = modvalType99.ValidateGapPeriodMin(tier, uiid, value, recordNumber);
                    break;
                case ("T99MAXGAPPERIOD_T9K"):
                    valid = modvalType99.ValidateGapPeriodMax(tier, uiid, value, recordNumber);
                    break;
                case ("T99MINSECONDTONEPERIOD_T9K"):
                    valid = modvalType99.ValidateSecondTonePeriodMin(tier, uiid, value, recordNumber);
                    break;
                case ("T99MAXSECONDTONEPERIOD_T9K"):
                    valid = modvalType99.ValidateSecondTonePeriodMax(tier, uiid, value, recordNumber);
                    break;
                case ("T99MINALLCALLTONEPERIOD_T9K"):
                    valid = modvalType99.ValidateAllCallTonePeriodMin(tier, uiid, value, recordNumber);
                    break;
                case ("T99MAXALLCALLTONEPERIOD_T9K"):
                    valid = modvalType99.ValidateAllCallTonePeriodMax(tier, uiid, value, recordNumber);
                    break;
                case ("T99CUSTOMTONEA_T9K"):
                case ("T99CUSTOMTONEA2_T9K"):
                case ("T99CUSTOMTONEA3_T9K"):
                case ("T99CUSTOMTONEA4_T9K"):
                    // The sixteen custom-tone fields (A to D, each with variants 2 to 4) all go to
                    // ValidateCustomTone. It gets the identifier to tell them apart.
                    valid = modvalType99.ValidateCustomTone(tier, uiid, value, recordNumber);
                    break;
                case ("T99CUSTOMTONEB_T9K"):
                case ("T99CUSTOMTONEB2_T9K"):
                case ("T99CUSTOMTONEB3_T9K"):
                case ("T99CUSTOMTONEB4_T9K"):
                    valid = modvalType99.ValidateCustomTone(tier, uiid, value, recordNumber);
                    break;
                case ("T99CUSTOMTONEC_T9K"):
                case ("T99CUSTOMTONEC2_T9K"):
                case ("T99CUSTOMTONEC3_T9K"):
                case ("T99CUSTOMTONEC4_T9K"):
                    valid = modvalType99.ValidateCustomTone(tier, uiid, value, recordNumber);
                    break;
                case ("T99CUSTOMTONED_T9K"):
                case ("T99CUSTOMTONED2_T9K"):
                case ("T99CUSTOMTONED3_T9K"):
                case ("T99CUSTOMTONED4_T9K"):
                    valid = modvalType99.ValidateCustomTone(tier, uiid, value, recordNumber);
                    break;
                case("DATACCDIPORT"):
                    // Data port 0 cannot be used with hardware flow control (value 2). The three
                    // flow-control reads are combined with a non-short-circuit |, so all of them
                    // run. The prompt shows when any one of them is 2.
                    if (Convert.ToInt32(value) == 0 && (myProvider.Field("DataCMFlowControl").get_ValueLong(recordNumber) == 2 
                        | myProvider.Field("DataTMFlowControl").get_ValueLong(recordNumber) == 2 
                        | myProvider.Field("DataHSDFlowControl").get_ValueLong(recordNumber) == 2))
                    {
                        warningMessage = Resources.FlowControlCanNotBeSetToHardwareWhenTheDataPortIsSetToMicIfYouContinueTheFlowControlFieldsThatAreSet;
                        if (tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No)
                        {
                            return false;
                        }
                        else
                        {
                            // After the user agrees, only the flow-control fields set to 2 are
                            // changed to 0. Fields with other settings are left as they are.
                            if(myProvider.Field("DataCMFlowControl").get_ValueLong(recordNumber) == 2)
                            {
                                myProvider.Field("DataCMFlowControl").set_ValueLong(recordNumber, 0);
                            }
                            if (myProvider.Field("DataTMFlowControl").get_ValueLong(recordNumber) == 2)
                            {
                                myProvider.Field("DataTMFlowControl").set_ValueLong(recordNumber, 0);
                            }
                            if (myProvider.Field("DataHSDFlowControl").get_ValueLong(recordNumber) == 2)
                            {
                                myProvider.Field("DataHSDFlowControl").set_ValueLong(recordNumber, 0);
                            }
                        }
                    }
                    break;
                case ("DATATMFLOWCONTROL"):
                case ("DATACMFLOWCONTROL"):
                case ("DATAHSDFLOWCONTROL"):
                    // This is the reverse rule. Picking hardware flow control while the data port
                    // is 0 is refused with a message, and unlike the port case, no fix is offered.
                    if(Convert.ToInt32(value) == 2 && myProvider.Field("DataCCDIPort").get_ValueLong(recordNumber) == 0)
                    {
                        warningMessage = Resources.FlowControlCanNotBeSetToHardwareWhenTheDataPortIsSetToMicChangeTheDataPortToSomethingOtherThanMicBef;
                        tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.Exclamation);
                        valid = false;
                    }
                    break;
            }

            // The common exit is reached by any case that did not return early. It reports the
            // outcome the case gave, or true when nothing set valid to false.
            return valid;
        }

    }
}
