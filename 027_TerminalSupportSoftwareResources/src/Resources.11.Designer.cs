namespace TerminalSupportSoftwareResources.Properties {
    using System;
    
    
    public partial class Resources {
        
        public static string PleaseSelectADedicatedEmergencyChannelBeforeContinuing {
            get {
                return ResourceManager.GetString("PleaseSelectADedicatedEmergencyChannelBeforeContinuing", resourceCulture);
            }
        }
        
        public static string PleaseSelectAStatusForBcdEvent_Tk0_ {
            get {
                return ResourceManager.GetString("PleaseSelectAStatusForBcdEvent_Tk0_", resourceCulture);
            }
        }
        
        public static string PleaseSelectAUniqueCombinationOfDmrModelAndDmrNetworkCode {
            get {
                return ResourceManager.GetString("PleaseSelectAUniqueCombinationOfDmrModelAndDmrNetworkCode", resourceCulture);
            }
        }
        
        public static string PleaseSelectAZoneAndChannelForBcdEvent_Tk0_ {
            get {
                return ResourceManager.GetString("PleaseSelectAZoneAndChannelForBcdEvent_Tk0_", resourceCulture);
            }
        }

        public static string PleaseSpecifyAssignmentName {
            get {
                return ResourceManager.GetString("PleaseSpecifyAssignmentName", resourceCulture);
            }
        }
        
        public static string PleaseSpecifyDialString {
            get {
                return ResourceManager.GetString("PleaseSpecifyDialString", resourceCulture);
            }
        }

        public static string Position {
            get {
                return ResourceManager.GetString("Position", resourceCulture);
            }
        }

        public static string Position_Tk0_ {
            get {
                return ResourceManager.GetString("Position_Tk0_", resourceCulture);
            }
        }
        
        public static string PostTimeoutWarningIntervalCannotBeBetween1And4Seconds {
            get {
                return ResourceManager.GetString("PostTimeoutWarningIntervalCannotBeBetween1And4Seconds", resourceCulture);
            }
        }
        
        public static string Power_OnOff {
            get {
                return ResourceManager.GetString("Power_OnOff", resourceCulture);
            }
        }
        
        public static string PowerCanOnlyBeVLowIn110WMobileOperation {
            get {
                return ResourceManager.GetString("PowerCanOnlyBeVLowIn110WMobileOperation", resourceCulture);
            }
        }
        
        public static string PowerLevelOfChannel_InZone_HasBeenChangedToVeryLow {
            get {
                return ResourceManager.GetString("PowerLevelOfChannel_InZone_HasBeenChangedToVeryLow", resourceCulture);
            }
        }
        
        public static string PowerSenseIgnition {
            get {
                return ResourceManager.GetString("PowerSenseIgnition", resourceCulture);
            }
        }
        
        public static string PowerSenseIgnitionCanOnlyBeSetToSomePins {
            get {
                return ResourceManager.GetString("PowerSenseIgnitionCanOnlyBeSetToSomePins", resourceCulture);
            }
        }
        
        public static string Ppp {
            get {
                return ResourceManager.GetString("Ppp", resourceCulture);
            }
        }
        
        public static string PppNotSupportedInOlderDatabaseVersions {
            get {
                return ResourceManager.GetString("PppNotSupportedInOlderDatabaseVersions", resourceCulture);
            }
        }

        public static string Pre_Tk0_ {
            get {
                return ResourceManager.GetString("Pre_Tk0_", resourceCulture);
            }
        }
        
        public static string PrefixMustLieWithinAFleetRange {
            get {
                return ResourceManager.GetString("PrefixMustLieWithinAFleetRange", resourceCulture);
            }
        }
        
        public static string Preset_Tk0_ {
            get {
                return ResourceManager.GetString("Preset_Tk0_", resourceCulture);
            }
        }
        
        public static string Preset1 {
            get {
                return ResourceManager.GetString("Preset1", resourceCulture);
            }
        }
        
        public static string Preset2 {
            get {
                return ResourceManager.GetString("Preset2", resourceCulture);
            }
        }
        
        public static string Preset3 {
            get {
                return ResourceManager.GetString("Preset3", resourceCulture);
            }
        }
        
        public static string Preset4 {
            get {
                return ResourceManager.GetString("Preset4", resourceCulture);
            }
        }
        
        public static string PresetCall_Tk0_ {
            get {
                return ResourceManager.GetString("PresetCall_Tk0_", resourceCulture);
            }
        }
        
        public static string PresetCallAtPosition_Tk0_DoesNotHaveATxCallBurstDefinedYouMustDefineATxCallBurstForThisPresetCallDoY {
            get {
                return ResourceManager.GetString("PresetCallAtPosition_Tk0_DoesNotHaveATxCallBurstDefinedYouMustDefineATxCallBurstForThisPresetCallDoY", resourceCulture);
            }
        }
        
        public static string PresetCallAtPosition_Tk0_IsEmpty {
            get {
                return ResourceManager.GetString("PresetCallAtPosition_Tk0_IsEmpty", resourceCulture);
            }
        }
        
        public static string PresetCallAtPosition_Tk0_IsInvalid {
            get {
                return ResourceManager.GetString("PresetCallAtPosition_Tk0_IsInvalid", resourceCulture);
            }
        }
        
        public static string PresetCallAtPosition_Tk0_IsValid {
            get {
                return ResourceManager.GetString("PresetCallAtPosition_Tk0_IsValid", resourceCulture);
            }
        }
        
        public static string PresetChannel {
            get {
                return ResourceManager.GetString("PresetChannel", resourceCulture);
            }
        }
        
        public static string PresetChannelCannotBeAssignedToAFunctionKeyIfThereAreNoVisibleChannelsPleaseCreateAtLeastOneVisibleC {
            get {
                return ResourceManager.GetString("PresetChannelCannotBeAssignedToAFunctionKeyIfThereAreNoVisibleChannelsPleaseCreateAtLeastOneVisibleC", resourceCulture);
            }
        }
        
        public static string PresetChannelCannotBeAssignedToAFunctionKeyIfThereAreNoVisibleChannelsPleaseReconfigureTheFunctionKe {
            get {
                return ResourceManager.GetString("PresetChannelCannotBeAssignedToAFunctionKeyIfThereAreNoVisibleChannelsPleaseReconfigureTheFunctionKe", resourceCulture);
            }
        }
        
        public static string PresetSdmFieldInvalid {
            get {
                return ResourceManager.GetString("PresetSdmFieldInvalid", resourceCulture);
            }
        }
        
        public static string PresetSdmTruncated {
            get {
                return ResourceManager.GetString("PresetSdmTruncated", resourceCulture);
            }
        }

        public static string Print {
            get {
                return ResourceManager.GetString("Print", resourceCulture);
            }
        }
        
        public static string PrintCurrentOnly {
            get {
                return ResourceManager.GetString("PrintCurrentOnly", resourceCulture);
            }
        }
        
        public static string PrintFormInstructions {
            get {
                return ResourceManager.GetString("PrintFormInstructions", resourceCulture);
            }
        }
        
        public static string Printing {
            get {
                return ResourceManager.GetString("Printing", resourceCulture);
            }
        }
        
        public static string PrintSaveFilter {
            get {
                return ResourceManager.GetString("PrintSaveFilter", resourceCulture);
            }
        }
        
        public static string PrintToXml {
            get {
                return ResourceManager.GetString("PrintToXml", resourceCulture);
            }
        }
        
        public static string PriorityCall {
            get {
                return ResourceManager.GetString("PriorityCall", resourceCulture);
            }
        }
        
        public static string PriorityOneScanCannotBeSetToDisabledIfInitiateCallChannelIsSetToPriority1 {
            get {
                return ResourceManager.GetString("PriorityOneScanCannotBeSetToDisabledIfInitiateCallChannelIsSetToPriority1", resourceCulture);
            }
        }
        
        public static string PriorityOneScanCannotBeSetToOperatorSelectableIfEnableUserEditingOfScanGroupIsUnchecked {
            get {
                return ResourceManager.GetString("PriorityOneScanCannotBeSetToOperatorSelectableIfEnableUserEditingOfScanGroupIsUnchecked", resourceCulture);
            }
        }
        
        public static string PriorityOneScanCannotBeSetToSelectedIfPriorityTwoScanIsSetToSelected {
            get {
                return ResourceManager.GetString("PriorityOneScanCannotBeSetToSelectedIfPriorityTwoScanIsSetToSelected", resourceCulture);
            }
        }
        
        public static string PriorityScanCanOnlyBeSetToSelectedForBackgroundInzoneOrTalkgroupScanGroupsWithTheIncludeCurrentChann {
            get {
                return ResourceManager.GetString("PriorityScanCanOnlyBeSetToSelectedForBackgroundInzoneOrTalkgroupScanGroupsWithTheIncludeCurrentChann", resourceCulture);
            }
        }
        
        public static string PriorityScanCanOnlyBeSetToSelectedForBackgroundScanGroupWithIncludeCurrentChannelInScanRegimeEnabled {
            get {
                return ResourceManager.GetString("PriorityScanCanOnlyBeSetToSelectedForBackgroundScanGroupWithIncludeCurrentChannelInScanRegimeEnabled", resourceCulture);
            }
        }
        
        public static string PriorityTwoScanCannotBeSetToDisabledIfInitiateCallChannelIsSetToPriority2 {
            get {
                return ResourceManager.GetString("PriorityTwoScanCannotBeSetToDisabledIfInitiateCallChannelIsSetToPriority2", resourceCulture);
            }
        }
        
        public static string PriorityTwoScanCannotBeSetToOperatorSelectableIfEnableUserEditingOfScanGroupIsUnchecked {
            get {
                return ResourceManager.GetString("PriorityTwoScanCannotBeSetToOperatorSelectableIfEnableUserEditingOfScanGroupIsUnchecked", resourceCulture);
            }
        }
        
        public static string PriorityTwoScanCannotBeSetToSelectedIfPriorityOneScanIsSetToSelected {
            get {
                return ResourceManager.GetString("PriorityTwoScanCannotBeSetToSelectedIfPriorityOneScanIsSetToSelected", resourceCulture);
            }
        }
        
        public static string ProblemsWithConfigurationDataHaveBeenFixedCheckTheChanges {
            get {
                return ResourceManager.GetString("ProblemsWithConfigurationDataHaveBeenFixedCheckTheChanges", resourceCulture);
            }
        }
        
        public static string ProductVersion_Tk0_ {
            get {
                return ResourceManager.GetString("ProductVersion_Tk0_", resourceCulture);
            }
        }
        
        public static string Profile_Tk0_ {
            get {
                return ResourceManager.GetString("Profile_Tk0_", resourceCulture);
            }
        }
        
        public static string Profile_Tk0_InXpaIsTrunkedButProfile_Tk0_InRadioIsNot {
            get {
                return ResourceManager.GetString("Profile_Tk0_InXpaIsTrunkedButProfile_Tk0_InRadioIsNot", resourceCulture);
            }
        }
        
        public static string Profile_Tk0_IsUsing2ToneSignallingtype992ToneSignallingtype99IsNotSupportedInThisDatabaseVersion {
            get {
                return ResourceManager.GetString("Profile_Tk0_IsUsing2ToneSignallingtype992ToneSignallingtype99IsNotSupportedInThisDatabaseVe" +
                        "rsion", resourceCulture);
            }
        }
        
        public static string ProgIoActionOf {
            get {
                return ResourceManager.GetString("ProgIoActionOf", resourceCulture);
            }
        }
        
        public static string ProgrammableIoPin_Tk0_IsSetTo_Tk1_ThisSettingRequiresThatInhibitPttWhenExternalPttActiveBeEnabledOnT {
            get {
                return ResourceManager.GetString("ProgrammableIoPin_Tk0_IsSetTo_Tk1_ThisSettingRequiresThatInhibitPttWhenExternalPttActiveBeEnabledOnT", resourceCulture);
            }
        }
        
        public static string ProgrammablePtt {
            get {
                return ResourceManager.GetString("ProgrammablePtt", resourceCulture);
            }
        }
        
        public static string ProgrammingWillBeAborted {
            get {
                return ResourceManager.GetString("ProgrammingWillBeAborted", resourceCulture);
            }
        }
        
        public static string ProgramRadio {
            get {
                return ResourceManager.GetString("ProgramRadio", resourceCulture);
            }
        }
        
        public static string Progress {
            get {
                return ResourceManager.GetString("Progress", resourceCulture);
            }
        }
        
        public static string Ptt {
            get {
                return ResourceManager.GetString("Ptt", resourceCulture);
            }
        }
        
        public static string PublicAddressStatus {
            get {
                return ResourceManager.GetString("PublicAddressStatus", resourceCulture);
            }
        }
        
        public static string QuickReferenceCardSaveFilter {
            get {
                return ResourceManager.GetString("QuickReferenceCardSaveFilter", resourceCulture);
            }
        }
        
        public static string QuietInterrog {
            get {
                return ResourceManager.GetString("QuietInterrog", resourceCulture);
            }
        }
        
        public static string RadioHasService {
            get {
                return ResourceManager.GetString("RadioHasService", resourceCulture);
            }
        }
        
        public static string RadioIdle {
            get {
                return ResourceManager.GetString("RadioIdle", resourceCulture);
            }
        }
        
        public static string RadioIsInhibited {
            get {
                return ResourceManager.GetString("RadioIsInhibited", resourceCulture);
            }
        }
        
        public static string RadioIsKilledOrStunnedAndRadioIsNotProgrammable {
            get {
                return ResourceManager.GetString("RadioIsKilledOrStunnedAndRadioIsNotProgrammable", resourceCulture);
            }
        }
        
        public static string RadioIsMaster {
            get {
                return ResourceManager.GetString("RadioIsMaster", resourceCulture);
            }
        }
        
        public static string RadioIsMasterIsNotSupportedAsAnDigitalIoOutputActionForThisDatabaseVersionPleaseRemoveThisDigitalIoAc {
            get {
                return ResourceManager.GetString("RadioIsMasterIsNotSupportedAsAnDigitalIoOutputActionForThisDatabaseVersionPleaseRemoveThisDigitalIoAc", resourceCulture);
            }
        }
        
        public static string RadioLogging {
            get {
                return ResourceManager.GetString("RadioLogging", resourceCulture);
            }
        }
        
        public static string RadioNotCapableOfMixedModeWithNoTrunkedChannels {
            get {
                return ResourceManager.GetString("RadioNotCapableOfMixedModeWithNoTrunkedChannels", resourceCulture);
            }
        }
        
        public static string RadioOnTrafficChannel {
            get {
                return ResourceManager.GetString("RadioOnTrafficChannel", resourceCulture);
            }
        }
        
        public static string RadioStunned {
            get {
                return ResourceManager.GetString("RadioStunned", resourceCulture);
            }
        }
        
        public static string RadioTransmissionStatus {
            get {
                return ResourceManager.GetString("RadioTransmissionStatus", resourceCulture);
            }
        }
        
        public static string RadioUnitIdGroupSelectOptionOnlySupportsTheOptionPermanentForThisControlHeadAndDatabaseVersionChange {
            get {
                return ResourceManager.GetString("RadioUnitIdGroupSelectOptionOnlySupportsTheOptionPermanentForThisControlHeadAndDatabaseVe" +
                        "rsionChange", resourceCulture);
            }
        }
        
        public static string Rap {
            get {
                return ResourceManager.GetString("Rap", resourceCulture);
            }
        }
        
        public static string ReadWriteProtectionEnabled {
            get {
                return ResourceManager.GetString("ReadWriteProtectionEnabled", resourceCulture);
            }
        }
        
        public static string ReadWriteProtectionNotEnabled {
            get {
                return ResourceManager.GetString("ReadWriteProtectionNotEnabled", resourceCulture);
            }
        }
        
        public static string ReadyForNpd {
            get {
                return ResourceManager.GetString("ReadyForNpd", resourceCulture);
            }
        }
        
        public static string RecordNumber {
            get {
                return ResourceManager.GetString("RecordNumber", resourceCulture);
            }
        }
        
        public static string ReflectPttInhibitStatus {
            get {
                return ResourceManager.GetString("ReflectPttInhibitStatus", resourceCulture);
            }
        }
        
        public static string ReflectPttStatus {
            get {
                return ResourceManager.GetString("ReflectPttStatus", resourceCulture);
            }
        }
        
        public static string ReflectThsdModemStatus {
            get {
                return ResourceManager.GetString("ReflectThsdModemStatus", resourceCulture);
            }
        }
        
        public static string RefreshingGrid {
            get {
                return ResourceManager.GetString("RefreshingGrid", resourceCulture);
            }
        }
        
        public static string RemainingPrograms {
            get {
                return ResourceManager.GetString("RemainingPrograms", resourceCulture);
            }
        }
        
        public static string Remove2Tonetype99SignallingTypeAssignedToAnyProfileAndProgramTheRadioWithTheNewSettings {
            get {
                return ResourceManager.GetString("Remove2Tonetype99SignallingTypeAssignedToAnyProfileAndProgramTheRadioWithTheNewSettings", resourceCulture);
            }
        }
        
        public static string RemoveAllEncryptionKeys {
            get {
                return ResourceManager.GetString("RemoveAllEncryptionKeys", resourceCulture);
            }
        }
        
        public static string RemoveAllTdmaChannelsFromTheTdmaFormAndProgramTheRadioWithTheNewSettings {
            get {
                return ResourceManager.GetString("RemoveAllTdmaChannelsFromTheTdmaFormAndProgramTheRadioWithTheNewSettings", resourceCulture);
            }
        }
        
        public static string RemoveAnyDmrConventionalNetworks {
            get {
                return ResourceManager.GetString("RemoveAnyDmrConventionalNetworks", resourceCulture);
            }
        }
        
        public static string RemoveDMRAndDualModeTrunkedNetworks {
            get {
                return ResourceManager.GetString("RemoveDMRAndDualModeTrunkedNetworks", resourceCulture);
            }
        }
        
        public static string RemoveEnableFleetOptions {
            get {
                return ResourceManager.GetString("RemoveEnableFleetOptions", resourceCulture);
            }
        }
        
        public static string RemoveMdc1200SignallingTypeAssignedToAnyNetworkAndProgramTheRadioWithTheNewSettings {
            get {
                return ResourceManager.GetString("RemoveMdc1200SignallingTypeAssignedToAnyNetworkAndProgramTheRadioWithTheNewSettings", resourceCulture);
            }
        }
        
        public static string RemoveMPTAndDualModeTrunkedNetworks {
            get {
                return ResourceManager.GetString("RemoveMPTAndDualModeTrunkedNetworks", resourceCulture);
            }
        }
        
        public static string RemoveMPTTrunkedNetworks {
            get {
                return ResourceManager.GetString("RemoveMPTTrunkedNetworks", resourceCulture);
            }
        }
        
        public static string RemovingCallerIdCBurstFromTheRxFormatWillDisable_Tk0_InNetworkFeatures_Tk1_DoYouWishToContinue {
            get {
                return ResourceManager.GetString("RemovingCallerIdCBurstFromTheRxFormatWillDisable_Tk0_InNetworkFeatures_Tk1_DoYouWishToCon" +
                        "tinue", resourceCulture);
            }
        }
        
        public static string RemovingEnableFleetOptionsWillLooseColumnSettingsAreYouSure {
            get {
                return ResourceManager.GetString("RemovingEnableFleetOptionsWillLooseColumnSettingsAreYouSure", resourceCulture);
            }
        }
        
        public static string RemovingTheSBurstWillCauseAllControlStatusValuesForThisSignallingSystemToBeDeletedDoYouWishToContinu {
            get {
                return ResourceManager.GetString("RemovingTheSBurstWillCauseAllControlStatusValuesForThisSignallingSystemToBeDeletedDoYouWishToContinu", resourceCulture);
            }
        }
        
        public static string Repeater {
            get {
                return ResourceManager.GetString("Repeater", resourceCulture);
            }
        }
        
        public static string Repeater_Tk0_ {
            get {
                return ResourceManager.GetString("Repeater_Tk0_", resourceCulture);
            }
        }
        
        public static string RepeaterAccessTone {
            get {
                return ResourceManager.GetString("RepeaterAccessTone", resourceCulture);
            }
        }
        
        public static string RepeaterCannotBeSetAsMenuItemUnlessPermitRepeaterOperationsIsChecked {
            get {
                return ResourceManager.GetString("RepeaterCannotBeSetAsMenuItemUnlessPermitRepeaterOperationsIsChecked", resourceCulture);
            }
        }
        
        public static string RepeaterCannotBeSetBothAsDigitalIoActionAndMenuItem {
            get {
                return ResourceManager.GetString("RepeaterCannotBeSetBothAsDigitalIoActionAndMenuItem", resourceCulture);
            }
        }
        
        public static string RepeaterIsNotSupportedAsADigitalIoInputActionForThisDatabaseVersionPleaseRemoveThisDigitalI {
            get {
                return ResourceManager.GetString("RepeaterIsNotSupportedAsADigitalIoInputActionForThisDatabaseVersionPleaseRemoveThisDigitalI", resourceCulture);
            }
        }
        
        public static string RepeaterLANandWANWarning {
            get {
                return ResourceManager.GetString("RepeaterLANandWANWarning", resourceCulture);
            }
        }
        
        public static string RepeatOnNacCannotHaveValueOfF7FOrF7E {
            get {
                return ResourceManager.GetString("RepeatOnNacCannotHaveValueOfF7FOrF7E", resourceCulture);
            }
        }
        
        public static string ReplaceWorkgroupNameIs_Tk0_ {
            get {
                return ResourceManager.GetString("ReplaceWorkgroupNameIs_Tk0_", resourceCulture);
            }
        }
        
        public static string ReportingFormatCannotBeSetTo_ForAnalogProfiles {
            get {
                return ResourceManager.GetString("ReportingFormatCannotBeSetTo_ForAnalogProfiles", resourceCulture);
            }
        }
        
        public static string ReportingFormatCannotBeSetTo_ForTrunkedUnlessBothPacketDataServicesAndSendOverUdpIp_Enabled {
            get {
                return ResourceManager.GetString("ReportingFormatCannotBeSetTo_ForTrunkedUnlessBothPacketDataServicesAndSendOverUdpIp_Enabled", resourceCulture);
            }
        }
        
        public static string ReportingFormatHasBeenResetToNoneAs_IsNoLongerValid {
            get {
                return ResourceManager.GetString("ReportingFormatHasBeenResetToNoneAs_IsNoLongerValid", resourceCulture);
            }
        }
        
        public static string ReportingFormatHasBeenResetToNoneForTheFollowingProfiles {
            get {
                return ResourceManager.GetString("ReportingFormatHasBeenResetToNoneForTheFollowingProfiles", resourceCulture);
            }
        }
        
        public static string ReportingFormatMustBeP25NmeaForManualResponse {
            get {
                return ResourceManager.GetString("ReportingFormatMustBeP25NmeaForManualResponse", resourceCulture);
            }
        }
        
        public static string ReportingIntervalMustBeGreaterThanReportSuppressionTime {
            get {
                return ResourceManager.GetString("ReportingIntervalMustBeGreaterThanReportSuppressionTime", resourceCulture);
            }
        }
        
        public static string ReportSuppressionTimeMustBeLessThanReportingInterval {
            get {
                return ResourceManager.GetString("ReportSuppressionTimeMustBeLessThanReportingInterval", resourceCulture);
            }
        }
        
        public static string Resize {
            get {
                return ResourceManager.GetString("Resize", resourceCulture);
            }
        }
        
        public static string RestrictCallRangesModified {
            get {
                return ResourceManager.GetString("RestrictCallRangesModified", resourceCulture);
            }
        }
        
        public static string RetrievingFormList {
            get {
                return ResourceManager.GetString("RetrievingFormList", resourceCulture);
            }
        }
        
        public static string RetrievingSpreadsheetData {
            get {
                return ResourceManager.GetString("RetrievingSpreadsheetData", resourceCulture);
            }
        }
        
        public static string RetryButton {
            get {
                return ResourceManager.GetString("RetryButton", resourceCulture);
            }
        }
        
        public static string Revert {
            get {
                return ResourceManager.GetString("Revert", resourceCulture);
            }
        }
        
        public static string Revive {
            get {
                return ResourceManager.GetString("Revive", resourceCulture);
            }
        }

        public static string RfssIdCannotHaveAValueOf_Tk0_ {
            get {
                return ResourceManager.GetString("RfssIdCannotHaveAValueOf_Tk0_", resourceCulture);
            }
        }
        
        public static string Right_Selection_Key {
            get {
                return ResourceManager.GetString("Right_Selection_Key", resourceCulture);
            }
        }
        
        public static string Role {
            get {
                return ResourceManager.GetString("Role", resourceCulture);
            }
        }
        
        public static string Role_tk0_ {
            get {
                return ResourceManager.GetString("Role_tk0_", resourceCulture);
            }
        }
        
        public static string Roles {
            get {
                return ResourceManager.GetString("Roles", resourceCulture);
            }
        }
        
        public static string RtsControlDce {
            get {
                return ResourceManager.GetString("RtsControlDce", resourceCulture);
            }
        }
        
        public static string RtsFlowControlIsAlreadySetTo_Tk0_PleaseSelectAnotherPin {
            get {
                return ResourceManager.GetString("RtsFlowControlIsAlreadySetTo_Tk0_PleaseSelectAnotherPin", resourceCulture);
            }
        }
        
        public static string RxMuteOpen {
            get {
                return ResourceManager.GetString("RxMuteOpen", resourceCulture);
            }
        }
        
        public static string s16WaySelectorForZone_HasAHiddenChannelChannelNumber_HiddenChannelsCannotBeSelectedFromSelec {
            get {
                return ResourceManager.GetString("s16WaySelectorForZone_HasAHiddenChannelChannelNumber_HiddenChannelsCannotBeSelectedFromSelec", resourceCulture);
            }
        }
        
        public static string SapMustBeAHexValueInTheRange_Tk0_To_Tk1_ {
            get {
                return ResourceManager.GetString("SapMustBeAHexValueInTheRange_Tk0_To_Tk1_", resourceCulture);
            }
        }
        
        public static string Save {
            get {
                return ResourceManager.GetString("Save", resourceCulture);
            }
        }
        
        public static string SaveAs {
            get {
                return ResourceManager.GetString("SaveAs", resourceCulture);
            }
        }
        
        public static string SaveAsDBVersion {
            get {
                return ResourceManager.GetString("SaveAsDBVersion", resourceCulture);
            }
        }
        
        public static string SaveEnableFleetGroupImportProfile {
            get {
                return ResourceManager.GetString("SaveEnableFleetGroupImportProfile", resourceCulture);
            }
        }
        
        public static string SaveQuickReferenceCardAs {
            get {
                return ResourceManager.GetString("SaveQuickReferenceCardAs", resourceCulture);
            }
        }
        
        public static string ScanGroup_DoesNotSupport {
            get {
                return ResourceManager.GetString("ScanGroup_DoesNotSupport", resourceCulture);
            }
        }
        
        public static string ScanGroupDisplayIndicatorCanNotBeSetToSelectedTxChannelIfTheScanTypeIsSetToStandard {
            get {
                return ResourceManager.GetString("ScanGroupDisplayIndicatorCanNotBeSetToSelectedTxChannelIfTheScanTypeIsSetToStandard", resourceCulture);
            }
        }
        
        public static string ScanGroupDisplayIndicatorCanNotBeSetToTxChannelIfTheInitiateCallChannelIsSetToLastFree {
            get {
                return ResourceManager.GetString("ScanGroupDisplayIndicatorCanNotBeSetToTxChannelIfTheInitiateCallChannelIsSetToLastFree", resourceCulture);
            }
        }
        
        public static string ScanGroupMembers {
            get {
                return ResourceManager.GetString("ScanGroupMembers", resourceCulture);
            }
        }
        
        public static string ScanGroupNumberWillBeTruncatedZone {
            get {
                return ResourceManager.GetString("ScanGroupNumberWillBeTruncatedZone", resourceCulture);
            }
        }
        
        public static string ScanGroups {
            get {
                return ResourceManager.GetString("ScanGroups", resourceCulture);
            }
        }
        
        public static string ScanGroupsDependent {
            get {
                return ResourceManager.GetString("ScanGroupsDependent", resourceCulture);
            }
        }
        
        public static string ScanLabelsHaveBeenResetAsTheyWereInconsistent {
            get {
                return ResourceManager.GetString("ScanLabelsHaveBeenResetAsTheyWereInconsistent", resourceCulture);
            }
        }
        
        public static string ScanningNotSupportedOn3WaySelectorInThisDatabaseVersion {
            get {
                return ResourceManager.GetString("ScanningNotSupportedOn3WaySelectorInThisDatabaseVersion", resourceCulture);
            }
        }
        
        public static string SearchableInClient {
            get {
                return ResourceManager.GetString("SearchableInClient", resourceCulture);
            }
        }
        
        public static string SearchableToolTip {
            get {
                return ResourceManager.GetString("SearchableToolTip", resourceCulture);
            }
        }
        
        public static string Selcall {
            get {
                return ResourceManager.GetString("Selcall", resourceCulture);
            }
        }
        
        public static string SelcallNotSupportedInTargetDatabaseVersion {
            get {
                return ResourceManager.GetString("SelcallNotSupportedInTargetDatabaseVersion", resourceCulture);
            }
        }
        
        public static string SelcallRecordNumberNotSet {
            get {
                return ResourceManager.GetString("SelcallRecordNumberNotSet", resourceCulture);
            }
        }
        
        public static string SelcallSequencesOfAParticularTypeMustBeUniqueWithinTheSelcallSystemPleaseEnterAUniqueSequence {
            get {
                return ResourceManager.GetString("SelcallSequencesOfAParticularTypeMustBeUniqueWithinTheSelcallSystemPleaseEnterAUniqueSequence", resourceCulture);
            }
        }
        
        public static string SelectAll {
            get {
                return ResourceManager.GetString("SelectAll", resourceCulture);
            }
        }
        
        public static string SelectAnEmptyFolderToSaveFiles {
            get {
                return ResourceManager.GetString("SelectAnEmptyFolderToSaveFiles", resourceCulture);
            }
        }
        
        public static string SelectAudibleSideTonesForAllChannelProfiles {
            get {
                return ResourceManager.GetString("SelectAudibleSideTonesForAllChannelProfiles", resourceCulture);
            }
        }
        
        public static string SelectDatabaseVersion {
            get {
                return ResourceManager.GetString("SelectDatabaseVersion", resourceCulture);
            }
        }
        
        public static string SelectedZoneHasNoTrunkedChannelsOnly_Tk0_ConventionalChannelsAreAllowedInATalkgroupScanGroup {
            get {
                return ResourceManager.GetString("SelectedZoneHasNoTrunkedChannelsOnly_Tk0_ConventionalChannelsAreAllowedInATalkgroupScanGr" +
                        "oup", resourceCulture);
            }
        }
        
        public static string SelectorCorruptionResolved {
            get {
                return ResourceManager.GetString("SelectorCorruptionResolved", resourceCulture);
            }
        }
        
        public static string SelectWorkbookLoadFilter {
            get {
                return ResourceManager.GetString("SelectWorkbookLoadFilter", resourceCulture);
            }
        }
        
        public static string SelectWorkbookLoadFilterWithSpecificFile {
            get {
                return ResourceManager.GetString("SelectWorkbookLoadFilterWithSpecificFile", resourceCulture);
            }
        }
        
        public static string SendChannelPresetCall {
            get {
                return ResourceManager.GetString("SendChannelPresetCall", resourceCulture);
            }
        }
        
        public static string SendChannelPresetCall1 {
            get {
                return ResourceManager.GetString("SendChannelPresetCall1", resourceCulture);
            }
        }
        
        public static string SendGPSLogsFunctionKeyActionValidation {
            get {
                return ResourceManager.GetString("SendGPSLogsFunctionKeyActionValidation", resourceCulture);
            }
        }
        
        public static string SendGPSLogsFunctionKeyActionValidationForDepi {
            get {
                return ResourceManager.GetString("SendGPSLogsFunctionKeyActionValidationForDepi", resourceCulture);
            }
        }
        
        public static string SendMicAudioToSpkr {
            get {
                return ResourceManager.GetString("SendMicAudioToSpkr", resourceCulture);
            }
        }
        
        public static string SendNetworkPresetCall {
            get {
                return ResourceManager.GetString("SendNetworkPresetCall", resourceCulture);
            }
        }
        
        public static string SendNetworkPresetCall1 {
            get {
                return ResourceManager.GetString("SendNetworkPresetCall1", resourceCulture);
            }
        }
        
        public static string SendNetworkPresetCallExternalCall {
            get {
                return ResourceManager.GetString("SendNetworkPresetCallExternalCall", resourceCulture);
            }
        }
        
        public static string SendNmeaOverUdpIpRequiresTrunkedGpsTransmission {
            get {
                return ResourceManager.GetString("SendNmeaOverUdpIpRequiresTrunkedGpsTransmission", resourceCulture);
            }
        }
        
        public static string Sequence {
            get {
                return ResourceManager.GetString("Sequence", resourceCulture);
            }
        }
    }
}
