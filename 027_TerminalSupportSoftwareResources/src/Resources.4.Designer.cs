namespace TerminalSupportSoftwareResources.Properties {
    public partial class Resources {
        
        public static string ChangingThe_WillResetDmrSettingsToTheirDefaultsDoYouWishToContinue {
            get {
                return ResourceManager.GetString("ChangingThe_WillResetDmrSettingsToTheirDefaultsDoYouWishToContinue", resourceCulture);
            }
        }
        
        public static string ChangingTheDirectionWillCauseOneOrMoreFieldsToBeSetBackToTheirDefaultValuesDoYouWishToContinue {
            get {
                return ResourceManager.GetString("ChangingTheDirectionWillCauseOneOrMoreFieldsToBeSetBackToTheirDefaultValuesDoYouWishToContinue", resourceCulture);
            }
        }
        
        public static string ChangingTheGroupTypeForThisScanGroupShallRemoveTheInzoneScanGroupsAcrossAllTheZonesdoYouWishToContinu {
            get {
                return ResourceManager.GetString("ChangingTheGroupTypeForThisScanGroupShallRemoveTheInzoneScanGroupsAcrossAllTheZonesdoYouWishToContinu", resourceCulture);
            }
        }
        
        public static string ChangingTheModeSettingWillCauseOneOrMoreFieldsToBeSetBackToTheirDefaultValuesDoYouWishToContinue {
            get {
                return ResourceManager.GetString("ChangingTheModeSettingWillCauseOneOrMoreFieldsToBeSetBackToTheirDefaultValuesDoYouWishToContinue", resourceCulture);
            }
        }
        
        public static string ChangingTheNumberOfCCharactersInTheRxFormatWillInvalidateAniDecodeEntriesForAtLeastOneNetworkContinu {
            get {
                return ResourceManager.GetString("ChangingTheNumberOfCCharactersInTheRxFormatWillInvalidateAniDecodeEntriesForAtLeastOneNetworkContinu", resourceCulture);
            }
        }
        
        public static string ChangingTheScanTypeShallRemoveTheInzoneScanGroupsAcrossAllTheZonesAndResetThePriorityScanSettings_Tk0_ {
            get {
                return ResourceManager.GetString("ChangingTheScanTypeShallRemoveTheInzoneScanGroupsAcrossAllTheZonesAndResetThePriorityScanSettings_Tk0_", resourceCulture);
            }
        }
        
        public static string ChangingTheScanTypeWillUpdateTheExistingScanMembersInThisScanGroupDoYouWishToContinue {
            get {
                return ResourceManager.GetString("ChangingTheScanTypeWillUpdateTheExistingScanMembersInThisScanGroupDoYouWishToContinue", resourceCulture);
            }
        }
        
        public static string ChangingTheSignallingIdOfThisNetworkWillAlsoDeleteTheAniDecodeSequencesThatHaveBeenDefinedDoYouWishT {
            get {
                return ResourceManager.GetString("ChangingTheSignallingIdOfThisNetworkWillAlsoDeleteTheAniDecodeSequencesThatHaveBeenDefinedDoYouWishT", resourceCulture);
            }
        }
        
        public static string ChangingTheSignallingIdWillResetTheSignallingPresetsOnTheChannelsFormToNoneDoYouWantToContinue {
            get {
                return ResourceManager.GetString("ChangingTheSignallingIdWillResetTheSignallingPresetsOnTheChannelsFormToNoneDoYouWantToContinue", resourceCulture);
            }
        }
        
        public static string ChangingTheSignallingTypeOfThisNetworkWillAlsoDeleteTheAniDecodeSequencesThatHaveBeenDefinedDoYouWis {
            get {
                return ResourceManager.GetString("ChangingTheSignallingTypeOfThisNetworkWillAlsoDeleteTheAniDecodeSequencesThatHaveBeenDefinedDoYouWis", resourceCulture);
            }
        }
        
        public static string ChangingThisChannelIdWillCauseAllReferencesToItToBeUpdated_Tk0_DoYouWishToProceed {
            get {
                return ResourceManager.GetString("ChangingThisChannelIdWillCauseAllReferencesToItToBeUpdated_Tk0_DoYouWishToProceed", resourceCulture);
            }
        }
        
        public static string ChangingThisChannelIdWillResultInOneOrMoreNonApplicableChannelsBeingDeletedDoYouWishToProceed {
            get {
                return ResourceManager.GetString("ChangingThisChannelIdWillResultInOneOrMoreNonApplicableChannelsBeingDeletedDoYouWishToProceed", resourceCulture);
            }
        }
        
        public static string ChangingThisChannelIdWillResultInOneOrMoreNormalHuntChannelsAndorNonApplicableChannelsBeingAlteredOr {
            get {
                return ResourceManager.GetString("ChangingThisChannelIdWillResultInOneOrMoreNormalHuntChannelsAndorNonApplicableChannelsBeingAlteredOr", resourceCulture);
            }
        }
        
        public static string ChangingThisChannelIdWillResultInOneOrMoreNormalHuntChannelsBeingAlteredOrDeletedDoYouWishToProceed {
            get {
                return ResourceManager.GetString("ChangingThisChannelIdWillResultInOneOrMoreNormalHuntChannelsBeingAlteredOrDeletedDoYouWishToProceed", resourceCulture);
            }
        }
        
        public static string ChangingThisChannelNumberWillCauseAllReferencesToItToBeUpdated_Tk0_DoYouWishToProceed {
            get {
                return ResourceManager.GetString("ChangingThisChannelNumberWillCauseAllReferencesToItToBeUpdated_Tk0_DoYouWishToProceed", resourceCulture);
            }
        }
        
        public static string ChangingThisGroupIdWillCauseAllReferencesToItToBeUpdatedDoYouWishToProceed {
            get {
                return ResourceManager.GetString("ChangingThisGroupIdWillCauseAllReferencesToItToBeUpdatedDoYouWishToProceed", resourceCulture);
            }
        }
        
        public static string ChangingThisNetworkIdWillCauseAllReferencesToItToBeUpdatedDoYouWishToProceed {
            get {
                return ResourceManager.GetString("ChangingThisNetworkIdWillCauseAllReferencesToItToBeUpdatedDoYouWishToProceed", resourceCulture);
            }
        }
        
        public static string ChangingThisProfileTypeToTrunkingWillResultInTheMaximumControlChannelLimitBeingExceededPleaseDeleteA {
            get {
                return ResourceManager.GetString("ChangingThisProfileTypeToTrunkingWillResultInTheMaximumControlChannelLimitBeingExceededPleaseDeleteA", resourceCulture);
            }
        }
        
        public static string ChangingThisSettingIsIncompatibleWith110WMobileOperationDoYouWishToKeepTheNewSettingAndDisable110WMo {
            get {
                return ResourceManager.GetString("ChangingThisSettingIsIncompatibleWith110WMobileOperationDoYouWishToKeepTheNewSettingAndDisable110WMo", resourceCulture);
            }
        }
        
        public static string ChangingThisValueWillAlsoCauseTheBusyPrioritySampleTimeToChangeWhenTheTwoValuesAreTheSame {
            get {
                return ResourceManager.GetString("ChangingThisValueWillAlsoCauseTheBusyPrioritySampleTimeToChangeWhenTheTwoValuesAreTheSame", resourceCulture);
            }
        }
        
        public static string ChangingThisValueWillSet_Tk0_BackToNone_Tk1_DoYouStillWantToContinue {
            get {
                return ResourceManager.GetString("ChangingThisValueWillSet_Tk0_BackToNone_Tk1_DoYouStillWantToContinue", resourceCulture);
            }
        }
        
        public static string ChangingZonesWillResetSignallingForThisAddressBookEntryToNone {
            get {
                return ResourceManager.GetString("ChangingZonesWillResetSignallingForThisAddressBookEntryToNone", resourceCulture);
            }
        }
        
        public static string Channel {
            get {
                return ResourceManager.GetString("Channel", resourceCulture);
            }
        }
        
        public static string Channel_DoesNotHaveAnAniSequenceDefined_ChoosingThisChannelAsTheDedicatedEmergencyChannel {
            get {
                return ResourceManager.GetString("Channel_DoesNotHaveAnAniSequenceDefined_ChoosingThisChannelAsTheDedicatedEmergencyChannel", resourceCulture);
            }
        }
        
        public static string Channel_DoesNotSupport {
            get {
                return ResourceManager.GetString("Channel_DoesNotSupport", resourceCulture);
            }
        }
        
        public static string Channel_InZone_ {
            get {
                return ResourceManager.GetString("Channel_InZone_", resourceCulture);
            }
        }
        
        public static string Channel_InZone_DoesNotHaveAnAniSequenceDefinedToSelectThisChannelForTheDedicatedEmergencyCha {
            get {
                return ResourceManager.GetString("Channel_InZone_DoesNotHaveAnAniSequenceDefinedToSelectThisChannelForTheDedicatedEmergencyCha", resourceCulture);
            }
        }
        
        public static string Channel_InZone_DoesNotHaveAnEmergencySequenceDefinedAChannelMustHaveAnEmergencySequenceDefin {
            get {
                return ResourceManager.GetString("Channel_InZone_DoesNotHaveAnEmergencySequenceDefinedAChannelMustHaveAnEmergencySequenceDefin", resourceCulture);
            }
        }
        
        public static string Channel_InZone_DoesNotHaveAnEmergencySequenceDefinedAndCannotBeUsedAsADedicatedEmergencyChan {
            get {
                return ResourceManager.GetString("Channel_InZone_DoesNotHaveAnEmergencySequenceDefinedAndCannotBeUsedAsADedicatedEmergencyChan", resourceCulture);
            }
        }
        
        public static string Channel_InZone_HasBeenSetToNetwork_ {
            get {
                return ResourceManager.GetString("Channel_InZone_HasBeenSetToNetwork_", resourceCulture);
            }
        }
        
        public static string Channel_InZone_IsAssignedToThisNetworkAndIsInUseAsADedicatedEmergencyChannelButDoesNotHaveAn {
            get {
                return ResourceManager.GetString("Channel_InZone_IsAssignedToThisNetworkAndIsInUseAsADedicatedEmergencyChannelButDoesNotHaveAn", resourceCulture);
            }
        }
        
        public static string Channel_InZone_IsProgrammedToStartOnPowerUpIfYouProceedStartupChannelOrGroupWillBeSetToPrevi {
            get {
                return ResourceManager.GetString("Channel_InZone_IsProgrammedToStartOnPowerUpIfYouProceedStartupChannelOrGroupWillBeSetToPrevi", resourceCulture);
            }
        }
        
        public static string Channel_InZone_IsUsedInTheAddressBook_DoYouWantToRemoveTheAddressBookEntriesThatUseThisC {
            get {
                return ResourceManager.GetString("Channel_InZone_IsUsedInTheAddressBook_DoYouWantToRemoveTheAddressBookEntriesThatUseThisC", resourceCulture);
            }
        }
        
        public static string Channel_InZone_IsUsedInTheMptConventionalModePresets_DoYouWantToRemoveTheMptConventional {
            get {
                return ResourceManager.GetString("Channel_InZone_IsUsedInTheMptConventionalModePresets_DoYouWantToRemoveTheMptConventional", resourceCulture);
            }
        }
        
        public static string Channel_IsAScanGroupMemberHenceTheProfileCannotBeChangedToTerminalRepeater {
            get {
                return ResourceManager.GetString("Channel_IsAScanGroupMemberHenceTheProfileCannotBeChangedToTerminalRepeater", resourceCulture);
            }
        }
        
        public static string Channel_IsAScanGroupMemberHenceTheProfileCannotBeChangedToTrunking {
            get {
                return ResourceManager.GetString("Channel_IsAScanGroupMemberHenceTheProfileCannotBeChangedToTrunking", resourceCulture);
            }
        }
        
        public static string Channel_IsInUseAsADedicatedEmergencyChannelAndIsOnAChannelProfileUsingDtmfSignalling_TheChan {
            get {
                return ResourceManager.GetString("Channel_IsInUseAsADedicatedEmergencyChannelAndIsOnAChannelProfileUsingDtmfSignalling_TheChan", resourceCulture);
            }
        }
        
        public static string Channel_IsInUseAsADedicatedEmergencyChannelAndIsOnAChannelProfileUsingMdc1200Signalling_TheC {
            get {
                return ResourceManager.GetString("Channel_IsInUseAsADedicatedEmergencyChannelAndIsOnAChannelProfileUsingMdc1200Signalling_TheC", resourceCulture);
            }
        }
        
        public static string Channel_IsInUseAsADedicatedEmergencyChannelAndIsOnANetworkUsingSignalling_TheChannelMustHave {
            get {
                return ResourceManager.GetString("Channel_IsInUseAsADedicatedEmergencyChannelAndIsOnANetworkUsingSignalling_TheChannelMustHave", resourceCulture);
            }
        }
        
        public static string Channel_IsUsedAsAFailsoftChannelHenceTheProfileCannotBeChangedToTrunking {
            get {
                return ResourceManager.GetString("Channel_IsUsedAsAFailsoftChannelHenceTheProfileCannotBeChangedToTrunking", resourceCulture);
            }
        }
        
        public static string Channel_Tk0_ {
            get {
                return ResourceManager.GetString("Channel_Tk0_", resourceCulture);
            }
        }
        
        public static string ChannelDiallingAcrossZonesRequiresUniqueChannelgroupNumbersAcrossAllZonesADuplicateChannelgroupNumbe {
            get {
                return ResourceManager.GetString("ChannelDiallingAcrossZonesRequiresUniqueChannelgroupNumbersAcrossAllZonesADuplicateChannelgroupNumbe", resourceCulture);
            }
        }
        
        public static string ChannelLockStatus {
            get {
                return ResourceManager.GetString("ChannelLockStatus", resourceCulture);
            }
        }
        
        public static string ChannelNumberWillBeTruncatedZone {
            get {
                return ResourceManager.GetString("ChannelNumberWillBeTruncatedZone", resourceCulture);
            }
        }
        
        public static string ChannelProfile_Tk0_DoesNotExistOnRadio {
            get {
                return ResourceManager.GetString("ChannelProfile_Tk0_DoesNotExistOnRadio", resourceCulture);
            }
        }
        
        public static string ChannelProfile_Tk0_HasBeenChangedToUseTalkgroupSet_Tk1_ {
            get {
                return ResourceManager.GetString("ChannelProfile_Tk0_HasBeenChangedToUseTalkgroupSet_Tk1_", resourceCulture);
            }
        }
        
        public static string ChannelProfiles {
            get {
                return ResourceManager.GetString("ChannelProfiles", resourceCulture);
            }
        }
        
        public static string Channels {
            get {
                return ResourceManager.GetString("Channels", resourceCulture);
            }
        }
        
        public static string ChannelsAreMembersOfAnInzoneScanGroupBasedOnTheInzoneScanMemberFieldChannelsFormSetInzoneScanMemberT {
            get {
                return ResourceManager.GetString("ChannelsAreMembersOfAnInzoneScanGroupBasedOnTheInzoneScanMemberFieldChannelsFormSetInzoneScanMemberT", resourceCulture);
            }
        }
        
        public static string ChannelsMenuActionIsntSupportedOnTheScrollKeysInThisDatabaseVersionChangeTheScrollKeysActionToAnothe {
            get {
                return ResourceManager.GetString("ChannelsMenuActionIsntSupportedOnTheScrollKeysInThisDatabaseVersionChangeTheScrollKeysActionToAnothe", resourceCulture);
            }
        }
        
        public static string ChannelWithStart_Tk0_HasAStopWhichIsSmallerThenItsStart {
            get {
                return ResourceManager.GetString("ChannelWithStart_Tk0_HasAStopWhichIsSmallerThenItsStart", resourceCulture);
            }
        }
        
        public static string ChannelWithStart_Tk0_OverlapsWithAnotherBlock {
            get {
                return ResourceManager.GetString("ChannelWithStart_Tk0_OverlapsWithAnotherBlock", resourceCulture);
            }
        }
        
        public static string ChanngingScanTypeToVoteWillRemoveMembers {
            get {
                return ResourceManager.GetString("ChanngingScanTypeToVoteWillRemoveMembers", resourceCulture);
            }
        }
        
        public static string ChooseADifferentTxModeOrSignallingTypeAndTryAgain {
            get {
                return ResourceManager.GetString("ChooseADifferentTxModeOrSignallingTypeAndTryAgain", resourceCulture);
            }
        }
        
        public static string ChooseANewPasswordForKeyGeneration {
            get {
                return ResourceManager.GetString("ChooseANewPasswordForKeyGeneration", resourceCulture);
            }
        }
        
        public static string ClipboardBlocked {
            get {
                return ResourceManager.GetString("ClipboardBlocked", resourceCulture);
            }
        }
        
        public static string Code_Tk0_ {
            get {
                return ResourceManager.GetString("Code_Tk0_", resourceCulture);
            }
        }
        
        public static string CollapseAll {
            get {
                return ResourceManager.GetString("CollapseAll", resourceCulture);
            }
        }
        
        public static string ColumnAlreadyExists {
            get {
                return ResourceManager.GetString("ColumnAlreadyExists", resourceCulture);
            }
        }
        
        public static string ColumnMissingFromSpreadsheet {
            get {
                return ResourceManager.GetString("ColumnMissingFromSpreadsheet", resourceCulture);
            }
        }
        
        public static string ColumnType {
            get {
                return ResourceManager.GetString("ColumnType", resourceCulture);
            }
        }
        
        public static string CommandCannotBeUsedOnMultipleSelections {
            get {
                return ResourceManager.GetString("CommandCannotBeUsedOnMultipleSelections", resourceCulture);
            }
        }
        
        public static string ConfiguringStartOptionToChannelsGroupsSelectors_DMR {
            get {
                return ResourceManager.GetString("ConfiguringStartOptionToChannelsGroupsSelectors_DMR", resourceCulture);
            }
        }
        
        public static string ConfiguringStartupToChannelGroupOrSelectorsWillResetSelectorOperationsContinueQuery {
            get {
                return ResourceManager.GetString("ConfiguringStartupToChannelGroupOrSelectorsWillResetSelectorOperationsContinueQuery", resourceCulture);
            }
        }
        
        public static string Confirmation_AllChangesWillBeLost {
            get {
                return ResourceManager.GetString("Confirmation_AllChangesWillBeLost", resourceCulture);
            }
        }
        
        public static string Confirmation_ChangeLanguageRestart {
            get {
                return ResourceManager.GetString("Confirmation_ChangeLanguageRestart", resourceCulture);
            }
        }
        
        public static string Confirmation_ExpiredApplication {
            get {
                return ResourceManager.GetString("Confirmation_ExpiredApplication", resourceCulture);
            }
        }
        
        public static string Confirmation_FileUnsavedChanges {
            get {
                return ResourceManager.GetString("Confirmation_FileUnsavedChanges", resourceCulture);
            }
        }
        
        public static string Confirmation_FileUnsavedExitApplication {
            get {
                return ResourceManager.GetString("Confirmation_FileUnsavedExitApplication", resourceCulture);
            }
        }
        
        public static string Confirmation_FormUnsavedChanges {
            get {
                return ResourceManager.GetString("Confirmation_FormUnsavedChanges", resourceCulture);
            }
        }
        
        public static string Confirmation_ResetToDefaultUnsavedChanges {
            get {
                return ResourceManager.GetString("Confirmation_ResetToDefaultUnsavedChanges", resourceCulture);
            }
        }
        
        public static string ConfirmPasswordForFile {
            get {
                return ResourceManager.GetString("ConfirmPasswordForFile", resourceCulture);
            }
        }
        
        public static string ConnectedRadioBand_DoesNotMatchSelected {
            get {
                return ResourceManager.GetString("ConnectedRadioBand_DoesNotMatchSelected", resourceCulture);
            }
        }
        
        public static string ControlChannelList {
            get {
                return ResourceManager.GetString("ControlChannelList", resourceCulture);
            }
        }
        
        public static string ControlChannelListInUse {
            get {
                return ResourceManager.GetString("ControlChannelListInUse", resourceCulture);
            }
        }
        
        public static string ControlChannelLists {
            get {
                return ResourceManager.GetString("ControlChannelLists", resourceCulture);
            }
        }
        
        public static string ControlChannels {
            get {
                return ResourceManager.GetString("ControlChannels", resourceCulture);
            }
        }
        
        public static string ControlContextMenu_Copy {
            get {
                return ResourceManager.GetString("ControlContextMenu_Copy", resourceCulture);
            }
        }
        
        public static string ControlContextMenu_Cut {
            get {
                return ResourceManager.GetString("ControlContextMenu_Cut", resourceCulture);
            }
        }
        
        public static string ControlContextMenu_Paste {
            get {
                return ResourceManager.GetString("ControlContextMenu_Paste", resourceCulture);
            }
        }
        
        public static string ControlContextMenu_SelectAll {
            get {
                return ResourceManager.GetString("ControlContextMenu_SelectAll", resourceCulture);
            }
        }
        
        public static string ControlContextMenu_Undo {
            get {
                return ResourceManager.GetString("ControlContextMenu_Undo", resourceCulture);
            }
        }
        
        public static string ControlStatusRxLine1 {
            get {
                return ResourceManager.GetString("ControlStatusRxLine1", resourceCulture);
            }
        }
        
        public static string ControlStatusRxLine2 {
            get {
                return ResourceManager.GetString("ControlStatusRxLine2", resourceCulture);
            }
        }
        
        public static string ControlStatusRxLine3 {
            get {
                return ResourceManager.GetString("ControlStatusRxLine3", resourceCulture);
            }
        }
        
        public static string Conventional {
            get {
                return ResourceManager.GetString("Conventional", resourceCulture);
            }
        }
        
        public static string ConventionalAndTrunkedModes {
            get {
                return ResourceManager.GetString("ConventionalAndTrunkedModes", resourceCulture);
            }
        }
        
        public static string ConventionalChannelNoLongerExists {
            get {
                return ResourceManager.GetString("ConventionalChannelNoLongerExists", resourceCulture);
            }
        }
        
        public static string ConventionalGroupNoLongerExists {
            get {
                return ResourceManager.GetString("ConventionalGroupNoLongerExists", resourceCulture);
            }
        }
        
        public static string ConventionalLoneWorker {
            get {
                return ResourceManager.GetString("ConventionalLoneWorker", resourceCulture);
            }
        }
        
        public static string ConventionalMode {
            get {
                return ResourceManager.GetString("ConventionalMode", resourceCulture);
            }
        }
        
        public static string ConvFunctionKey {
            get {
                return ResourceManager.GetString("ConvFunctionKey", resourceCulture);
            }
        }
        
        public static string Copy {
            get {
                return ResourceManager.GetString("Copy", resourceCulture);
            }
        }
        
        public static string CorruptKey {
            get {
                return ResourceManager.GetString("CorruptKey", resourceCulture);
            }
        }
        
        public static string CorruptKeyFound {
            get {
                return ResourceManager.GetString("CorruptKeyFound", resourceCulture);
            }
        }
        
        public static string CouldNotAddAColumnToTheSpreadsheet {
            get {
                return ResourceManager.GetString("CouldNotAddAColumnToTheSpreadsheet", resourceCulture);
            }
        }
        
        public static string CouldNotChangeStateOfThisItemDueToChildrensValidations {
            get {
                return ResourceManager.GetString("CouldNotChangeStateOfThisItemDueToChildrensValidations", resourceCulture);
            }
        }
        
        public static string CouldNotInitialiseTier {
            get {
                return ResourceManager.GetString("CouldNotInitialiseTier", resourceCulture);
            }
        }
        
        public static string CouldNotLoadSpreadSheet {
            get {
                return ResourceManager.GetString("CouldNotLoadSpreadSheet", resourceCulture);
            }
        }
        
        public static string CouldNotReadSerialNumberFromRadio {
            get {
                return ResourceManager.GetString("CouldNotReadSerialNumberFromRadio", resourceCulture);
            }
        }
        
        public static string CrossbandHuntForceToggleOnFunctionKeyIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBefore {
            get {
                return ResourceManager.GetString("CrossbandHuntForceToggleOnFunctionKeyIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBefore", resourceCulture);
            }
        }
        
        public static string CrossbandRepeater {
            get {
                return ResourceManager.GetString("CrossbandRepeater", resourceCulture);
            }
        }
        
        public static string CrossNetworkRequiresAssignmentOnAnotherNetwork {
            get {
                return ResourceManager.GetString("CrossNetworkRequiresAssignmentOnAnotherNetwork", resourceCulture);
            }
        }
        
        public static string CtsAndRtsHardwareFlowControlLinesMustBeDefinedWhenCommandModeOrFfskOrThsdTransparentModeHardwareFlow {
            get {
                return ResourceManager.GetString("CtsAndRtsHardwareFlowControlLinesMustBeDefinedWhenCommandModeOrFfskOrThsdTransparentModeHardwareFlow", resourceCulture);
            }
        }
        
        public static string CtsAndRtsHardwareFlowControlLinesMustBeDefinedWhenHardwareFlowControlIsUsedInCommandModeTransparentM {
            get {
                return ResourceManager.GetString("CtsAndRtsHardwareFlowControlLinesMustBeDefinedWhenHardwareFlowControlIsUsedInCommandModeTransparentM", resourceCulture);
            }
        }
        
        public static string CtsControlDce {
            get {
                return ResourceManager.GetString("CtsControlDce", resourceCulture);
            }
        }
        
        public static string CtsControlDceReadyForNpd {
            get {
                return ResourceManager.GetString("CtsControlDceReadyForNpd", resourceCulture);
            }
        }
        
        public static string CtsFlowControlIsAlreadySetTo_Tk0_PleaseSelectAnotherPin {
            get {
                return ResourceManager.GetString("CtsFlowControlIsAlreadySetTo_Tk0_PleaseSelectAnotherPin", resourceCulture);
            }
        }
        
        public static string Cut {
            get {
                return ResourceManager.GetString("Cut", resourceCulture);
            }
        }
        
        public static string DataAcquisition_ {
            get {
                return ResourceManager.GetString("DataAcquisition_", resourceCulture);
            }
        }
        
        public static string DataAcquisitionProfileAlsoSetToNone {
            get {
                return ResourceManager.GetString("DataAcquisitionProfileAlsoSetToNone", resourceCulture);
            }
        }
        
        public static string DatabaseForm_Bits {
            get {
                return ResourceManager.GetString("DatabaseForm_Bits", resourceCulture);
            }
        }
        
        public static string DatabaseForm_Body {
            get {
                return ResourceManager.GetString("DatabaseForm_Body", resourceCulture);
            }
        }
        
        public static string DatabaseForm_Calibration {
            get {
                return ResourceManager.GetString("DatabaseForm_Calibration", resourceCulture);
            }
        }
        
        public static string DatabaseForm_CommPortNotAvailable {
            get {
                return ResourceManager.GetString("DatabaseForm_CommPortNotAvailable", resourceCulture);
            }
        }
        
        public static string DatabaseForm_ControlHeadDB {
            get {
                return ResourceManager.GetString("DatabaseForm_ControlHeadDB", resourceCulture);
            }
        }
        
        public static string DatabaseForm_DataTypeNotRecognised {
            get {
                return ResourceManager.GetString("DatabaseForm_DataTypeNotRecognised", resourceCulture);
            }
        }
        
        public static string DatabaseForm_FieldNameID {
            get {
                return ResourceManager.GetString("DatabaseForm_FieldNameID", resourceCulture);
            }
        }
        
        public static string DatabaseForm_FieldNumber {
            get {
                return ResourceManager.GetString("DatabaseForm_FieldNumber", resourceCulture);
            }
        }
        
        public static string DatabaseForm_Head {
            get {
                return ResourceManager.GetString("DatabaseForm_Head", resourceCulture);
            }
        }
        
        public static string DatabaseForm_IsNothingOrEmpty {
            get {
                return ResourceManager.GetString("DatabaseForm_IsNothingOrEmpty", resourceCulture);
            }
        }
        
        public static string DatabaseForm_MainTorsoDB {
            get {
                return ResourceManager.GetString("DatabaseForm_MainTorsoDB", resourceCulture);
            }
        }
        
        public static string DatabaseForm_MaxElems {
            get {
                return ResourceManager.GetString("DatabaseForm_MaxElems", resourceCulture);
            }
        }
        
        public static string DatabaseForm_MinElems {
            get {
                return ResourceManager.GetString("DatabaseForm_MinElems", resourceCulture);
            }
        }
        
        public static string DatabaseForm_NonNumericValue {
            get {
                return ResourceManager.GetString("DatabaseForm_NonNumericValue", resourceCulture);
            }
        }
        
        public static string DatabaseNotCapableOfMixedModeWithNoTrunkedChannels {
            get {
                return ResourceManager.GetString("DatabaseNotCapableOfMixedModeWithNoTrunkedChannels", resourceCulture);
            }
        }
        
        public static string DatabaseVersion {
            get {
                return ResourceManager.GetString("DatabaseVersion", resourceCulture);
            }
        }
        
        public static string DatabaseVersion_Tk0_IsInvalid {
            get {
                return ResourceManager.GetString("DatabaseVersion_Tk0_IsInvalid", resourceCulture);
            }
        }
        
        public static string DatabaseVersionNotAvailableCannotGenerateDataFiles {
            get {
                return ResourceManager.GetString("DatabaseVersionNotAvailableCannotGenerateDataFiles", resourceCulture);
            }
        }
        
        public static string DataCannotBeLoadedBecauseDatabaseCorruptionDetected {
            get {
                return ResourceManager.GetString("DataCannotBeLoadedBecauseDatabaseCorruptionDetected", resourceCulture);
            }
        }
        
        public static string DataCannotBeLoadedBecauseTierCannotBeRecognised {
            get {
                return ResourceManager.GetString("DataCannotBeLoadedBecauseTierCannotBeRecognised", resourceCulture);
            }
        }
        
        public static string DataParamsReportingIntervalFailValidation {
            get {
                return ResourceManager.GetString("DataParamsReportingIntervalFailValidation", resourceCulture);
            }
        }
        
        public static string DataUnmuted {
            get {
                return ResourceManager.GetString("DataUnmuted", resourceCulture);
            }
        }
        
        public static string DaysBeforeExpiry {
            get {
                return ResourceManager.GetString("DaysBeforeExpiry", resourceCulture);
            }
        }
        
        public static string DecrementChannel {
            get {
                return ResourceManager.GetString("DecrementChannel", resourceCulture);
            }
        }
        
        public static string DefaultGpsAssignmentForTheFollowingWillBeReset {
            get {
                return ResourceManager.GetString("DefaultGpsAssignmentForTheFollowingWillBeReset", resourceCulture);
            }
        }
        
        public static string Delete {
            get {
                return ResourceManager.GetString("Delete", resourceCulture);
            }
        }
        
        public static string DeleteAllEmptyPresetCallsForThisChannelAndContinue {
            get {
                return ResourceManager.GetString("DeleteAllEmptyPresetCallsForThisChannelAndContinue", resourceCulture);
            }
        }
        
        public static string DeleteAssociationWithThisField {
            get {
                return ResourceManager.GetString("DeleteAssociationWithThisField", resourceCulture);
            }
        }
        
        public static string DeleteSelectedColumns {
            get {
                return ResourceManager.GetString("DeleteSelectedColumns", resourceCulture);
            }
        }
        
        public static string DeleteSelectedRows {
            get {
                return ResourceManager.GetString("DeleteSelectedRows", resourceCulture);
            }
        }
        
        public static string DeletingChannel_WillCauseOneOrMoreTrunkedWorkgroupAssignmentsToBeDeleted {
            get {
                return ResourceManager.GetString("DeletingChannel_WillCauseOneOrMoreTrunkedWorkgroupAssignmentsToBeDeleted", resourceCulture);
            }
        }
        
        public static string DeletingScanGroup_WillCauseOneOrMoreTrunkedWorkgroupAssignmentsToBeDeleted {
            get {
                return ResourceManager.GetString("DeletingScanGroup_WillCauseOneOrMoreTrunkedWorkgroupAssignmentsToBeDeleted", resourceCulture);
            }
        }
        
        public static string DeletingSelected_Tk0_ {
            get {
                return ResourceManager.GetString("DeletingSelected_Tk0_", resourceCulture);
            }
        }
        
        public static string DeletingTheseAssignmentsWillAlsoChangeOtherData_Tk0_DoYouWishToContinue {
            get {
                return ResourceManager.GetString("DeletingTheseAssignmentsWillAlsoChangeOtherData_Tk0_DoYouWishToContinue", resourceCulture);
            }
        }
    }
}
