namespace TerminalSupportSoftwareResources.Properties {
    public partial class Resources {
        
        public static string Info_RadioFirmwareDoesNotMatchDatabase {
            get {
                return ResourceManager.GetString("Info_RadioFirmwareDoesNotMatchDatabase", resourceCulture);
            }
        }
        
        public static string Info_RadioInterrogationCaption {
            get {
                return ResourceManager.GetString("Info_RadioInterrogationCaption", resourceCulture);
            }
        }
        
        public static string Info_RadioModelDoesNotExist {
            get {
                return ResourceManager.GetString("Info_RadioModelDoesNotExist", resourceCulture);
            }
        }
        
        public static string Info_RadioStoppedRespondingReadingDeviceList {
            get {
                return ResourceManager.GetString("Info_RadioStoppedRespondingReadingDeviceList", resourceCulture);
            }
        }
        
        public static string Info_RadioStoppedRespondingReadingItem {
            get {
                return ResourceManager.GetString("Info_RadioStoppedRespondingReadingItem", resourceCulture);
            }
        }
        
        public static string Info_RadioStunnedCannotBeRead {
            get {
                return ResourceManager.GetString("Info_RadioStunnedCannotBeRead", resourceCulture);
            }
        }
        
        public static string Info_RadioTypeVersionNotSupportedByApplication {
            get {
                return ResourceManager.GetString("Info_RadioTypeVersionNotSupportedByApplication", resourceCulture);
            }
        }
        
        public static string Info_RadioUnkownCannotBeRead {
            get {
                return ResourceManager.GetString("Info_RadioUnkownCannotBeRead", resourceCulture);
            }
        }
        
        public static string Info_RadioUnrecognizedCannotBeRead {
            get {
                return ResourceManager.GetString("Info_RadioUnrecognizedCannotBeRead", resourceCulture);
            }
        }
        
        public static string Info_RadioUnsupportedTierOrDatabaseVersionCannotReadOrProgram {
            get {
                return ResourceManager.GetString("Info_RadioUnsupportedTierOrDatabaseVersionCannotReadOrProgram", resourceCulture);
            }
        }
        
        public static string Info_ReadingRadioCaption {
            get {
                return ResourceManager.GetString("Info_ReadingRadioCaption", resourceCulture);
            }
        }
        
        public static string Info_SafeModeSlower {
            get {
                return ResourceManager.GetString("Info_SafeModeSlower", resourceCulture);
            }
        }
        
        public static string Info_SerialNumberFieldNotFoundFilesNotGenerated {
            get {
                return ResourceManager.GetString("Info_SerialNumberFieldNotFoundFilesNotGenerated", resourceCulture);
            }
        }
        
        public static string Info_ShowFormNameFormat {
            get {
                return ResourceManager.GetString("Info_ShowFormNameFormat", resourceCulture);
            }
        }
        
        public static string Info_ShowTagFormat {
            get {
                return ResourceManager.GetString("Info_ShowTagFormat", resourceCulture);
            }
        }
        
        public static string Info_Slot {
            get {
                return ResourceManager.GetString("Info_Slot", resourceCulture);
            }
        }
        
        public static string Info_SpreadsheetDoesNotHaveSerialNumberData {
            get {
                return ResourceManager.GetString("Info_SpreadsheetDoesNotHaveSerialNumberData", resourceCulture);
            }
        }
        
        public static string Info_SpreadsheetInformationWasNotRemoved {
            get {
                return ResourceManager.GetString("Info_SpreadsheetInformationWasNotRemoved", resourceCulture);
            }
        }
        
        public static string Info_SpreadsheetInformationWasRemoved {
            get {
                return ResourceManager.GetString("Info_SpreadsheetInformationWasRemoved", resourceCulture);
            }
        }
        
        public static string Info_SpreadsheetMayBeOpenElsewhere {
            get {
                return ResourceManager.GetString("Info_SpreadsheetMayBeOpenElsewhere", resourceCulture);
            }
        }
        
        public static string Info_Step {
            get {
                return ResourceManager.GetString("Info_Step", resourceCulture);
            }
        }
        
        public static string Info_SuggestSafeMode {
            get {
                return ResourceManager.GetString("Info_SuggestSafeMode", resourceCulture);
            }
        }
        
        public static string Info_SwitchToModel {
            get {
                return ResourceManager.GetString("Info_SwitchToModel", resourceCulture);
            }
        }
        
        public static string Info_Tk0_IsAnUnsupportedDatabaseVersionForModel_Tk1_ {
            get {
                return ResourceManager.GetString("Info_Tk0_IsAnUnsupportedDatabaseVersionForModel_Tk1_", resourceCulture);
            }
        }
        
        public static string Info_Tk0_IsAnUnsupportedTier {
            get {
                return ResourceManager.GetString("Info_Tk0_IsAnUnsupportedTier", resourceCulture);
            }
        }
        
        public static string Info_UnableToAccessSecurityKey {
            get {
                return ResourceManager.GetString("Info_UnableToAccessSecurityKey", resourceCulture);
            }
        }
        
        public static string Info_UnableToChangeModelTierChangeError {
            get {
                return ResourceManager.GetString("Info_UnableToChangeModelTierChangeError", resourceCulture);
            }
        }
        
        public static string Info_UnableToOpenForm {
            get {
                return ResourceManager.GetString("Info_UnableToOpenForm", resourceCulture);
            }
        }
        
        public static string Info_UnableToProcess {
            get {
                return ResourceManager.GetString("Info_UnableToProcess", resourceCulture);
            }
        }
        
        public static string Info_UnableToSaveCheckFileNameReadOnly {
            get {
                return ResourceManager.GetString("Info_UnableToSaveCheckFileNameReadOnly", resourceCulture);
            }
        }
        
        public static string Info_UnexpectedErrorProcessingData {
            get {
                return ResourceManager.GetString("Info_UnexpectedErrorProcessingData", resourceCulture);
            }
        }
        
        public static string Info_Unit {
            get {
                return ResourceManager.GetString("Info_Unit", resourceCulture);
            }
        }
        
        public static string Info_UnkownErrorReceivedFromRadio {
            get {
                return ResourceManager.GetString("Info_UnkownErrorReceivedFromRadio", resourceCulture);
            }
        }
        
        public static string Info_UnlicensedFeature {
            get {
                return ResourceManager.GetString("Info_UnlicensedFeature", resourceCulture);
            }
        }
        
        public static string Info_UnlicensedFeatureExtended {
            get {
                return ResourceManager.GetString("Info_UnlicensedFeatureExtended", resourceCulture);
            }
        }
        
        public static string Info_UnrecognizedFileFormetOrContainsInvalidDatabaseVersionWillNotBeLoaded {
            get {
                return ResourceManager.GetString("Info_UnrecognizedFileFormetOrContainsInvalidDatabaseVersionWillNotBeLoaded", resourceCulture);
            }
        }
        
        public static string Info_VersionFormat {
            get {
                return ResourceManager.GetString("Info_VersionFormat", resourceCulture);
            }
        }
        
        public static string InhibitPtt {
            get {
                return ResourceManager.GetString("InhibitPtt", resourceCulture);
            }
        }
        
        public static string InitiateCallChannelCannotBeSetToPriority1IfPriority1ScanIsDisabled {
            get {
                return ResourceManager.GetString("InitiateCallChannelCannotBeSetToPriority1IfPriority1ScanIsDisabled", resourceCulture);
            }
        }
        
        public static string InitiateCallChannelCannotBeSetToPriority2IfPriority2ScanIsDisabled {
            get {
                return ResourceManager.GetString("InitiateCallChannelCannotBeSetToPriority2IfPriority2ScanIsDisabled", resourceCulture);
            }
        }
        
        public static string Input {
            get {
                return ResourceManager.GetString("Input", resourceCulture);
            }
        }
        
        public static string InsertColumnAfter {
            get {
                return ResourceManager.GetString("InsertColumnAfter", resourceCulture);
            }
        }
        
        public static string InsertColumnBefore {
            get {
                return ResourceManager.GetString("InsertColumnBefore", resourceCulture);
            }
        }
        
        public static string InsertRowAfter {
            get {
                return ResourceManager.GetString("InsertRowAfter", resourceCulture);
            }
        }
        
        public static string InsertRowBefore {
            get {
                return ResourceManager.GetString("InsertRowBefore", resourceCulture);
            }
        }
        
        public static string InternalOptions {
            get {
                return ResourceManager.GetString("InternalOptions", resourceCulture);
            }
        }
        
        public static string InternalOptionsAudioForcedOn {
            get {
                return ResourceManager.GetString("InternalOptionsAudioForcedOn", resourceCulture);
            }
        }
        
        public static string InternalOptionsAudioLevelWarning {
            get {
                return ResourceManager.GetString("InternalOptionsAudioLevelWarning", resourceCulture);
            }
        }
        
        public static string InternalOptionsPttSettingsWillBeDefaulted {
            get {
                return ResourceManager.GetString("InternalOptionsPttSettingsWillBeDefaulted", resourceCulture);
            }
        }
        
        public static string InTheCurrentZoneAllChannelsAreHiddenAndThereAreNoVisibleScanGroupsDefinedPleaseDeselectHideChannelFo {
            get {
                return ResourceManager.GetString("InTheCurrentZoneAllChannelsAreHiddenAndThereAreNoVisibleScanGroupsDefinedPleaseDeselectHideChannelFo", resourceCulture);
            }
        }
        
        public static string InvalidAddressBookEntriesExist {
            get {
                return ResourceManager.GetString("InvalidAddressBookEntriesExist", resourceCulture);
            }
        }
        
        public static string InvalidChecksum {
            get {
                return ResourceManager.GetString("InvalidChecksum", resourceCulture);
            }
        }
        
        public static string InvalidFileName {
            get {
                return ResourceManager.GetString("InvalidFileName", resourceCulture);
            }
        }
        
        public static string InvalidFrequencyFormat {
            get {
                return ResourceManager.GetString("InvalidFrequencyFormat", resourceCulture);
            }
        }
        
        public static string InvalidFunctionKeysAreBeingUsedForTheSecurityPinCode {
            get {
                return ResourceManager.GetString("InvalidFunctionKeysAreBeingUsedForTheSecurityPinCode", resourceCulture);
            }
        }
        
        public static string InvalidFunctionKeysAreBeingUsedForTheSecurityPinCodeOfTheAttachedRadioDoYouWishToContinue {
            get {
                return ResourceManager.GetString("InvalidFunctionKeysAreBeingUsedForTheSecurityPinCodeOfTheAttachedRadioDoYouWishToContinue", resourceCulture);
            }
        }
        
        public static string InvalidGpsDisplayOptionOnFinalValidation {
            get {
                return ResourceManager.GetString("InvalidGpsDisplayOptionOnFinalValidation", resourceCulture);
            }
        }
        
        public static string InvalidIpOctetForDllDerivedIpAddressingType {
            get {
                return ResourceManager.GetString("InvalidIpOctetForDllDerivedIpAddressingType", resourceCulture);
            }
        }
        
        public static string InvalidMatrixWorkgroupName {
            get {
                return ResourceManager.GetString("InvalidMatrixWorkgroupName", resourceCulture);
            }
        }
        
        public static string InvalidMatrixZoneName {
            get {
                return ResourceManager.GetString("InvalidMatrixZoneName", resourceCulture);
            }
        }
        
        public static string InvalidRepeatIntervalRangeForFixedCalloutType {
            get {
                return ResourceManager.GetString("InvalidRepeatIntervalRangeForFixedCalloutType", resourceCulture);
            }
        }
        
        public static string InvalidWaveData {
            get {
                return ResourceManager.GetString("InvalidWaveData", resourceCulture);
            }
        }
        
        public static string InvalidWorkgroupSubscriptionsDeletedInNetwork_Tk0 {
            get {
                return ResourceManager.GetString("InvalidWorkgroupSubscriptionsDeletedInNetwork_Tk0", resourceCulture);
            }
        }
        
        public static string InvalidWorkgroupSubscriptionsDisabledForNetwork_Tk0 {
            get {
                return ResourceManager.GetString("InvalidWorkgroupSubscriptionsDisabledForNetwork_Tk0", resourceCulture);
            }
        }
        
        public static string InZone {
            get {
                return ResourceManager.GetString("InZone", resourceCulture);
            }
        }
        
        public static string InZoneGroupAlreadyExists {
            get {
                return ResourceManager.GetString("InZoneGroupAlreadyExists", resourceCulture);
            }
        }
        
        public static string InzoneScanGroupsAreNotSupportedInThisDatabaseVersionSelectADifferentScanTypeForAllAffectedGroupsBefo {
            get {
                return ResourceManager.GetString("InzoneScanGroupsAreNotSupportedInThisDatabaseVersionSelectADifferentScanTypeForAllAffectedGroupsBefo", resourceCulture);
            }
        }
        
        public static string InzoneScanGroupsExistAcrossAllZonesDeletingAnInzoneScanGroupWillDeleteAllInzoneScanGroupsFromOtherZo {
            get {
                return ResourceManager.GetString("InzoneScanGroupsExistAcrossAllZonesDeletingAnInzoneScanGroupWillDeleteAllInzoneScanGroupsFromOtherZo", resourceCulture);
            }
        }
        
        public static string IpAddress0000IsInvalid {
            get {
                return ResourceManager.GetString("IpAddress0000IsInvalid", resourceCulture);
            }
        }
        
        public static string IpAddress255255255255IsInvalid {
            get {
                return ResourceManager.GetString("IpAddress255255255255IsInvalid", resourceCulture);
            }
        }
        
        public static string IsInvalid {
            get {
                return ResourceManager.GetString("IsInvalid", resourceCulture);
            }
        }
        
        public static string IsInvalidAndWillBeIgnored {
            get {
                return ResourceManager.GetString("IsInvalidAndWillBeIgnored", resourceCulture);
            }
        }
        
        public static string ItemRecordCountExceedsMaximumLimit {
            get {
                return ResourceManager.GetString("ItemRecordCountExceedsMaximumLimit", resourceCulture);
            }
        }
        
        public static string ItIsRecommendedThatAudibleSideTonesIsSelectedForEachNetworkIfTheMicPttCallSetupIsSelectedSelectAudib {
            get {
                return ResourceManager.GetString("ItIsRecommendedThatAudibleSideTonesIsSelectedForEachNetworkIfTheMicPttCallSetupIsSelectedSelectAudib", resourceCulture);
            }
        }
        
        public static string ItIsRecommendedThatYouAddTheLowPowerTransmitOptionToAFunctionKeyInTheKeySettingsFormThisWillAllowThe {
            get {
                return ResourceManager.GetString("ItIsRecommendedThatYouAddTheLowPowerTransmitOptionToAFunctionKeyInTheKeySettingsFormThisWillAllowThe", resourceCulture);
            }
        }
        
        public static string Key_Tk0 {
            get {
                return ResourceManager.GetString("Key_Tk0", resourceCulture);
            }
        }
        
        public static string Key_Tk0_ {
            get {
                return ResourceManager.GetString("Key_Tk0_", resourceCulture);
            }
        }
        
        public static string Key_Tk0__Tk1_ {
            get {
                return ResourceManager.GetString("Key_Tk0__Tk1_", resourceCulture);
            }
        }
        
        public static string KeyName {
            get {
                return ResourceManager.GetString("KeyName", resourceCulture);
            }
        }
        
        public static string KeyTypeCannotBeChanged {
            get {
                return ResourceManager.GetString("KeyTypeCannotBeChanged", resourceCulture);
            }
        }
        
        public static string KmfProfileId_Tk0_AlreadyExists {
            get {
                return ResourceManager.GetString("KmfProfileId_Tk0_AlreadyExists", resourceCulture);
            }
        }
        
        public static string KmfProfileId_Tk0_CannotBeDeletedAsItIsBeingUsedByOneOrMoreNetworks {
            get {
                return ResourceManager.GetString("KmfProfileId_Tk0_CannotBeDeletedAsItIsBeingUsedByOneOrMoreNetworks", resourceCulture);
            }
        }
        
        public static string L0ValueMustBeAtLeast3DbmLessThanL2Value {
            get {
                return ResourceManager.GetString("L0ValueMustBeAtLeast3DbmLessThanL2Value", resourceCulture);
            }
        }
        
        public static string L2ValueMustBeAtLeast3DbmGreaterThanL0Value {
            get {
                return ResourceManager.GetString("L2ValueMustBeAtLeast3DbmGreaterThanL0Value", resourceCulture);
            }
        }
        
        public static string Label__Tk0_ {
            get {
                return ResourceManager.GetString("Label__Tk0_", resourceCulture);
            }
        }
        
        public static string Label_Tk0_ {
            get {
                return ResourceManager.GetString("Label_Tk0_", resourceCulture);
            }
        }
        
        public static string LabelsMustBeUniqueForGroupsAndChannelsWithinAZonePleaseEnterAUniqueLabel {
            get {
                return ResourceManager.GetString("LabelsMustBeUniqueForGroupsAndChannelsWithinAZonePleaseEnterAUniqueLabel", resourceCulture);
            }
        }
        
        public static string LabelsMustBeUniqueForGroupsAndChannelsWithinAZoneWhen_IsUncheckedPleaseEnterAUniqueLabelOrEnable_ {
            get {
                return ResourceManager.GetString("LabelsMustBeUniqueForGroupsAndChannelsWithinAZoneWhen_IsUncheckedPleaseEnterAUniqueLabelOrEnable_", resourceCulture);
            }
        }
        
        public static string LastFreeNotSupportedAsInitiateCallChannelForTalkgroupScanning {
            get {
                return ResourceManager.GetString("LastFreeNotSupportedAsInitiateCallChannelForTalkgroupScanning", resourceCulture);
            }
        }
        
        public static string Latching {
            get {
                return ResourceManager.GetString("Latching", resourceCulture);
            }
        }
        
        public static string LeadInTone {
            get {
                return ResourceManager.GetString("LeadInTone", resourceCulture);
            }
        }
        
        public static string Left_Selection_Key {
            get {
                return ResourceManager.GetString("Left_Selection_Key", resourceCulture);
            }
        }
        
        public static string Level {
            get {
                return ResourceManager.GetString("Level", resourceCulture);
            }
        }
        
        public static string List_ {
            get {
                return ResourceManager.GetString("List_", resourceCulture);
            }
        }
        
        public static string Loading_Tk0_ {
            get {
                return ResourceManager.GetString("Loading_Tk0_", resourceCulture);
            }
        }
        
        public static string LocalTimeConfigurationNotValid {
            get {
                return ResourceManager.GetString("LocalTimeConfigurationNotValid", resourceCulture);
            }
        }
        
        public static string LocalTimeGpsDisplayOptionNotValid {
            get {
                return ResourceManager.GetString("LocalTimeGpsDisplayOptionNotValid", resourceCulture);
            }
        }
        
        public static string LocateSpreadsheet {
            get {
                return ResourceManager.GetString("LocateSpreadsheet", resourceCulture);
            }
        }
        
        public static string LocationReportingWithoutNmeaPayload {
            get {
                return ResourceManager.GetString("LocationReportingWithoutNmeaPayload", resourceCulture);
            }
        }
        
        public static string LockRadioForPortablesIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBeforeContinuing {
            get {
                return ResourceManager.GetString("LockRadioForPortablesIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBeforeContinuing", resourceCulture);
            }
        }
        
        public static string LockRadioUI {
            get {
                return ResourceManager.GetString("LockRadioUI", resourceCulture);
            }
        }
        
        public static string LockunlockKeypadIsntSupportedOnTheLeftSelectionKeyInThisDatabaseVersionChangeTheLeftSelectionKeyActi {
            get {
                return ResourceManager.GetString("LockunlockKeypadIsntSupportedOnTheLeftSelectionKeyInThisDatabaseVersionChangeTheLeftSelectionKeyActi", resourceCulture);
            }
        }
        
        public static string LogFileSavedTo {
            get {
                return ResourceManager.GetString("LogFileSavedTo", resourceCulture);
            }
        }
        
        public static string LoneWorkerFeatureIsNotSetToSelectable {
            get {
                return ResourceManager.GetString("LoneWorkerFeatureIsNotSetToSelectable", resourceCulture);
            }
        }
        
        public static string LoneWorkerFeatureMustBeSelectableForMenuOrFunctionKey {
            get {
                return ResourceManager.GetString("LoneWorkerFeatureMustBeSelectableForMenuOrFunctionKey", resourceCulture);
            }
        }
        
        public static string LoneWorkerUserActivityTimeAndUserResponseTimeCombinedExceedTheAutoPowerDownTimerThisCanResultInTheRad {
            get {
                return ResourceManager.GetString("LoneWorkerUserActivityTimeAndUserResponseTimeCombinedExceedTheAutoPowerDownTimerThisCanResultInTheRad", resourceCulture);
            }
        }
        
        public static string Low {
            get {
                return ResourceManager.GetString("Low", resourceCulture);
            }
        }
        
        public static string ManualResponseRequiresThatGpsReportingFormatIsP25Nmea {
            get {
                return ResourceManager.GetString("ManualResponseRequiresThatGpsReportingFormatIsP25Nmea", resourceCulture);
            }
        }
        
        public static string MaxGroupMembersCannotBeLessThanTheNumberOfExistingGroupMembers {
            get {
                return ResourceManager.GetString("MaxGroupMembersCannotBeLessThanTheNumberOfExistingGroupMembers", resourceCulture);
            }
        }
        
        public static string MaxGroupMembersIs_Zone_Has_MembersPleaseFix {
            get {
                return ResourceManager.GetString("MaxGroupMembersIs_Zone_Has_MembersPleaseFix", resourceCulture);
            }
        }
        
        public static string MaximumAllowedValueFor_Tk0_Is_Tk1_ {
            get {
                return ResourceManager.GetString("MaximumAllowedValueFor_Tk0_Is_Tk1_", resourceCulture);
            }
        }
        
        public static string MaximumOf_SelectableSubscriptionsWhenSubscribeAllMenuIsChecked {
            get {
                return ResourceManager.GetString("MaximumOf_SelectableSubscriptionsWhenSubscribeAllMenuIsChecked", resourceCulture);
            }
        }
        
        public static string MaximumPrograms {
            get {
                return ResourceManager.GetString("MaximumPrograms", resourceCulture);
            }
        }
        
        public static string MayNotAddFleetRangeUnlessMPT1327 {
            get {
                return ResourceManager.GetString("MayNotAddFleetRangeUnlessMPT1327", resourceCulture);
            }
        }
        
        public static string MDCInhibitUnInhibitNotSupported {
            get {
                return ResourceManager.GetString("MDCInhibitUnInhibitNotSupported", resourceCulture);
            }
        }
        
        public static string MenuItemNotSupportedInTargetDatabase {
            get {
                return ResourceManager.GetString("MenuItemNotSupportedInTargetDatabase", resourceCulture);
            }
        }
        
        public static string Message_Tk0_ {
            get {
                return ResourceManager.GetString("Message_Tk0_", resourceCulture);
            }
        }
        
        public static string Message_Tk0__Tk1_ {
            get {
                return ResourceManager.GetString("Message_Tk0__Tk1_", resourceCulture);
            }
        }
        
        public static string MessageList {
            get {
                return ResourceManager.GetString("MessageList", resourceCulture);
            }
        }
        
        public static string MessageList_Tk0_ {
            get {
                return ResourceManager.GetString("MessageList_Tk0_", resourceCulture);
            }
        }
        
        public static string MessageList_Tk0__Tk1_ {
            get {
                return ResourceManager.GetString("MessageList_Tk0__Tk1_", resourceCulture);
            }
        }
        
        public static string MessageListMembers {
            get {
                return ResourceManager.GetString("MessageListMembers", resourceCulture);
            }
        }
        
        public static string MessageLists {
            get {
                return ResourceManager.GetString("MessageLists", resourceCulture);
            }
        }
        
        public static string MetricDistanceUnits {
            get {
                return ResourceManager.GetString("MetricDistanceUnits", resourceCulture);
            }
        }
        
        public static string MetricSpeedUnits {
            get {
                return ResourceManager.GetString("MetricSpeedUnits", resourceCulture);
            }
        }
        
        public static string Mic {
            get {
                return ResourceManager.GetString("Mic", resourceCulture);
            }
        }
        
        public static string MicPtt {
            get {
                return ResourceManager.GetString("MicPtt", resourceCulture);
            }
        }
        
        public static string MigrateToTcpIpPortsUsesVirtualPort {
            get {
                return ResourceManager.GetString("MigrateToTcpIpPortsUsesVirtualPort", resourceCulture);
            }
        }
        
        public static string MissingEncryptionKeys {
            get {
                return ResourceManager.GetString("MissingEncryptionKeys", resourceCulture);
            }
        }
        
        public static string MobileOnlyMenuSelectedForPortable {
            get {
                return ResourceManager.GetString("MobileOnlyMenuSelectedForPortable", resourceCulture);
            }
        }
        
        public static string Momentary {
            get {
                return ResourceManager.GetString("Momentary", resourceCulture);
            }
        }
        
        public static string MonitorStatus {
            get {
                return ResourceManager.GetString("MonitorStatus", resourceCulture);
            }
        }
        
        public static string MoveDown {
            get {
                return ResourceManager.GetString("MoveDown", resourceCulture);
            }
        }
        
        public static string MoveUp {
            get {
                return ResourceManager.GetString("MoveUp", resourceCulture);
            }
        }
        
        public static string MPT {
            get {
                return ResourceManager.GetString("MPT", resourceCulture);
            }
        }
        
        public static string Mpt1327Conversion {
            get {
                return ResourceManager.GetString("Mpt1327Conversion", resourceCulture);
            }
        }
        
        public static string MPT1327FleetNumPrefixValidation {
            get {
                return ResourceManager.GetString("MPT1327FleetNumPrefixValidation", resourceCulture);
            }
        }
        
        public static string MPT1343FleetNumPrefixValidation {
            get {
                return ResourceManager.GetString("MPT1343FleetNumPrefixValidation", resourceCulture);
            }
        }
        
        public static string Mpt343NumberMustBeSpecified {
            get {
                return ResourceManager.GetString("Mpt343NumberMustBeSpecified", resourceCulture);
            }
        }
        
        public static string MptFunctionKey {
            get {
                return ResourceManager.GetString("MptFunctionKey", resourceCulture);
            }
        }
        
        public static string MptKeySettingsScrollKeysOptionWillBeTreatedAsSetToPresetCallsMenu {
            get {
                return ResourceManager.GetString("MptKeySettingsScrollKeysOptionWillBeTreatedAsSetToPresetCallsMenu", resourceCulture);
            }
        }
        
        public static string MptTooManyStatusMessagesForTargetDatabaseVersion {
            get {
                return ResourceManager.GetString("MptTooManyStatusMessagesForTargetDatabaseVersion", resourceCulture);
            }
        }
        
        public static string MptUiChannelDisplayWillBeTreatedAsUnchecked {
            get {
                return ResourceManager.GetString("MptUiChannelDisplayWillBeTreatedAsUnchecked", resourceCulture);
            }
        }
        
        public static string MptUiIdleDisplayOptionOnlySupportsLastDialledNumberForThisControlHeadInThisDatabaseVersionChangeToAn {
            get {
                return ResourceManager.GetString("MptUiIdleDisplayOptionOnlySupportsLastDialledNumberForThisControlHeadInThisDatabaseVersionChangeToAn", resourceCulture);
            }
        }
        
        public static string MptUiIdleDisplayOptionWillBeTreatedAsSetToLastDialledNumberOrTalkgroupDisplay {
            get {
                return ResourceManager.GetString("MptUiIdleDisplayOptionWillBeTreatedAsSetToLastDialledNumberOrTalkgroupDisplay", resourceCulture);
            }
        }
        
        public static string MultipleBcdEventsAreSetToSelectTheSameStatusOrZoneAndChannelDoYouWishToContinue {
            get {
                return ResourceManager.GetString("MultipleBcdEventsAreSetToSelectTheSameStatusOrZoneAndChannelDoYouWishToContinue", resourceCulture);
            }
        }
        
        public static string MultipleReportingFormatsNotSupportedInTheTargetDatabaseVersion {
            get {
                return ResourceManager.GetString("MultipleReportingFormatsNotSupportedInTheTargetDatabaseVersion", resourceCulture);
            }
        }
        
        public static string MultipleSelect {
            get {
                return ResourceManager.GetString("MultipleSelect", resourceCulture);
            }
        }
        
        public static string MultiTorsoSupportSfeHint {
            get {
                return ResourceManager.GetString("MultiTorsoSupportSfeHint", resourceCulture);
            }
        }
        
        public static string MuteAudioOutputPath {
            get {
                return ResourceManager.GetString("MuteAudioOutputPath", resourceCulture);
            }
        }
        
        public static string MuteExternalAudioInput {
            get {
                return ResourceManager.GetString("MuteExternalAudioInput", resourceCulture);
            }
        }
        
        public static string NationalNetworksMayHaveOnlyASingleNetworkIdentityCodePleaseRemoveAnyExcessCodesFirst {
            get {
                return ResourceManager.GetString("NationalNetworksMayHaveOnlyASingleNetworkIdentityCodePleaseRemoveAnyExcessCodesFirst", resourceCulture);
            }
        }
        
        public static string NatList_Tk0_ {
            get {
                return ResourceManager.GetString("NatList_Tk0_", resourceCulture);
            }
        }
        
        public static string NatListUsedInDmrTrunked {
            get {
                return ResourceManager.GetString("NatListUsedInDmrTrunked", resourceCulture);
            }
        }
        
        public static string Navigation_Add {
            get {
                return ResourceManager.GetString("Navigation_Add", resourceCulture);
            }
        }
        
        public static string Navigation_Delete {
            get {
                return ResourceManager.GetString("Navigation_Delete", resourceCulture);
            }
        }
        
        public static string Navigation_Insert {
            get {
                return ResourceManager.GetString("Navigation_Insert", resourceCulture);
            }
        }
        
        public static string Navigation_Repeat {
            get {
                return ResourceManager.GetString("Navigation_Repeat", resourceCulture);
            }
        }
        
        public static string Net_Tk0_ {
            get {
                return ResourceManager.GetString("Net_Tk0_", resourceCulture);
            }
        }
        
        public static string Network_Tk0_ {
            get {
                return ResourceManager.GetString("Network_Tk0_", resourceCulture);
            }
        }
        
        public static string NetworkDependencies {
            get {
                return ResourceManager.GetString("NetworkDependencies", resourceCulture);
            }
        }
        
        public static string NetworkRepeaterModeLockNotSupportedByThisDatabaseVersion {
            get {
                return ResourceManager.GetString("NetworkRepeaterModeLockNotSupportedByThisDatabaseVersion", resourceCulture);
            }
        }
        
        public static string NewColumnName {
            get {
                return ResourceManager.GetString("NewColumnName", resourceCulture);
            }
        }
        
        public static string No {
            get {
                return ResourceManager.GetString("No", resourceCulture);
            }
        }
        
        public static string NoAction {
            get {
                return ResourceManager.GetString("NoAction", resourceCulture);
            }
        }
        
        public static string NoArc4InTargetDatabase {
            get {
                return ResourceManager.GetString("NoArc4InTargetDatabase", resourceCulture);
            }
        }
        
        public static string NoButton {
            get {
                return ResourceManager.GetString("NoButton", resourceCulture);
            }
        }
        
        public static string NoDisplayGpsOptionsWhenUtmIsDisabled {
            get {
                return ResourceManager.GetString("NoDisplayGpsOptionsWhenUtmIsDisabled", resourceCulture);
            }
        }
        
        public static string NoDmrSystemsExistYouCanCreateThemFromThe_Form {
            get {
                return ResourceManager.GetString("NoDmrSystemsExistYouCanCreateThemFromThe_Form", resourceCulture);
            }
        }
        
        public static string NoDtmfSignallingSystemsExistYouCanCreateThemFromTheDtmfSignallingForm {
            get {
                return ResourceManager.GetString("NoDtmfSignallingSystemsExistYouCanCreateThemFromTheDtmfSignallingForm", resourceCulture);
            }
        }
        
        public static string NoDtmfSignallingTypeSelectedYouCanSelectOneFromtheBasicNetworkSettingsForm {
            get {
                return ResourceManager.GetString("NoDtmfSignallingTypeSelectedYouCanSelectOneFromtheBasicNetworkSettingsForm", resourceCulture);
            }
        }
        
        public static string NoEffectOnMpt1327 {
            get {
                return ResourceManager.GetString("NoEffectOnMpt1327", resourceCulture);
            }
        }
        
        public static string NokiaAnnNotSupportedWithUseWorkgroupUi {
            get {
                return ResourceManager.GetString("NokiaAnnNotSupportedWithUseWorkgroupUi", resourceCulture);
            }
        }
    }
}
