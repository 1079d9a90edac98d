namespace TerminalSupportSoftwareResources.Properties {
    public partial class Resources {
        
        public static string UnableToAddColumnHeaderToSpreadsheet {
            get {
                return ResourceManager.GetString("UnableToAddColumnHeaderToSpreadsheet", resourceCulture);
            }
        }
        
        public static string UnableToAddTerminalToSpreadsheet {
            get {
                return ResourceManager.GetString("UnableToAddTerminalToSpreadsheet", resourceCulture);
            }
        }
        
        public static string UnableToCreateQuickReferenceCard {
            get {
                return ResourceManager.GetString("UnableToCreateQuickReferenceCard", resourceCulture);
            }
        }
        
        public static string UnableToFindComboboxEntry {
            get {
                return ResourceManager.GetString("UnableToFindComboboxEntry", resourceCulture);
            }
        }
        
        public static string UnableToFindFieldPleaseMakeSureItIsMappedCorrectly {
            get {
                return ResourceManager.GetString("UnableToFindFieldPleaseMakeSureItIsMappedCorrectly", resourceCulture);
            }
        }
        
        public static string UnableToFindValueOrItMayAlreadyBeAllocated {
            get {
                return ResourceManager.GetString("UnableToFindValueOrItMayAlreadyBeAllocated", resourceCulture);
            }
        }
        
        public static string UnableToReadTheLicensingInformationFromTheRadio {
            get {
                return ResourceManager.GetString("UnableToReadTheLicensingInformationFromTheRadio", resourceCulture);
            }
        }
        
        public static string UnableToRepeatAnyMore_Tk0_DueToReachingTheMaximumNumber_Tk1_AcrossAllNetworks {
            get {
                return ResourceManager.GetString("UnableToRepeatAnyMore_Tk0_DueToReachingTheMaximumNumber_Tk1_AcrossAllNetworks", resourceCulture);
            }
        }
        
        public static string UnableToRepeatAnyMore_Tk0_DueToReachingTheMaximumNumber_Tk1_AcrossAllProfiles {
            get {
                return ResourceManager.GetString("UnableToRepeatAnyMore_Tk0_DueToReachingTheMaximumNumber_Tk1_AcrossAllProfiles", resourceCulture);
            }
        }
        
        public static string UnableToRetrieveDataFromTheSpreadsheet {
            get {
                return ResourceManager.GetString("UnableToRetrieveDataFromTheSpreadsheet", resourceCulture);
            }
        }
        
        public static string UnableToRetrieveFormList {
            get {
                return ResourceManager.GetString("UnableToRetrieveFormList", resourceCulture);
            }
        }
        
        public static string UnableToSaveFieldsValue {
            get {
                return ResourceManager.GetString("UnableToSaveFieldsValue", resourceCulture);
            }
        }
        
        public static string UnableToSaveFieldValueThisMayBeDueToAValidationError {
            get {
                return ResourceManager.GetString("UnableToSaveFieldValueThisMayBeDueToAValidationError", resourceCulture);
            }
        }
        
        public static string UnableToSelectCorrectRecordPleaseEnsureRequiredRecordNumberExists {
            get {
                return ResourceManager.GetString("UnableToSelectCorrectRecordPleaseEnsureRequiredRecordNumberExists", resourceCulture);
            }
        }
        
        public static string UnableToUnselectEnablePriorityCallingAsManualResponseIsSelected {
            get {
                return ResourceManager.GetString("UnableToUnselectEnablePriorityCallingAsManualResponseIsSelected", resourceCulture);
            }
        }
        
        public static string UncheckCcdiEnabledOnGartenoRadioApiForm {
            get {
                return ResourceManager.GetString("UncheckCcdiEnabledOnGartenoRadioApiForm", resourceCulture);
            }
        }
        
        public static string UncheckDcaModeEnabledOnAllTerminalRepeaterProfiles {
            get {
                return ResourceManager.GetString("UncheckDcaModeEnabledOnAllTerminalRepeaterProfiles", resourceCulture);
            }
        }
        
        public static string Unconfigured {
            get {
                return ResourceManager.GetString("Unconfigured", resourceCulture);
            }
        }
        
        public static string UnexpectedErrorApplicationWillClose {
            get {
                return ResourceManager.GetString("UnexpectedErrorApplicationWillClose", resourceCulture);
            }
        }
        
        public static string UnexpectedErrorLogDetails {
            get {
                return ResourceManager.GetString("UnexpectedErrorLogDetails", resourceCulture);
            }
        }
        
        public static string UnexpectedErrorLogDetailsCouldNotWrite {
            get {
                return ResourceManager.GetString("UnexpectedErrorLogDetailsCouldNotWrite", resourceCulture);
            }
        }
        
        public static string UnitId {
            get {
                return ResourceManager.GetString("UnitId", resourceCulture);
            }
        }
        
        public static string UnitIdHasBeenUpdatedToFirstValueInRestrictionRange {
            get {
                return ResourceManager.GetString("UnitIdHasBeenUpdatedToFirstValueInRestrictionRange", resourceCulture);
            }
        }
        
        public static string UnitIds {
            get {
                return ResourceManager.GetString("UnitIds", resourceCulture);
            }
        }
        
        public static string Unknown {
            get {
                return ResourceManager.GetString("Unknown", resourceCulture);
            }
        }
        
        public static string UnknownFeatureCode {
            get {
                return ResourceManager.GetString("UnknownFeatureCode", resourceCulture);
            }
        }
        
        public static string Unlimited {
            get {
                return ResourceManager.GetString("Unlimited", resourceCulture);
            }
        }
        
        public static string UnmuteAudioOutputPath {
            get {
                return ResourceManager.GetString("UnmuteAudioOutputPath", resourceCulture);
            }
        }
        
        public static string UnsupportedLogType {
            get {
                return ResourceManager.GetString("UnsupportedLogType", resourceCulture);
            }
        }
        
        public static string Up_Down_Keys {
            get {
                return ResourceManager.GetString("Up_Down_Keys", resourceCulture);
            }
        }
        
        public static string UpdatingAssignmentForZone_Tk0_AndWorkgroup_Tk1_HasAlsoUpdatedTheFollowingAssignments {
            get {
                return ResourceManager.GetString("UpdatingAssignmentForZone_Tk0_AndWorkgroup_Tk1_HasAlsoUpdatedTheFollowingAssignments", resourceCulture);
            }
        }
        
        public static string UpdatingThisAssignmentWillAlsoUpdateOtherAssignments_Tk0_DoYouWishToContinue {
            get {
                return ResourceManager.GetString("UpdatingThisAssignmentWillAlsoUpdateOtherAssignments_Tk0_DoYouWishToContinue", resourceCulture);
            }
        }
        
        public static string UpdatingThisSequenceWillAlsoUpdateAllReferencesToThisSequenceDoYouWishToContinue {
            get {
                return ResourceManager.GetString("UpdatingThisSequenceWillAlsoUpdateAllReferencesToThisSequenceDoYouWishToContinue", resourceCulture);
            }
        }
        
        public static string UpgradeApplicationMissing {
            get {
                return ResourceManager.GetString("UpgradeApplicationMissing", resourceCulture);
            }
        }
        
        public static string UpgradeToTaskNotification {
            get {
                return ResourceManager.GetString("UpgradeToTaskNotification", resourceCulture);
            }
        }
        
        public static string UserDialStringIsInvalid {
            get {
                return ResourceManager.GetString("UserDialStringIsInvalid", resourceCulture);
            }
        }
        
        public static string UseWorkgroupUiCannotBeDisabledBecauseAnEmergencyWorkgroupIsSet {
            get {
                return ResourceManager.GetString("UseWorkgroupUiCannotBeDisabledBecauseAnEmergencyWorkgroupIsSet", resourceCulture);
            }
        }
        
        public static string UseWorkgroupUiCannotBeDisabledBecauseEmergencySendToCurrentWorkgroupIsEnabled {
            get {
                return ResourceManager.GetString("UseWorkgroupUiCannotBeDisabledBecauseEmergencySendToCurrentWorkgroupIsEnabled", resourceCulture);
            }
        }
        
        public static string UseWorkgroupUiMustBeDisabledFor16WaySelector {
            get {
                return ResourceManager.GetString("UseWorkgroupUiMustBeDisabledFor16WaySelector", resourceCulture);
            }
        }
        
        public static string UseWorkgroupUiRequiredFor16WaySelector {
            get {
                return ResourceManager.GetString("UseWorkgroupUiRequiredFor16WaySelector", resourceCulture);
            }
        }
        
        public static string UseWorkgroupUiRequiredFor3WaySelector {
            get {
                return ResourceManager.GetString("UseWorkgroupUiRequiredFor3WaySelector", resourceCulture);
            }
        }
        
        public static string UseWorkgroupUIRequiredForFunctionKey {
            get {
                return ResourceManager.GetString("UseWorkgroupUIRequiredForFunctionKey", resourceCulture);
            }
        }
        
        public static string UseWorkgroupUiRequiredForFunctionKeyOption {
            get {
                return ResourceManager.GetString("UseWorkgroupUiRequiredForFunctionKeyOption", resourceCulture);
            }
        }
        
        public static string UseWorkgroupUiRequiredForIdleDisplayOption {
            get {
                return ResourceManager.GetString("UseWorkgroupUiRequiredForIdleDisplayOption", resourceCulture);
            }
        }
        
        public static string UseWorkgroupUiRequiredForLsk {
            get {
                return ResourceManager.GetString("UseWorkgroupUiRequiredForLsk", resourceCulture);
            }
        }
        
        public static string UseWorkgroupUiRequiredForMenuItem {
            get {
                return ResourceManager.GetString("UseWorkgroupUiRequiredForMenuItem", resourceCulture);
            }
        }
        
        public static string UseWorkgroupUiRequiredForScrollKey {
            get {
                return ResourceManager.GetString("UseWorkgroupUiRequiredForScrollKey", resourceCulture);
            }
        }
        
        public static string UseWorkgroupUiRequiredUnsetForIdleDisplayOption {
            get {
                return ResourceManager.GetString("UseWorkgroupUiRequiredUnsetForIdleDisplayOption", resourceCulture);
            }
        }
        
        public static string UseWorkgroupUiRequiredUnsetForLsk {
            get {
                return ResourceManager.GetString("UseWorkgroupUiRequiredUnsetForLsk", resourceCulture);
            }
        }
        
        public static string UtcOffsetIsNotValid_ {
            get {
                return ResourceManager.GetString("UtcOffsetIsNotValid_", resourceCulture);
            }
        }
        
        public static string UTMDisplaysNotUsefulWhenUTMConvIsDisabled {
            get {
                return ResourceManager.GetString("UTMDisplaysNotUsefulWhenUTMConvIsDisabled", resourceCulture);
            }
        }
        
        public static string Validation_16WayCanOnlyAddStandardGroups {
            get {
                return ResourceManager.GetString("Validation_16WayCanOnlyAddStandardGroups", resourceCulture);
            }
        }
        
        public static string Validation_16WayCloseManualConfigQuery {
            get {
                return ResourceManager.GetString("Validation_16WayCloseManualConfigQuery", resourceCulture);
            }
        }
        
        public static string Validation_16WayManualAssignmentQuery {
            get {
                return ResourceManager.GetString("Validation_16WayManualAssignmentQuery", resourceCulture);
            }
        }
        
        public static string Validation_16WayScanGroupNoLongerForeground {
            get {
                return ResourceManager.GetString("Validation_16WayScanGroupNoLongerForeground", resourceCulture);
            }
        }
        
        public static string Validation_AnnouncementGroupNotFFFF {
            get {
                return ResourceManager.GetString("Validation_AnnouncementGroupNotFFFF", resourceCulture);
            }
        }
        
        public static string Validation_AttachedRadioWillBeDeactivatedQuery {
            get {
                return ResourceManager.GetString("Validation_AttachedRadioWillBeDeactivatedQuery", resourceCulture);
            }
        }
        
        public static string Validation_CannotReadRadioCheckConnection {
            get {
                return ResourceManager.GetString("Validation_CannotReadRadioCheckConnection", resourceCulture);
            }
        }
        
        public static string Validation_CorruptDatabaseQuery {
            get {
                return ResourceManager.GetString("Validation_CorruptDatabaseQuery", resourceCulture);
            }
        }
        
        public static string Validation_CorruptESNQuery {
            get {
                return ResourceManager.GetString("Validation_CorruptESNQuery", resourceCulture);
            }
        }
        
        public static string Validation_DirectoryDoesntExist {
            get {
                return ResourceManager.GetString("Validation_DirectoryDoesntExist", resourceCulture);
            }
        }
        
        public static string Validation_FormUnavailableAnalogSelcall {
            get {
                return ResourceManager.GetString("Validation_FormUnavailableAnalogSelcall", resourceCulture);
            }
        }
        
        public static string Validation_FormUnavailableNoSelcall {
            get {
                return ResourceManager.GetString("Validation_FormUnavailableNoSelcall", resourceCulture);
            }
        }
        
        public static string Validation_FormUnavailableP25Trunking {
            get {
                return ResourceManager.GetString("Validation_FormUnavailableP25Trunking", resourceCulture);
            }
        }
        
        public static string Validation_FormUnavailableTerminalRepeater {
            get {
                return ResourceManager.GetString("Validation_FormUnavailableTerminalRepeater", resourceCulture);
            }
        }
        
        public static string Validation_LoadingFileWillOverwriteChangesWantToLoadQuery {
            get {
                return ResourceManager.GetString("Validation_LoadingFileWillOverwriteChangesWantToLoadQuery", resourceCulture);
            }
        }
        
        public static string Validation_MicroprocessorConfigurationIncorrectQuery {
            get {
                return ResourceManager.GetString("Validation_MicroprocessorConfigurationIncorrectQuery", resourceCulture);
            }
        }
        
        public static string Validation_PhoneCallMissingPhoneNumber {
            get {
                return ResourceManager.GetString("Validation_PhoneCallMissingPhoneNumber", resourceCulture);
            }
        }
        
        public static string Validation_PleaseSelectAValidDirectory {
            get {
                return ResourceManager.GetString("Validation_PleaseSelectAValidDirectory", resourceCulture);
            }
        }
        
        public static string Validation_ReadyToBePastedQuery {
            get {
                return ResourceManager.GetString("Validation_ReadyToBePastedQuery", resourceCulture);
            }
        }
        
        public static string Validation_RemoveSpreadsheetInfoQuery {
            get {
                return ResourceManager.GetString("Validation_RemoveSpreadsheetInfoQuery", resourceCulture);
            }
        }
        
        public static string Validation_SpreadsheetContainsInvalidData {
            get {
                return ResourceManager.GetString("Validation_SpreadsheetContainsInvalidData", resourceCulture);
            }
        }
        
        public static string Validation_SpreadsheetContainsNonUniqueColumnHeaders {
            get {
                return ResourceManager.GetString("Validation_SpreadsheetContainsNonUniqueColumnHeaders", resourceCulture);
            }
        }
        
        public static string Validation_TemplateContainsInvalidAssociationInformation {
            get {
                return ResourceManager.GetString("Validation_TemplateContainsInvalidAssociationInformation", resourceCulture);
            }
        }
        
        public static string Validation_TheContainsInvalidCharacters {
            get {
                return ResourceManager.GetString("Validation_TheContainsInvalidCharacters", resourceCulture);
            }
        }
        
        public static string Validation_TheIsTooLong {
            get {
                return ResourceManager.GetString("Validation_TheIsTooLong", resourceCulture);
            }
        }
        
        public static string Validation_TheIsTooShort {
            get {
                return ResourceManager.GetString("Validation_TheIsTooShort", resourceCulture);
            }
        }
        
        public static string Validation_TheMayOnlyContainNumericValue {
            get {
                return ResourceManager.GetString("Validation_TheMayOnlyContainNumericValue", resourceCulture);
            }
        }
        
        public static string Validation_TheMustHaveValue {
            get {
                return ResourceManager.GetString("Validation_TheMustHaveValue", resourceCulture);
            }
        }
        
        public static string Validation_TransparentModePowerupState {
            get {
                return ResourceManager.GetString("Validation_TransparentModePowerupState", resourceCulture);
            }
        }
        
        public static string Validation_TryingToImportIfProceedSurplusRecordsBeIgnoredQuery {
            get {
                return ResourceManager.GetString("Validation_TryingToImportIfProceedSurplusRecordsBeIgnoredQuery", resourceCulture);
            }
        }
        
        public static string Validation_TryingToImportNoRecordsAllowed {
            get {
                return ResourceManager.GetString("Validation_TryingToImportNoRecordsAllowed", resourceCulture);
            }
        }
        
        public static string Validation_UsavedChangesInCalibrationApplicationReadingWillOverwriteQuery {
            get {
                return ResourceManager.GetString("Validation_UsavedChangesInCalibrationApplicationReadingWillOverwriteQuery", resourceCulture);
            }
        }
        
        public static string Validation_UsavedChangesInProgrammingApplicationReadingWillOverwriteQuery {
            get {
                return ResourceManager.GetString("Validation_UsavedChangesInProgrammingApplicationReadingWillOverwriteQuery", resourceCulture);
            }
        }
        
        public static string Validation_Wacn {
            get {
                return ResourceManager.GetString("Validation_Wacn", resourceCulture);
            }
        }
        
        public static string ValidationFailedForTheFollowingReasons {
            get {
                return ResourceManager.GetString("ValidationFailedForTheFollowingReasons", resourceCulture);
            }
        }
        
        public static string ValidationOfTheFormTheFieldIsContainedInFailed {
            get {
                return ResourceManager.GetString("ValidationOfTheFormTheFieldIsContainedInFailed", resourceCulture);
            }
        }
        
        public static string ValueForP25RadioIdExceedsTheLimit {
            get {
                return ResourceManager.GetString("ValueForP25RadioIdExceedsTheLimit", resourceCulture);
            }
        }
        
        public static string ValueIsNotANumber {
            get {
                return ResourceManager.GetString("ValueIsNotANumber", resourceCulture);
            }
        }
        
        public static string ValueNoValidForField {
            get {
                return ResourceManager.GetString("ValueNoValidForField", resourceCulture);
            }
        }
        
        public static string ValueOf0IsNotAllowedForOffset {
            get {
                return ResourceManager.GetString("ValueOf0IsNotAllowedForOffset", resourceCulture);
            }
        }
        
        public static string ValueOf0NotAllowedForP25RadioId {
            get {
                return ResourceManager.GetString("ValueOf0NotAllowedForP25RadioId", resourceCulture);
            }
        }
        
        public static string ValuesAbove_Tk0__Tk1_AreNotValid {
            get {
                return ResourceManager.GetString("ValuesAbove_Tk0__Tk1_AreNotValid", resourceCulture);
            }
        }
        
        public static string ValuesBelow_Tk0__Tk1_AreNotValid {
            get {
                return ResourceManager.GetString("ValuesBelow_Tk0__Tk1_AreNotValid", resourceCulture);
            }
        }
        
        public static string ValuesInTheRange_Tk1_To_Tk2__Tk3_AreNotValid {
            get {
                return ResourceManager.GetString("ValuesInTheRange_Tk1_To_Tk2__Tk3_AreNotValid", resourceCulture);
            }
        }
        
        public static string Version {
            get {
                return ResourceManager.GetString("Version", resourceCulture);
            }
        }
        
        public static string VirtualPortsInUseBackwardsCompatibility {
            get {
                return ResourceManager.GetString("VirtualPortsInUseBackwardsCompatibility", resourceCulture);
            }
        }
        
        public static string VmrSfeRepeaterOptionsEnabled {
            get {
                return ResourceManager.GetString("VmrSfeRepeaterOptionsEnabled", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_CouldNotGetNumberOfSlots {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_CouldNotGetNumberOfSlots", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_CouldNotSetSlotsValid {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_CouldNotSetSlotsValid", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_CouldNotWriteSlot {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_CouldNotWriteSlot", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_DataInconsistent {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_DataInconsistent", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_FileTooBig {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_FileTooBig", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_MissingDataForRequiredVoiceAnnunciations {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_MissingDataForRequiredVoiceAnnunciations", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_NotEnoughSlotsAvailable {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_NotEnoughSlotsAvailable", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_Reading {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_Reading", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_ReadingSlot {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_ReadingSlot", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_SlotEmpty {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_SlotEmpty", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_SlotIsInvalid {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_SlotIsInvalid", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_SlotNotEmpty {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_SlotNotEmpty", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_StorageError {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_StorageError", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_WaveFileMustBe16Bit {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_WaveFileMustBe16Bit", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_WaveFileMustBe8Khz {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_WaveFileMustBe8Khz", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_WaveFileMustBeMono {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_WaveFileMustBeMono", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_WaveFileMustHavePcmData {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_WaveFileMustHavePcmData", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_Writing {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_Writing", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciation_WritingSlot {
            get {
                return ResourceManager.GetString("VoiceAnnunciation_WritingSlot", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciationNotSupportedInThisDatabase {
            get {
                return ResourceManager.GetString("VoiceAnnunciationNotSupportedInThisDatabase", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciations {
            get {
                return ResourceManager.GetString("VoiceAnnunciations", resourceCulture);
            }
        }
        
        public static string VoiceAnnunciationsAreEnabledOnThisTerminalDoYouWishToDownloadThem {
            get {
                return ResourceManager.GetString("VoiceAnnunciationsAreEnabledOnThisTerminalDoYouWishToDownloadThem", resourceCulture);
            }
        }
        
        public static string VolumeControl {
            get {
                return ResourceManager.GetString("VolumeControl", resourceCulture);
            }
        }
        
        public static string VoteGroupRuiresNonTrunkingChannel {
            get {
                return ResourceManager.GetString("VoteGroupRuiresNonTrunkingChannel", resourceCulture);
            }
        }
        
        public static string VoteGroupsInScanGroupsInThisDatabaseVersion {
            get {
                return ResourceManager.GetString("VoteGroupsInScanGroupsInThisDatabaseVersion", resourceCulture);
            }
        }
        
        public static string VoteGroupsInScanGroupsRequires_Tk0_ToBeChecked {
            get {
                return ResourceManager.GetString("VoteGroupsInScanGroupsRequires_Tk0_ToBeChecked", resourceCulture);
            }
        }
        
        public static string VoxIsNotSupported {
            get {
                return ResourceManager.GetString("VoxIsNotSupported", resourceCulture);
            }
        }
        
        public static string WacnId {
            get {
                return ResourceManager.GetString("WacnId", resourceCulture);
            }
        }
        
        public static string WarningAFunctionKeyIsAssignedToLowPowerTransmitThisWillBeIneffectiveWhileTheRadioIsSetFor110WMobileOp {
            get {
                return ResourceManager.GetString("WarningAFunctionKeyIsAssignedToLowPowerTransmitThisWillBeIneffectiveWhileTheRadioIsSetFor110WMobileOp", resourceCulture);
            }
        }
        
        public static string WarningChannelsWillBeConfiguredToMeetBrazilComplianceB1 {
            get {
                return ResourceManager.GetString("WarningChannelsWillBeConfiguredToMeetBrazilComplianceB1", resourceCulture);
            }
        }
        
        public static string WarningChannelsWillBeConfiguredToMeetBrazilComplianceK5 {
            get {
                return ResourceManager.GetString("WarningChannelsWillBeConfiguredToMeetBrazilComplianceK5", resourceCulture);
            }
        }
        
        public static string WarningConfigurationChangedToMeetBrazilComplianceConvOrP25 {
            get {
                return ResourceManager.GetString("WarningConfigurationChangedToMeetBrazilComplianceConvOrP25", resourceCulture);
            }
        }
        
        public static string WarningConfigurationChangedToMeetBrazilComplianceMpt {
            get {
                return ResourceManager.GetString("WarningConfigurationChangedToMeetBrazilComplianceMpt", resourceCulture);
            }
        }
        
        public static string WarningEncryptionHasNotBeenEnabled {
            get {
                return ResourceManager.GetString("WarningEncryptionHasNotBeenEnabled", resourceCulture);
            }
        }
        
        public static string WarningK5BandChannelsWillBeConfiguredToMeetFccOperationalRequirementsAllItinerantChannelsWillHaveThe {
            get {
                return ResourceManager.GetString("WarningK5BandChannelsWillBeConfiguredToMeetFccOperationalRequirementsAllItinerantChannelsWillHaveThe", resourceCulture);
            }
        }
        
        public static string WarningK5BandChannelsWillNotBeConfiguredToMeetFccOperationalRequirementsAnyRadioConfiguredWithTheseC {
            get {
                return ResourceManager.GetString("WarningK5BandChannelsWillNotBeConfiguredToMeetFccOperationalRequirementsAnyRadioConfiguredWithTheseC", resourceCulture);
            }
        }
        
        public static string Warnings {
            get {
                return ResourceManager.GetString("Warnings", resourceCulture);
            }
        }
        
        public static string WarningThisPortableDoesNotHaveLoneworkerMotiontiltCapabilityTheProgramOperationWillBeCancelled {
            get {
                return ResourceManager.GetString("WarningThisPortableDoesNotHaveLoneworkerMotiontiltCapabilityTheProgramOperationWillBeCancelled", resourceCulture);
            }
        }
        
        public static string WarningThisRadioDoesNotSupportConfigurationAsA110WMobileBecauseItHasTheWrongTransmitPowerLevelThePro {
            get {
                return ResourceManager.GetString("WarningThisRadioDoesNotSupportConfigurationAsA110WMobileBecauseItHasTheWrongTransmitPowerLevelThePro", resourceCulture);
            }
        }
        
        public static string WarningThisRadioDoesNotSupportConfigurationAsA110WMobileBecauseItIsOnTheWrongBandTheProgramOperation {
            get {
                return ResourceManager.GetString("WarningThisRadioDoesNotSupportConfigurationAsA110WMobileBecauseItIsOnTheWrongBandTheProgramOperation", resourceCulture);
            }
        }
        
        public static string WarningThisRadioIsConfiguredAsA110WMobileAndCanNotBeUnconfiguredByUncheckingTheConfigureAs110WRadioF {
            get {
                return ResourceManager.GetString("WarningThisRadioIsConfiguredAsA110WMobileAndCanNotBeUnconfiguredByUncheckingTheConfigureAs110WRadioF", resourceCulture);
            }
        }
        
        public static string WhereARadioNameIsUsedTheCombinedLengthOfTheRadioNameAndChannelOrGroupLabelMustBeLessThan_Tk0_Charact {
            get {
                return ResourceManager.GetString("WhereARadioNameIsUsedTheCombinedLengthOfTheRadioNameAndChannelOrGroupLabelMustBeLessThan_Tk0_Charact", resourceCulture);
            }
        }
        
        public static string WillBeIgnored {
            get {
                return ResourceManager.GetString("WillBeIgnored", resourceCulture);
            }
        }
        
        public static string WithinAZoneAtLeastOneVisibleScanGroupMustBeDefinedWhenAllChannelsAreHiddenThisChannelCannotBeHiddenU {
            get {
                return ResourceManager.GetString("WithinAZoneAtLeastOneVisibleScanGroupMustBeDefinedWhenAllChannelsAreHiddenThisChannelCannotBeHiddenU", resourceCulture);
            }
        }
        
        public static string Workgroup_Tk0_ {
            get {
                return ResourceManager.GetString("Workgroup_Tk0_", resourceCulture);
            }
        }
        
        public static string WorkgroupAssignmentsRequiresUseWorkgroupsUI {
            get {
                return ResourceManager.GetString("WorkgroupAssignmentsRequiresUseWorkgroupsUI", resourceCulture);
            }
        }
        
        public static string WorkgroupSubscriptionsToTheFollowingWillBeRemoved {
            get {
                return ResourceManager.GetString("WorkgroupSubscriptionsToTheFollowingWillBeRemoved", resourceCulture);
            }
        }
        
        public static string Yes {
            get {
                return ResourceManager.GetString("Yes", resourceCulture);
            }
        }
        
        public static string YesButton {
            get {
                return ResourceManager.GetString("YesButton", resourceCulture);
            }
        }
        
        public static string YouAreAttemptingToProgramARadioWithOlderFirmwareIfYouContinueThereWillBeDataLossDueToGreaterRestrict {
            get {
                return ResourceManager.GetString("YouAreAttemptingToProgramARadioWithOlderFirmwareIfYouContinueThereWillBeDataLossDueToGreaterRestrict", resourceCulture);
            }
        }
        
        public static string YouAreTryingToChangeTheMdcProtocolConstantsDoYouWantToProceed {
            get {
                return ResourceManager.GetString("YouAreTryingToChangeTheMdcProtocolConstantsDoYouWantToProceed", resourceCulture);
            }
        }
        
        public static string YouCannotAddANewTalkgroupListAsTheMaximumTalkgroupLimitOf_Tk0_AcrossAllTalkgroupListsHasBeenReached {
            get {
                return ResourceManager.GetString("YouCannotAddANewTalkgroupListAsTheMaximumTalkgroupLimitOf_Tk0_AcrossAllTalkgroupListsHasBeenReached", resourceCulture);
            }
        }
        
        public static string YouCannotAddATalkgroupAsTheMaximumTalkgroupLimitOf_Tk0_AcrossAllTalkgroupListsHasBeenReached {
            get {
                return ResourceManager.GetString("YouCannotAddATalkgroupAsTheMaximumTalkgroupLimitOf_Tk0_AcrossAllTalkgroupListsHasBeenReached", resourceCulture);
            }
        }
        
        public static string YouCannotAssign_ToMoreThanOneFunctionKey {
            get {
                return ResourceManager.GetString("YouCannotAssign_ToMoreThanOneFunctionKey", resourceCulture);
            }
        }
        
        public static string YouCanNotAssignPaSpeakerStatusToggleToMoreThanOneFunctionKey {
            get {
                return ResourceManager.GetString("YouCanNotAssignPaSpeakerStatusToggleToMoreThanOneFunctionKey", resourceCulture);
            }
        }
        
        public static string YouCanNotChangeTheNetworkThisChannelBelongsToBecauseItIsBeingUsedAsAnEmergencyDedicatedChannel {
            get {
                return ResourceManager.GetString("YouCanNotChangeTheNetworkThisChannelBelongsToBecauseItIsBeingUsedAsAnEmergencyDedicatedChannel", resourceCulture);
            }
        }
    }
}
