using System;
using System.Collections.Generic;
using System.Linq;
using Types;
using ComVectorLib1;
using XpaCore;
using Garteno.DataSchema;
using Garteno.Utilities;
using Garteno.CalibrationParametersReader;
using TerminalSupportSoftwareResources.Properties;
using Microsoft.VisualBasic;
using System.Windows.Forms;
using Garteno.XpaPublicInterface;
using XpaCore.CommonTier.MptDmrTrunking;

namespace Tiers.T8200
{
    /// <summary>
    /// Pre program Validations for T8200
    /// </summary>

    public class T8200PreProgramValidation
    {
        /// <summary>
        /// Feature codes passed to ExactFeature; each must match the code the radio reports for
        /// that licence in its FLC response.
        /// </summary>
        private const int Feature0ThsdModemModeEnabled = 0;
        private const int Feature1TrunkingModeEnabled = 1;
        private const int Feature2Mdc1200 = 2;
        private const int Feature5GpsConventionalMenuItem = 5;
        private const int Feature6RepeaterConventionalMenuItem = 6;
        private const int Feature7SupportedHeads = 7;
        private const int Feature8TdmaConventionalChannelsInUse = 8;
        private const int Feature9CallQueuingEnabled = 9;
        private const int Feature10LoneWorkerEnabled = 10;
        private const int Feature53FccNarrowbanding = 53;

        /// <summary>
        /// Empty by default, so a caller that only enumerates these codes gets nothing unless a
        /// derived class overrides it.
        /// </summary>
        public virtual IEnumerable<feature_code> FeatureCodes
        {
            get
            {
                return Enumerable.Empty<feature_code>();
            }
        }

        public virtual IEnumerable<IFeature> GetRequiredFeatures(Itier objTier)
        {
            return this.GetRequiredFeatures(objTier, null);
        }

        /// <summary>
        /// Returns the features that the current configuration requires, each with a hint on how to remove it.
        /// </summary>
        public virtual IEnumerable<IFeature> GetRequiredFeatures(Itier objTier, IRadioInfo radioInfo)
        {
            // Features are collected in discovery order, and that order becomes the order of the
            // hints shown to the user.
            var features = new List<IFeature>();

            // THSD modem enabled, or TDMA channels using the MSK or 4FSK modulation scheme
            bool bThsdFeatureRequired = false;
            if (objTier.CurrentProvider.Field("DataTHSDModemEnabled").ValueLong == 1)
            {
                features.Add(new ExactFeature((int)Feature0ThsdModemModeEnabled, Resources.DisableGartenoHighSpeedDataByClearingTheThsdModemEnabledCheckBoxOnTheConvDataParamsFormUnderConventiona));
                // Set so the TDMA scan below is skipped and THSD is not added twice.
                bThsdFeatureRequired = true;
            }
            if (!bThsdFeatureRequired)
            {
                IdbItem objDataBaseLink = objTier.CurrentProvider.Items[(int)item_list.TDMAFORM];
                // Records are numbered from 1, so the loop runs 1..RecordCount inclusive; with no
                // TDMA records nothing is added here.
                for (int iRecord = 1; iRecord <= objDataBaseLink.RecordCount; iRecord++)
                {
                    // If the Mod Scheme of a TDMA channel is MSK or 4FSK then THSD is required
                    if (objDataBaseLink.Fields["DSDBM_TDMA_MOD_SCHEME"].ValueLong[iRecord] == (int)pcapps_modulationScheme.PCAPPS_MOD_SCHEME_MSK ||
                        objDataBaseLink.Fields["DSDBM_TDMA_MOD_SCHEME"].ValueLong[iRecord] == (int)pcapps_modulationScheme.PCAPPS_MOD_SCHEME_4FSK)
                    {
                        features.Add(new ExactFeature((int)Feature0ThsdModemModeEnabled, Resources.DisableGartenoHighSpeedDataByClearingTheThsdModemEnabledCheckBoxOnTheConvDataParamsFormUnderConventiona));
                        // One matching channel is enough; stopping avoids adding the THSD feature
                        // once per channel.
                        break;
                    }
                }
            }

            // Is trunking accessible?
            if (TierSupport.gobjLocalTier.MPT.IsTrunkedModeAccessible(objTier).Successful)
            {
                // disabling trunking requires that the menu item is disabled
                features.Add(new ExactFeature((int)Feature1TrunkingModeEnabled, Resources.DisableMptBySettingStartupModeToConventionalOnTheStartupFormDisablingTheMptMenuItemRemovingTheSwitch));
            }

            // GPS position reporting enabled and the GPS display reachable from the conventional or MPT menu
            if (objTier.CurrentProvider.Items[(int)item_list.CONV_DATA_PARAMS_HEADER_ITEM].Fields["GPSEnabled"].ValueLong == 1 &&
               (TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(objTier.CurrentProvider, dsdbm_items_head.kCONVENTIONAL_MENU_FORM_ID, 1, uichwm_menuActionId_t.uichwm_MENU_GPS, uichwm_menuActionId_t.uichwm_MENU_GPS_HOM) ||
                TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(objTier.CurrentProvider, dsdbm_items_head.kMPT_MENU_FORM_ID, 1, uichwm_menuActionId_t.uichwm_MENU_GPS_TRUNKED, uichwm_menuActionId_t.uichwm_MENU_GPS_HOM)))
            {
                features.Add(new ExactFeature((int)Feature5GpsConventionalMenuItem, Resources.DisableGpsDisplayByClearingTheGpsPositionReportingEnabledFieldOnTheConvDataParamsFormOrByClearingThe));
            }

            // Is MDC1200 signalling being used?
            if (objTier.CurrentProvider.Items[(int)item_list.NETWORK_SIGNALLING_ITEM].Fields["SignallingType"].FindLong((int)pcapps_signallingType.PCAPPS_SIGNALLING_TYPE_MDC1200) > 0)
            {
                features.Add(new ExactFeature((int)Feature2Mdc1200, Resources.RemoveMdc1200SignallingTypeAssignedToAnyNetworkAndProgramTheRadioWithTheNewSettings));
            }

            // Tier name and database version come from the last configuration decoded from the
            // radio, not from the radioInfo argument.
            IRadioInfo lastDecodedConfigData = objTier.Messenger.GetLastDecodedConfigData();
            string tierName = lastDecodedConfigData.TierName;
            string databaseVersion = lastDecodedConfigData.DatabaseVersion;

            bool disableRepeaterConventionalFeature = false;
            // The single & evaluates both sides, so databaseVersion must parse as an integer for
            // every tier, not only TM8200; a non-numeric value throws here.
            if (Strings.StrComp(tierName, "TM8200", CompareMethod.Binary) == 0 & Convert.ToInt32(databaseVersion) >= 26)
            {
                if (TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(objTier.CurrentProvider, dsdbm_items_head.kCONVENTIONAL_MENU_FORM_ID, 1, uichwm_menuActionId_t.uichwm_MENU_GPS, uichwm_menuActionId_t.uichwm_MENU_DUALSLOT_CONVENTIONAL_MODE_COMMENT))
                {
                    // the Repeater Conventional option is enabled on the menu
                    disableRepeaterConventionalFeature = true;
                }

                // The key scan only matters when the menu check has not already required the
                // feature.
                if (!disableRepeaterConventionalFeature)
                {
                    // determine whether there are any repeater conventional function key assignments present on the key settings form.
                    if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalOrP25Key(objTier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_FUNC_DUALSLOT_CONVENTIONAL_AUTOSCAN_ON_OFF) ||
                       TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalOrP25Key(objTier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_FUNC_DUALSLOT_CONVENTIONAL_AUTOSCAN_UP_DOWN) ||
                       TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalOrP25Key(objTier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_FUNC_DUALSLOT_CONVENTIONAL_CHANNEL_UP_DOWN) ||
                       TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalOrP25Key(objTier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_FUNC_DUALSLOT_CONVENTIONAL_MONITOR))
                    {
                        disableRepeaterConventionalFeature = true;
                    }
                }
            }

            if (disableRepeaterConventionalFeature)
            {
                features.Add(new ExactFeature((int)Feature6RepeaterConventionalMenuItem, Resources.DisableTheRepeaterConventionalMenuItemAndRemoveAnyConventionalFunctionKeySettingsOfDualBody));
            }

            // Head-specific options
            var provider = objTier.CurrentProvider;
            // Checks the same menu item on both the conventional and MPT menus; either one being
            // enabled requires the feature.
            if (TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(objTier.CurrentProvider, dsdbm_items_head.kCONVENTIONAL_MENU_FORM_ID, 1, uichwm_menuActionId_t.uichwm_MENU_GPS, uichwm_menuActionId_t.uichwm_MENU_CONVENTIONAL_COMMENT_TRG1_9100_HEADS) ||
                TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(objTier.CurrentProvider, dsdbm_items_head.kMPT_MENU_FORM_ID, 1, uichwm_menuActionId_t.uichwm_MENU_GPS_TRUNKED, uichwm_menuActionId_t.uichwm_MENU_CONVENTIONAL_COMMENT_TRG1_9100_HEADS))
            {
                // the multi head info is enabled on the conventional or MPT menu
                features.Add(new ExactFeature((int)Feature7SupportedHeads, Resources.DisableTheMultiHeadInfoFieldOnBothTheConventionalAndMptMenuFormsAndProgramTheRadioWithTheNewSettings));
            }

            // TDMA not supported by T8200
            if (provider.Items[(int)item_list.TDMAFORM].RecordCount > 0)
            {
                features.Add(new ExactFeature((int)Feature8TdmaConventionalChannelsInUse, Resources.RemoveAllTdmaChannelsFromTheTdmaFormAndProgramTheRadioWithTheNewSettings));
            }

            // Call Queuing needs to be disabled
            if (provider.Items[(int)item_list.CON_POST_PROGRAM_ITEM].Fields["DSDBM_CALL_QUEUING"].ValueLong != 4)
            {
                features.Add(new ExactFeature((int)Feature9CallQueuingEnabled, Resources.SetTheCallQueuingFieldOnTheConventionalUiFormToDisabledAndProgramTheRadioWithTheNewSettings));
            }

            // Lone worker must be turned OFF
            if (provider.Field("DSDBM_LONEWORKER_STARTUP").ValueLong != 0)
            {
                features.Add(new ExactFeature((int)Feature10LoneWorkerEnabled, Resources.SetTheActivationTypeFieldOnTheLoneWorkerFormToDisabledAndProgramTheRadioWithTheNewSettings));
            }

            if (this.AreMidAndWideBandFrequenciesInUse(objTier.CurrentProvider, objTier.Messenger.GetLastDecodedConfigData()))
            {
                features.Add(new ExactFeature((int)Feature53FccNarrowbanding, Resources.EnsureChannelsMeetFccNarrowbandingRestrictionsConventionalAndTrunkedBlocks));
            }

            // An empty list means the configuration needs no licensed features and passes the
            // licence check.
            return features;
        }


        /// <summary>
        /// Validates features are Licensed
        /// </summary>
        /// <param name="objTier"></param>
        /// <returns>True or False Depending on whether features are Licensed</returns>
        public virtual bool RunPreProgramValidation(Itier objTier, IRadioInfo targetRadioInfo)
        {
            //*********************
            //  Check Features are licensed
            //*********************
            if (this.ValidateFeaturesAreLicensed(objTier, targetRadioInfo) == false)
            {
                // Licensing is checked before the control head data, so an unlicensed
                // configuration never reaches the head check.
                return false;
            }

            if (TierSupport.gobjLocalTier.UI.IsValidDataForControlHead(objTier, objTier.Messenger.GetLastDecodedConfigData()) == false)
            {
                return false;
            }

            return true;
        }


        /// <summary>
        /// Extracts true/false for feature code from a FCFLC list.
        /// </summary>
        /// <param name="featureCode">The feature code to check</param>
        /// <param name="fcFlcList">The comma separated FCFLC list</param>
        /// <returns>True if the feature code is licensed</returns>
        public virtual bool FeatureIsEnabled(feature_code featureCode, string fcFlcList)
        {
            // Stays empty when the feature code is absent, which makes the method return false.
            string bxFlcString = String.Empty;
            // A null, empty or blank list means no licence, so false is returned.
            fcFlcList = Strings.Trim(fcFlcList);
            if (!String.IsNullOrEmpty(fcFlcList))
            {
                // get the fc,flc list from the response, find our feature code and the corresponding flc
                string[] list = CommonGlobals.SplitString(fcFlcList, ",", -1, CompareMethod.Binary);
                // The list holds groups of three entries with the feature code first and its FLC
                // second, so it steps by 3. For "2,ABC,x,5,DEF,y", feature 5 gives "DEF".
                for (int iIterator = 0; iIterator <= list.Length - 1; iIterator += 3)
                {
                    if (Convert.ToInt32(list[iIterator]) == (int)featureCode)
                    {
                        bxFlcString = list[iIterator + 1];
                        break;
                    }
                }

                // check the feature code (fc) license
                if (!String.IsNullOrEmpty(bxFlcString))
                {
                    // Only the parity of the sequence number decides the licence, e.g. 7 is
                    // licensed and 8 is not.
                    var sequenceNumber = SoftwareFeatureEnabler.SFESequenceNumberOf(bxFlcString);
                    //odd sequence numbers = licensed
                    return ((sequenceNumber % 2) == 1);
                }
            }

            return false;
        }

        /// <summary>
        /// validates if required features are licensed.
        /// </summary>
        /// <param name="tier">tier instance</param>
        /// <param name="radioInfo"></param>
        /// <returns>True if every feature is licensed, otherwise false.</returns>
        public virtual bool ValidateFeaturesAreLicensed(Itier tier, IRadioInfo radioInfo)
        {
            // Iterate through each required feature and check whether it is licensed in the connected radio.

            // build a list of the not licensed features
            var unlicensedFeatures = new List<IFeature>();
            foreach (IFeature feature in this.GetRequiredFeatures(tier, radioInfo))
            {
                // Only AnyFeature entries treat a radio that cannot report FLCs as unlicensed;
                // exact features treat it as licensed.
                switch (feature.ValidateFeatureIsLicensed(featureCode => CheckSfeIsEnabled(tier.Messenger, (feature_code)featureCode, false, feature is AnyFeature)))
                {
                    // Unlicensed features are collected rather than returned at once, so the user
                    // sees every hint together.
                    case IsLicensedResult.IsNotLicensed:                        
                        unlicensedFeatures.Add(feature);
                        break;
                    // Stops at once without a message, and any later features are not checked.
                    case IsLicensedResult.NotSupported:
                        return false;
                    // Stops at once after telling the user the licence data could not be read.
                    case IsLicensedResult.Unknown:
                        {
                            string message = Resources.UnableToReadTheLicensingInformationFromTheRadio;
                            tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
                            return false;
                        }
                }
            }

            // If we found at least one unlicensed features then sequentially list them out for the user.
            if (unlicensedFeatures.Any())
            {
                // The to-do list of hints is shown before the warning box.
                tier.Messenger.ShowTodoList(Resources.TheCurrentConfigurationContainsOneOrMoreUnlicensedFeatures, unlicensedFeatures.Select(f => f.Hint));
                tier.Messenger.MsgBox(Resources.TheCurrentConfigurationContainsOneOrMoreUnlicensedFeatures, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Check whether a software feature is enabled
        /// </summary>
        internal virtual IsLicensedResult CheckSfeIsEnabled(ITransMessage messenger, feature_code featureCode)
        {
            return CheckSfeIsEnabled(messenger, featureCode, false, false);
        }

        /// <summary>
        /// Check whether a software feature is enabled. If it is not enabled and clearLastDecodedIfNotLicensed is set,
        /// the last decoded configuration of the radio is cleared.
        /// </summary>
        internal virtual IsLicensedResult CheckSfeIsEnabled(ITransMessage messenger, feature_code featureCode, bool clearLastDecodedIfNotLicensed, bool treatUnknownAsUnlicensed)
        {
            // Only the one feature code is requested; the reply is still parsed as a list by
            // FeatureIsEnabled.
            ReadFlcResponse response = messenger.ReadFLC(Convert.ToString((int)featureCode), true, true);
            switch ((eRadioResult)response.ResponseStatus)
            {
                case eRadioResult.RADIO_NOT_SUPPORTED:
                {
                    return IsLicensedResult.NotSupported;
                }
                case eRadioResult.RADIO_OK:
                {
                    if (this.FeatureIsEnabled(featureCode, response.ResponseCode))
                    {
                        return IsLicensedResult.IsLicensed;
                    }
                    else
                    {
                        // Clearing forces the configuration to be decoded again before it is used.
                        if (clearLastDecodedIfNotLicensed)
                        {
                            messenger.ClearLastDecodedConfig();
                        }
                        return IsLicensedResult.IsNotLicensed;
                    }
                }
                // Radios that cannot report FLCs pass as licensed unless the caller asks to treat
                // unknown as unlicensed.
                case eRadioResult.RADIO_NOT_FLC_CAPABLE:
                {
                    if (treatUnknownAsUnlicensed)
                    {
                        return IsLicensedResult.IsNotLicensed;
                    }
                    else
                    {
                        return IsLicensedResult.IsLicensed;
                    }
                }
                // Any other radio result, including communication failures, becomes Unknown, which
                // the caller reports as unreadable licensing.
                default:
                {
                    return IsLicensedResult.Unknown;
                }
            }
        }

        /// <summary>
        /// True if any conventional channel or any MPT trunked channel breaks the FCC narrowbanding
        /// rules; conventional channels are checked first.
        /// </summary>
        public virtual bool AreMidAndWideBandFrequenciesInUse(Iprovider provider, IRadioInfo lastDecoded)
        {
            if (TierSupport.gobjLocalTier.FccRestrictedConventionalChannels.AreAnyConventionalChannelsRestricted(provider, TierSupport.gobjLocalTier.FccNarrowbanding))
            {
                return true;
            }

            if (TierSupport.gobjLocalTier.FccRestrictedMptChannels.AreAnyMptChannelsRestricted(provider, TierSupport.gobjLocalTier.FccNarrowbanding,
                (MptDmrTrunkedChannels)TierSupport.gobjLocalTier.TrunkedChannelBlocks))
            {
                return true;
            }
            return false;
        }
    }
}
