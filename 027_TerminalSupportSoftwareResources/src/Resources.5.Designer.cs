namespace TerminalSupportSoftwareResources.Properties {
    public partial class Resources {

        public static string DeletingThisAssignmentWillAlsoChangeOtherData_Tk0_DoYouWishToContinue {
            get {
                return ResourceManager.GetString("DeletingThisAssignmentWillAlsoChangeOtherData_Tk0_DoYouWishToContinue", resourceCulture);
            }
        }
        
        public static string DeletingThisNetworkWillAlsoDeleteTheAniDecodeSequencesDefinedForThisNetworkDoYouWishToContinue {
            get {
                return ResourceManager.GetString("DeletingThisNetworkWillAlsoDeleteTheAniDecodeSequencesDefinedForThisNetworkDoYouWish" +
                        "ToContinue", resourceCulture);
            }
        }

        public static string DeletingThisRoleWillClearAddressBookEntries {
            get {
                return ResourceManager.GetString("DeletingThisRoleWillClearAddressBookEntries", resourceCulture);
            }
        }

        public static string DeletingThisZoneWillAlsoDeleteAllChannelsAndScanGroupsInTheZone_Tk0_DoYouWishToContinue {
            get {
                return ResourceManager.GetString("DeletingThisZoneWillAlsoDeleteAllChannelsAndScanGroupsInTheZone_Tk0_DoYouWishToContin" +
                        "ue", resourceCulture);
            }
        }

        public static string DeletingThisZoneWillAlsoDeleteAllChannelsAndScanGroupsInTheZoneAndAddressBookEntriesOrMptConventiona {
            get {
                return ResourceManager.GetString("DeletingThisZoneWillAlsoDeleteAllChannelsAndScanGroupsInTheZoneAndAddressBookEntriesO" +
                        "rMptConventiona", resourceCulture);
            }
        }
        
        public static string DeletingZone_WillCauseOneOrMoreTrunkedWorkgroupAssignmentsToBeDeleted {
            get {
                return ResourceManager.GetString("DeletingZone_WillCauseOneOrMoreTrunkedWorkgroupAssignmentsToBeDeleted", resourceCulture);
            }
        }
        
        public static string DependencyCleanupFormat {
            get {
                return ResourceManager.GetString("DependencyCleanupFormat", resourceCulture);
            }
        }
        
        public static string DependencyCleanupItemFormat {
            get {
                return ResourceManager.GetString("DependencyCleanupItemFormat", resourceCulture);
            }
        }

        public static string DepiFormatSendOverUdpIpTypes {
            get {
                return ResourceManager.GetString("DepiFormatSendOverUdpIpTypes", resourceCulture);
            }
        }

        public static string DeSelectAll {
            get {
                return ResourceManager.GetString("DeSelectAll", resourceCulture);
            }
        }

        public static string DeselectingUseLabelsWillDeleteAnyExistingStatusLabelsDoYouWishToContinue {
            get {
                return ResourceManager.GetString("DeselectingUseLabelsWillDeleteAnyExistingStatusLabelsDoYouWishToContinue", resourceCulture);
            }
        }

        public static string DesParityHasBeenCorrected {
            get {
                return ResourceManager.GetString("DesParityHasBeenCorrected", resourceCulture);
            }
        }

        public static string Details {
            get {
                return ResourceManager.GetString("Details", resourceCulture);
            }
        }
        
        public static string DiagnosticOptionsNotValidWithRapConfiguration {
            get {
                return ResourceManager.GetString("DiagnosticOptionsNotValidWithRapConfiguration", resourceCulture);
            }
        }
        
        public static string DialStringIsIncorrect {
            get {
                return ResourceManager.GetString("DialStringIsIncorrect", resourceCulture);
            }
        }
        
        public static string DialStringsCannotBeEmpty {
            get {
                return ResourceManager.GetString("DialStringsCannotBeEmpty", resourceCulture);
            }
        }
        
        public static string DialStringsCannotBeOnlyHash {
            get {
                return ResourceManager.GetString("DialStringsCannotBeOnlyHash", resourceCulture);
            }
        }

        public static string DisableAlphanumericIdByClearingTheRadioSettingsradioInfoaliasMenuOptionUncheckingTheDynamicAliasEnab {
            get {
                return ResourceManager.GetString("DisableAlphanumericIdByClearingTheRadioSettingsradioInfoaliasMenuOptionUncheckingTheD" +
                        "ynamicAliasEnab", resourceCulture);
            }
        }
        
        public static string DisableBluetooth {
            get {
                return ResourceManager.GetString("DisableBluetooth", resourceCulture);
            }
        }
        
        public static string DisableBluetoothApco {
            get {
                return ResourceManager.GetString("DisableBluetoothApco", resourceCulture);
            }
        }

        public static string DisableDliOtarByUncheckingTheDliOtarOptionInKmfProfileFormAndThenProgramTheRadioWithNewSettings {
            get {
                return ResourceManager.GetString("DisableDliOtarByUncheckingTheDliOtarOptionInKmfProfileFormAndThenProgramTheRadioWithN" +
                        "ewSettings", resourceCulture);
            }
        }
        
        public static string DisableDmrOnlyNetworksWithDataCallsEnabled {
            get {
                return ResourceManager.GetString("DisableDmrOnlyNetworksWithDataCallsEnabled", resourceCulture);
            }
        }
        
        public static string DisableEmergencyAckByClearingTheEmergencyacknowledgeMenuOptionAndProgramTheRadioWithNewSettings {
            get {
                return ResourceManager.GetString("DisableEmergencyAckByClearingTheEmergencyacknowledgeMenuOptionAndProgramTheRadioWithNe" +
                        "wSettings", resourceCulture);
            }
        }

        public static string DisableEnhancedTerminal {
            get {
                return ResourceManager.GetString("DisableEnhancedTerminal", resourceCulture);
            }
        }

        public static string DisableGPSConfigurationMenusAndFunctionKeys {
            get {
                return ResourceManager.GetString("DisableGPSConfigurationMenusAndFunctionKeys", resourceCulture);
            }
        }

        public static string DisableGpsDisplayByClearingTheGpsInfoItemOnTheMenuFormClearingAnyFunctionKeysAssignedToGpsDisplayAnd {
            get {
                return ResourceManager.GetString("DisableGpsDisplayByClearingTheGpsInfoItemOnTheMenuFormClearingAnyFunctionKeysAssigned" +
                        "ToGpsDisplayAnd", resourceCulture);
            }
        }
        
        public static string DisableGpsDisplayByClearingTheGpsPositionReportingEnabledFieldOnTheConvDataParamsFormOrByClearingThe {
            get {
                return ResourceManager.GetString("DisableGpsDisplayByClearingTheGpsPositionReportingEnabledFieldOnTheConvDataParamsFormO" +
                        "rByClearingThe", resourceCulture);
            }
        }

        public static string DisableGpsLoggingByClearingTheMenuOptions {
            get {
                return ResourceManager.GetString("DisableGpsLoggingByClearingTheMenuOptions", resourceCulture);
            }
        }

        public static string DisableGpsTransmissionByClearingTheLocationReportingSettings {
            get {
                return ResourceManager.GetString("DisableGpsTransmissionByClearingTheLocationReportingSettings", resourceCulture);
            }
        }

        public static string DisableMptBySettingStartupModeToConventionalOnTheStartupFormDisablingTheMptMenuItemRemovingTheSwitch {
            get {
                return ResourceManager.GetString("DisableMptBySettingStartupModeToConventionalOnTheStartupFormDisablingTheMptMenuItemRemo" +
                        "vingTheSwitch", resourceCulture);
            }
        }
        
        public static string DisableMptDmrAlphanumericIdByClearingTheAliasField {
            get {
                return ResourceManager.GetString("DisableMptDmrAlphanumericIdByClearingTheAliasField", resourceCulture);
            }
        }

        public static string DisableOtarBySettingTheKmfProfileIdToNoneInP25CommonFormAndThenProgramTheRadioWithNewSettings {
            get {
                return ResourceManager.GetString("DisableOtarBySettingTheKmfProfileIdToNoneInP25CommonFormAndThenProgramTheRadioWithNewSet" +
                        "tings", resourceCulture);
            }
        }
        
        public static string DisableP25AdminServiceFeaturesByClearingThePermitAdminServicesCheckBoxOnTheP25DigitalAdvancedForm {
            get {
                return ResourceManager.GetString("DisableP25AdminServiceFeaturesByClearingThePermitAdminServicesCheckBoxOnTheP25Digital" +
                        "AdvancedForm", resourceCulture);
            }
        }

        public static string DisableP25CommonAirInterfaceFeaturesByRemovingAllDigitalAndDualModeChannels {
            get {
                return ResourceManager.GetString("DisableP25CommonAirInterfaceFeaturesByRemovingAllDigitalAndDualModeChannels", resourceCulture);
            }
        }
        
        public static string DisableP25TrunkingServicesByRemovingAnyP25TrunkingProfiles {
            get {
                return ResourceManager.GetString("DisableP25TrunkingServicesByRemovingAnyP25TrunkingProfiles", resourceCulture);
            }
        }
        
        public static string DisablePhase2OperationByClearingThePhase2OperationCheckbox {
            get {
                return ResourceManager.GetString("DisablePhase2OperationByClearingThePhase2OperationCheckbox", resourceCulture);
            }
        }

        public static string DisableRadioLogging {
            get {
                return ResourceManager.GetString("DisableRadioLogging", resourceCulture);
            }
        }

        public static string DisableRemoteRepeaterControl {
            get {
                return ResourceManager.GetString("DisableRemoteRepeaterControl", resourceCulture);
            }
        }

        public static string DisableSelcallByRemovingAllSelcallSystems {
            get {
                return ResourceManager.GetString("DisableSelcallByRemovingAllSelcallSystems", resourceCulture);
            }
        }

        public static string DisableGartenoHighSpeedDataByClearingTheThsdModemEnabledCheckBoxOnTheConvDataParamsFormUnderConventiona {
            get {
                return ResourceManager.GetString("DisableGartenoHighSpeedDataByClearingTheThsdModemEnabledCheckBoxOnTheConvDataParamsFormU" +
                        "nderConventiona", resourceCulture);
            }
        }

        public static string DisableTheMultiHeadInfoFieldOnBothTheConventionalAndMptMenuFormsAndProgramTheRadioWithTheNewSettings {
            get {
                return ResourceManager.GetString("DisableTheMultiHeadInfoFieldOnBothTheConventionalAndMptMenuFormsAndProgramTheRadioWit" +
                        "hTheNewSettings", resourceCulture);
            }
        }

        public static string DisableTheRepeaterConventionalMenuItemAndRemoveAnyConventionalFunctionKeySettingsOfDualBody {
            get {
                return ResourceManager.GetString("DisableTheRepeaterConventionalMenuItemAndRemoveAnyConventionalFunctionKeySettingsOfDua" +
                        "lBody", resourceCulture);
            }
        }
        
        public static string DisableUserIpDataBySettingAllNetworksNatListAssi {
            get {
                return ResourceManager.GetString("DisableUserIpDataBySettingAllNetworksNatListAssi", resourceCulture);
            }
        }

        public static string DisableVoiceAnnunciationByClearingTheVoiceAnnunciationFieldOnThe_Form {
            get {
                return ResourceManager.GetString("DisableVoiceAnnunciationByClearingTheVoiceAnnunciationFieldOnThe_Form", resourceCulture);
            }
        }
        
        public static string DisableWifi {
            get {
                return ResourceManager.GetString("DisableWifi", resourceCulture);
            }
        }

        public static string DisablingAllPTTPressCallSetupFieldsWillAlsoClearTheSettingsForPTTLastDialedCallAndPTTLastIncomingCall {
            get {
                return ResourceManager.GetString("DisablingAllPTTPressCallSetupFieldsWillAlsoClearTheSettingsForPTTLastDialedCallAndPTT" +
                        "LastIncomingCall", resourceCulture);
            }
        }
        
        public static string DisablingTheClockWillDeactiveClockFunctionKeysAndMenus {
            get {
                return ResourceManager.GetString("DisablingTheClockWillDeactiveClockFunctionKeysAndMenus", resourceCulture);
            }
        }

        public static string DisablingUseWorkgoupUiWillClearAllWorkgroupAssigmentData {
            get {
                return ResourceManager.GetString("DisablingUseWorkgoupUiWillClearAllWorkgroupAssigmentData", resourceCulture);
            }
        }

        public static string DisplayInClient {
            get {
                return ResourceManager.GetString("DisplayInClient", resourceCulture);
            }
        }

        public static string DisplayInClientToolTip {
            get {
                return ResourceManager.GetString("DisplayInClientToolTip", resourceCulture);
            }
        }
        
        public static string DisplayingACallerIdIsValidOnlyIfYouHaveACallerIdCBurstInTheRxFormat_Tk0_TheRxFormatForSystem_Tk1_Is_ {
            get {
                return ResourceManager.GetString("DisplayingACallerIdIsValidOnlyIfYouHaveACallerIdCBurstInTheRxFormat_Tk0_TheRxFormatFor" +
                        "System_Tk1_Is_", resourceCulture);
            }
        }
        
        public static string DistanceSpeedThresholdValuesAreDuplicate {
            get {
                return ResourceManager.GetString("DistanceSpeedThresholdValuesAreDuplicate", resourceCulture);
            }
        }
        
        public static string DistressAndSafetyFrequencies {
            get {
                return ResourceManager.GetString("DistressAndSafetyFrequencies", resourceCulture);
            }
        }

        public static string DmrAcquisitionAuthorisationCode {
            get {
                return ResourceManager.GetString("DmrAcquisitionAuthorisationCode", resourceCulture);
            }
        }

        public static string DmrAcquisitionAuthorisationType {
            get {
                return ResourceManager.GetString("DmrAcquisitionAuthorisationType", resourceCulture);
            }
        }

        public static string DmrAcquisitionAuthorisationTypedmrModeldmrLa {
            get {
                return ResourceManager.GetString("DmrAcquisitionAuthorisationTypedmrModeldmrLa", resourceCulture);
            }
        }
        
        public static string DmrArc4KeyRequired {
            get {
                return ResourceManager.GetString("DmrArc4KeyRequired", resourceCulture);
            }
        }
        
        public static string DmrChannelsCannotUseTheMuteInhibitType {
            get {
                return ResourceManager.GetString("DmrChannelsCannotUseTheMuteInhibitType", resourceCulture);
            }
        }

        public static string DmrConventionalNetworkTypeNotSelected {
            get {
                return ResourceManager.GetString("DmrConventionalNetworkTypeNotSelected", resourceCulture);
            }
        }

        public static string DmrDesKeyRequired {
            get {
                return ResourceManager.GetString("DmrDesKeyRequired", resourceCulture);
            }
        }

        public static string DmrEncryptionRequiresDmrOrDualNetwork {
            get {
                return ResourceManager.GetString("DmrEncryptionRequiresDmrOrDualNetwork", resourceCulture);
            }
        }

        public static string DmrIpAddressForDllDerivedUpdated {
            get {
                return ResourceManager.GetString("DmrIpAddressForDllDerivedUpdated", resourceCulture);
            }
        }

        public static string DmrLa {
            get {
                return ResourceManager.GetString("DmrLa", resourceCulture);
            }
        }

        public static string DmrNetworkCode {
            get {
                return ResourceManager.GetString("DmrNetworkCode", resourceCulture);
            }
        }

        public static string DmrSitePreferenceFieldLength {
            get {
                return ResourceManager.GetString("DmrSitePreferenceFieldLength", resourceCulture);
            }
        }

        public static string DmrSitePreferenceValue {
            get {
                return ResourceManager.GetString("DmrSitePreferenceValue", resourceCulture);
            }
        }

        public static string DontSave {
            get {
                return ResourceManager.GetString("DontSave", resourceCulture);
            }
        }
        
        public static string DontUseThisItsForBackwardsCompatibilityOnlyCurrentZone {
            get {
                return ResourceManager.GetString("DontUseThisItsForBackwardsCompatibilityOnlyCurrentZone", resourceCulture);
            }
        }
        
        public static string DontUseThisItsForBackwardsCompatibilityOnlyNotAssigned {
            get {
                return ResourceManager.GetString("DontUseThisItsForBackwardsCompatibilityOnlyNotAssigned", resourceCulture);
            }
        }
        
        public static string DoYouWantToContinue {
            get {
                return ResourceManager.GetString("DoYouWantToContinue", resourceCulture);
            }
        }
        
        public static string DoYouWantToOverwriteTheSelectedRecords {
            get {
                return ResourceManager.GetString("DoYouWantToOverwriteTheSelectedRecords", resourceCulture);
            }
        }
        
        public static string DoYouWantToRemoveTheAddressBookEntriesThatUseThisGroup {
            get {
                return ResourceManager.GetString("DoYouWantToRemoveTheAddressBookEntriesThatUseThisGroup", resourceCulture);
            }
        }
        
        public static string DoYouWishToContinue {
            get {
                return ResourceManager.GetString("DoYouWishToContinue", resourceCulture);
            }
        }
        
        public static string DoYouWishToUseThisSequenceByDefaultForAllChannelsOnNetworksUsingThisSignallingSystem {
            get {
                return ResourceManager.GetString("DoYouWishToUseThisSequenceByDefaultForAllChannelsOnNetworksUsingThisSignallingSystem", resourceCulture);
            }
        }

        public static string DSplit {
            get {
                return ResourceManager.GetString("DSplit", resourceCulture);
            }
        }

        public static string Dtmf {
            get {
                return ResourceManager.GetString("Dtmf", resourceCulture);
            }
        }

        public static string DtmfSequencesMustBeUniqueWithinTheDtmfSystemAndTypeOfSequencePleaseUseAUniqueSequence {
            get {
                return ResourceManager.GetString("DtmfSequencesMustBeUniqueWithinTheDtmfSystemAndTypeOfSequencePleaseUseAUniqueSequence", resourceCulture);
            }
        }

        public static string DuplicateKeysDetectedForSysId_Tk0_AndWacn_Tk1__NewLineChar_ {
            get {
                return ResourceManager.GetString("DuplicateKeysDetectedForSysId_Tk0_AndWacn_Tk1__NewLineChar_", resourceCulture);
            }
        }

        public static string DynamicAliasCanNotBeAllSpaces {
            get {
                return ResourceManager.GetString("DynamicAliasCanNotBeAllSpaces", resourceCulture);
            }
        }
        
        public static string DynamicAliasMustBeSetIfDynamicAliasIsEnabled {
            get {
                return ResourceManager.GetString("DynamicAliasMustBeSetIfDynamicAliasIsEnabled", resourceCulture);
            }
        }
        
        public static string DynamicRegrouping {
            get {
                return ResourceManager.GetString("DynamicRegrouping", resourceCulture);
            }
        }
        
        public static string DynamicRegroupingChannelAssignmentsHaveChanged {
            get {
                return ResourceManager.GetString("DynamicRegroupingChannelAssignmentsHaveChanged", resourceCulture);
            }
        }
        
        public static string EachNetworkIdentityCodeMustBeAValueBetween0And127ForRegionalNetworks {
            get {
                return ResourceManager.GetString("EachNetworkIdentityCodeMustBeAValueBetween0And127ForRegionalNetworks", resourceCulture);
            }
        }
        
        public static string EachNetworkIdentityCodeMustBeAValueBetween0And3ForNationalNetworks {
            get {
                return ResourceManager.GetString("EachNetworkIdentityCodeMustBeAValueBetween0And3ForNationalNetworks", resourceCulture);
            }
        }
        
        public static string EachToneMustBe_Tk0_HzOrMoreApartForFrequenciesMoreThanOrEqualTo545Hz {
            get {
                return ResourceManager.GetString("EachToneMustBe_Tk0_HzOrMoreApartForFrequenciesMoreThanOrEqualTo545Hz", resourceCulture);
            }
        }
        
        public static string EachToneMustBe375PercentOrMoreApartForFrequenciesLessThan545Hz {
            get {
                return ResourceManager.GetString("EachToneMustBe375PercentOrMoreApartForFrequenciesLessThan545Hz", resourceCulture);
            }
        }

        public static string Edit {
            get {
                return ResourceManager.GetString("Edit", resourceCulture);
            }
        }

        public static string EditInClient {
            get {
                return ResourceManager.GetString("EditInClient", resourceCulture);
            }
        }

        public static string EditInClientToolTip {
            get {
                return ResourceManager.GetString("EditInClientToolTip", resourceCulture);
            }
        }

        public static string EitherMptPartialOrFull1343NumberOrPrefixIdentMustBeSpecified {
            get {
                return ResourceManager.GetString("EitherMptPartialOrFull1343NumberOrPrefixIdentMustBeSpecified", resourceCulture);
            }
        }

        public static string Emergency {
            get {
                return ResourceManager.GetString("Emergency", resourceCulture);
            }
        }
        
        public static string EmergencyAniIsEnabledButDtmfSystem_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYouCo {
            get {
                return ResourceManager.GetString("EmergencyAniIsEnabledButDtmfSystem_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWillBeD" +
                        "isabledIfYouCo", resourceCulture);
            }
        }
        
        public static string EmergencyAniIsEnabledButMdc1200System_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYo {
            get {
                return ResourceManager.GetString("EmergencyAniIsEnabledButMdc1200System_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWill" +
                        "BeDisabledIfYo", resourceCulture);
            }
        }
        
        public static string EmergencyAniIsEnabledButSelcallSystem_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYo {
            get {
                return ResourceManager.GetString("EmergencyAniIsEnabledButSelcallSystem_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWillB" +
                        "eDisabledIfYo", resourceCulture);
            }
        }
        
        public static string EmergencyAniIsEnabledButThisDtmfSystemDoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYouCon {
            get {
                return ResourceManager.GetString("EmergencyAniIsEnabledButThisDtmfSystemDoesNotHaveAValidAniSequenceEmergencyAniWillBeDis" +
                        "abledIfYouCon", resourceCulture);
            }
        }
        
        public static string EmergencyAniIsEnabledButThisMdc1200SystemDoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYou {
            get {
                return ResourceManager.GetString("EmergencyAniIsEnabledButThisMdc1200SystemDoesNotHaveAValidAniSequenceEmergencyAniWillB" +
                        "eDisabledIfYou", resourceCulture);
            }
        }
        
        public static string EmergencyAniIsEnabledButThisSelcallSystemDoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYou {
            get {
                return ResourceManager.GetString("EmergencyAniIsEnabledButThisSelcallSystemDoesNotHaveAValidAniSequenceEmergencyAniWillBe" +
                        "DisabledIfYou", resourceCulture);
            }
        }
        
        public static string EmergencyCalloutIsCurrentlyEnabledButTheSignallingSystemAssociatedWithThisNetworkDoesNotHaveAnyEmerg {
            get {
                return ResourceManager.GetString("EmergencyCalloutIsCurrentlyEnabledButTheSignallingSystemAssociatedWithThisNetworkDoesN" +
                        "otHaveAnyEmerg", resourceCulture);
            }
        }
        
        public static string EmergencyCalloutIsCurrentlyEnabledOnTheNetworkThatTheDedicatedChannelIsOnButTheChannelDoesNotHaveAnE {
            get {
                return ResourceManager.GetString("EmergencyCalloutIsCurrentlyEnabledOnTheNetworkThatTheDedicatedChannelIsOnButTheChanne" +
                        "lDoesNotHaveAnE", resourceCulture);
            }
        }

        public static string EmergencyDialStringsCleared {
            get {
                return ResourceManager.GetString("EmergencyDialStringsCleared", resourceCulture);
            }
        }
        
        public static string EmergencyDuressDialStringsCannotContainHash {
            get {
                return ResourceManager.GetString("EmergencyDuressDialStringsCannotContainHash", resourceCulture);
            }
        }
        
        public static string EmergencyDuressDialStringsCanOnlyContainSpecificModifiers {
            get {
                return ResourceManager.GetString("EmergencyDuressDialStringsCanOnlyContainSpecificModifiers", resourceCulture);
            }
        }
        
        public static string EmergencyDuressFunctionalityNotSupportedRemoveToContinue {
            get {
                return ResourceManager.GetString("EmergencyDuressFunctionalityNotSupportedRemoveToContinue", resourceCulture);
            }
        }
        
        public static string EmergencyDuressFunctionKeyCleared {
            get {
                return ResourceManager.GetString("EmergencyDuressFunctionKeyCleared", resourceCulture);
            }
        }
        
        public static string EmergencyIsEnabledForThisChannelProfileAndHasCalloutSpecifiedYouMustSetTheCalloutTypeToDisabledOnThe {
            get {
                return ResourceManager.GetString("EmergencyIsEnabledForThisChannelProfileAndHasCalloutSpecifiedYouMustSetTheCalloutType" +
                        "ToDisabledOnThe", resourceCulture);
            }
        }
        
        public static string EmergencyIsEnabledForThisNetworkAndHasCalloutSpecifiedYouMustSetTheCalloutTypeToDisabledOnTheEmergen {
            get {
                return ResourceManager.GetString("EmergencyIsEnabledForThisNetworkAndHasCalloutSpecifiedYouMustSetTheCalloutTypeToDisab" +
                        "ledOnTheEmergen", resourceCulture);
            }
        }
        
        public static string EmergencyIsEnabledForThisNetworkAndHasCalloutSpecifiedYouMustSetTheCalloutTypeToDisabledOnTheEmergen1 {
            get {
                return ResourceManager.GetString("EmergencyIsEnabledForThisNetworkAndHasCalloutSpecifiedYouMustSetTheCalloutTypeToDisab" +
                        "ledOnTheEmergen1", resourceCulture);
            }
        }
        
        public static string EmergencyManualResponseIsSelectedAndIsOnlySupportedOnP25ConvOrDualWithDigitalTxsPressYesToDisable {
            get {
                return ResourceManager.GetString("EmergencyManualResponseIsSelectedAndIsOnlySupportedOnP25ConvOrDualWithDigitalTxsPressY" +
                        "esToDisable", resourceCulture);
            }
        }
        
        public static string EmergencyMicWillBeDefaulted {
            get {
                return ResourceManager.GetString("EmergencyMicWillBeDefaulted", resourceCulture);
            }
        }
        
        public static string EmergencyModeWillNotOperateCorrectlyOnAllTrunkedNetworksAsEmergencyIsNotConfiguredOnAllTrunkedNetworks {
            get {
                return ResourceManager.GetString("EmergencyModeWillNotOperateCorrectlyOnAllTrunkedNetworksAsEmergencyIsNotConfiguredOnAl" +
                        "lTrunkedNetworks", resourceCulture);
            }
        }
        
        public static string EmergencyOrDuressIsNotDefinedForAllNetworks {
            get {
                return ResourceManager.GetString("EmergencyOrDuressIsNotDefinedForAllNetworks", resourceCulture);
            }
        }
        
        public static string EmergencyOrDuressIsNotDefinedForAnyP25Profile {
            get {
                return ResourceManager.GetString("EmergencyOrDuressIsNotDefinedForAnyP25Profile", resourceCulture);
            }
        }
        
        public static string EmergencyOrDuressIsNotDefinedForSomeNetworks {
            get {
                return ResourceManager.GetString("EmergencyOrDuressIsNotDefinedForSomeNetworks", resourceCulture);
            }
        }
        
        public static string EmergencyWorkgroupsCannotBeBroadcast {
            get {
                return ResourceManager.GetString("EmergencyWorkgroupsCannotBeBroadcast", resourceCulture);
            }
        }
        
        public static string EmergencyWorkgroupsCannotBeReceiveOnly {
            get {
                return ResourceManager.GetString("EmergencyWorkgroupsCannotBeReceiveOnly", resourceCulture);
            }
        }
        
        public static string EmptyAddressBookSelectedForLeftSelectionKeyOrRadioMenu {
            get {
                return ResourceManager.GetString("EmptyAddressBookSelectedForLeftSelectionKeyOrRadioMenu", resourceCulture);
            }
        }

        public static string EmptyControlChannelList {
            get {
                return ResourceManager.GetString("EmptyControlChannelList", resourceCulture);
            }
        }

        public static string EmptyWorkgroupFormat {
            get {
                return ResourceManager.GetString("EmptyWorkgroupFormat", resourceCulture);
            }
        }

        public static string EmptyWorkgroupsOrZonesExist {
            get {
                return ResourceManager.GetString("EmptyWorkgroupsOrZonesExist", resourceCulture);
            }
        }

        public static string EmptyZoneFormat {
            get {
                return ResourceManager.GetString("EmptyZoneFormat", resourceCulture);
            }
        }
        
        public static string EnablePASpeakerIsIndependentlyAdjustableToUseThisMenuItem {
            get {
                return ResourceManager.GetString("EnablePASpeakerIsIndependentlyAdjustableToUseThisMenuItem", resourceCulture);
            }
        }
        
        public static string EnablePASpeakerToUseThisMenuItem {
            get {
                return ResourceManager.GetString("EnablePASpeakerToUseThisMenuItem", resourceCulture);
            }
        }

        public static string EnablingReportingWillEnableSdms {
            get {
                return ResourceManager.GetString("EnablingReportingWillEnableSdms", resourceCulture);
            }
        }
        
        public static string EnablingUseWorkgroupUiWillClearAllGroupAssignmentData {
            get {
                return ResourceManager.GetString("EnablingUseWorkgroupUiWillClearAllGroupAssignmentData", resourceCulture);
            }
        }
        
        public static string EncryptionCannotBeEnabledAsNoEncryptionKeysExist {
            get {
                return ResourceManager.GetString("EncryptionCannotBeEnabledAsNoEncryptionKeysExist", resourceCulture);
            }
        }
        
        public static string EncryptionKeyDataMustMatchKeyType {
            get {
                return ResourceManager.GetString("EncryptionKeyDataMustMatchKeyType", resourceCulture);
            }
        }
        
        public static string EncryptionKeyIdMustBeUnique {
            get {
                return ResourceManager.GetString("EncryptionKeyIdMustBeUnique", resourceCulture);
            }
        }
        
        public static string EncryptionKeyNotSetForPatchKey {
            get {
                return ResourceManager.GetString("EncryptionKeyNotSetForPatchKey", resourceCulture);
            }
        }
        
        public static string EncryptionKeyNotSetYouMustSpecifyAValueOrSetTheEncryptionModeToClear {
            get {
                return ResourceManager.GetString("EncryptionKeyNotSetYouMustSpecifyAValueOrSetTheEncryptionModeToClear", resourceCulture);
            }
        }
        
        public static string EncryptionSettingsWillBeReset {
            get {
                return ResourceManager.GetString("EncryptionSettingsWillBeReset", resourceCulture);
            }
        }

        public static string EncryptionUiNeedsEncryption {
            get {
                return ResourceManager.GetString("EncryptionUiNeedsEncryption", resourceCulture);
            }
        }

        public static string End {
            get {
                return ResourceManager.GetString("End", resourceCulture);
            }
        }

        public static string EnsureChannelsMeetFccNarrowbandingRestrictions {
            get {
                return ResourceManager.GetString("EnsureChannelsMeetFccNarrowbandingRestrictions", resourceCulture);
            }
        }
        
        public static string EnsureChannelsMeetFccNarrowbandingRestrictionsConventionalAndTrunked {
            get {
                return ResourceManager.GetString("EnsureChannelsMeetFccNarrowbandingRestrictionsConventionalAndTrunked", resourceCulture);
            }
        }
        
        public static string EnsureChannelsMeetFccNarrowbandingRestrictionsConventionalAndTrunkedBlocks {
            get {
                return ResourceManager.GetString("EnsureChannelsMeetFccNarrowbandingRestrictionsConventionalAndTrunkedBlocks", resourceCulture);
            }
        }

        public static string EnterEmergencyMode {
            get {
                return ResourceManager.GetString("EnterEmergencyMode", resourceCulture);
            }
        }
        
        public static string EnterEmergencyModeCanOnlyBeSetToSomePins {
            get {
                return ResourceManager.GetString("EnterEmergencyModeCanOnlyBeSetToSomePins", resourceCulture);
            }
        }

        public static string EnterPasswordFor {
            get {
                return ResourceManager.GetString("EnterPasswordFor", resourceCulture);
            }
        }

        public static string EnterPasswordForFile {
            get {
                return ResourceManager.GetString("EnterPasswordForFile", resourceCulture);
            }
        }
    }
}
