namespace TerminalSupportSoftwareResources.Properties {
    public partial class Resources {
        
        public static string The_Tk0_MustBeGreaterThan_Tk1_ {
            get {
                return ResourceManager.GetString("The_Tk0_MustBeGreaterThan_Tk1_", resourceCulture);
            }
        }
        
        public static string The_Tk0_MustBeInTheRange_Tk1_To_Tk2_When_Tk3_Is_Tk4_ {
            get {
                return ResourceManager.GetString("The_Tk0_MustBeInTheRange_Tk1_To_Tk2_When_Tk3_Is_Tk4_", resourceCulture);
            }
        }
        
        public static string The_Tk0_MustBeTo0BecauseThe_Tk1_IsZero {
            get {
                return ResourceManager.GetString("The_Tk0_MustBeTo0BecauseThe_Tk1_IsZero", resourceCulture);
            }
        }
        
        public static string The_Tk0_MustHaveAStepOf_Tk1_ {
            get {
                return ResourceManager.GetString("The_Tk0_MustHaveAStepOf_Tk1_", resourceCulture);
            }
        }
        
        public static string The_Tk0_MustHaveAStepOf_Tk1__Tk2_ {
            get {
                return ResourceManager.GetString("The_Tk0_MustHaveAStepOf_Tk1__Tk2_", resourceCulture);
            }
        }
        
        public static string The_Tk0_MustHaveAStepOf_Tk1_ToBeSupportedInTheTargetDatabaseVersion {
            get {
                return ResourceManager.GetString("The_Tk0_MustHaveAStepOf_Tk1_ToBeSupportedInTheTargetDatabaseVersion", resourceCulture);
            }
        }
        
        public static string The_Tk0_MustHaveAValue {
            get {
                return ResourceManager.GetString("The_Tk0_MustHaveAValue", resourceCulture);
            }
        }
        
        public static string The_Tk0_MustLieWithinTheApplicableFleetRangeForTheSpecifiedPrefix {
            get {
                return ResourceManager.GetString("The_Tk0_MustLieWithinTheApplicableFleetRangeForTheSpecifiedPrefix", resourceCulture);
            }
        }
        
        public static string The_Tk0_OnFirstRowMustBe_Tk1_ {
            get {
                return ResourceManager.GetString("The_Tk0_OnFirstRowMustBe_Tk1_", resourceCulture);
            }
        }
        
        public static string The_Tk0_WillBeSetTo0WhenTheCurrentFieldIs0 {
            get {
                return ResourceManager.GetString("The_Tk0_WillBeSetTo0WhenTheCurrentFieldIs0", resourceCulture);
            }
        }
        
        public static string The1343FleetMustBeAValueInTheRange_To_ItMayBeZeroIf {
            get {
                return ResourceManager.GetString("The1343FleetMustBeAValueInTheRange_To_ItMayBeZeroIf", resourceCulture);
            }
        }
        
        public static string TheActiveStateOfTheEnterEmergencyModeActionWhenAssignedToIoPinAux_Gpi2MustBeLow {
            get {
                return ResourceManager.GetString("TheActiveStateOfTheEnterEmergencyModeActionWhenAssignedToIoPinAux_Gpi2MustBeLow", resourceCulture);
            }
        }
        
        public static string TheActiveStateOfTheEnterEmergencyModeActionWhenAssignedToIoPinIop_Gpio7MustBeHigh {
            get {
                return ResourceManager.GetString("TheActiveStateOfTheEnterEmergencyModeActionWhenAssignedToIoPinIop_Gpio7MustBeHigh", resourceCulture);
            }
        }
        
        public static string TheActiveStateOfThePowerSenseIgnitionIoPinCannotBeLow {
            get {
                return ResourceManager.GetString("TheActiveStateOfThePowerSenseIgnitionIoPinCannotBeLow", resourceCulture);
            }
        }
        
        public static string TheAniSequenceForThisChannelCannotBeSetToNoneAtThisTimeTheChannelIsOnANetworkThatSpecifiesEmergencyC {
            get {
                return ResourceManager.GetString("TheAniSequenceForThisChannelCannotBeSetToNoneAtThisTimeTheChannelIsOnANetworkThatSpecifiesEmergencyC", resourceCulture);
            }
        }
        
        public static string TheAttachedRadioCannotBeProgrammedAsItDoesNotHaveReadwriteProtectionEnabledEitherSaveAnyChangesToFil {
            get {
                return ResourceManager.GetString("TheAttachedRadioCannotBeProgrammedAsItDoesNotHaveReadwriteProtectionEnabledEitherSaveAnyChangesToFil", resourceCulture);
            }
        }
        
        public static string TheBroadcastGroupRangeMustLieWithinTheGroupRange {
            get {
                return ResourceManager.GetString("TheBroadcastGroupRangeMustLieWithinTheGroupRange", resourceCulture);
            }
        }
        
        public static string TheCallStringCannotEndInTheTrailingCharactersWillBeRemoved {
            get {
                return ResourceManager.GetString("TheCallStringCannotEndInTheTrailingCharactersWillBeRemoved", resourceCulture);
            }
        }
        
        public static string TheCancelHoldDurationMustBeGreaterThanTheDuressHoldDuration {
            get {
                return ResourceManager.GetString("TheCancelHoldDurationMustBeGreaterThanTheDuressHoldDuration", resourceCulture);
            }
        }
        
        public static string TheChannel_DoesNotHaveACallerIdBurstDefinedYouMustDefineACallerIdBurstForThisChannelOrSetAllOfTh {
            get {
                return ResourceManager.GetString("TheChannel_DoesNotHaveACallerIdBurstDefinedYouMustDefineACallerIdBurstForThisChannelOrSetAllOfTh", resourceCulture);
            }
        }
        
        public static string TheChannel_DoesNotHaveARepeaterBurstDefinedYouMustDefineARepeaterBurstForThisChannelOrSetAllOfTh {
            get {
                return ResourceManager.GetString("TheChannel_DoesNotHaveARepeaterBurstDefinedYouMustDefineARepeaterBurstForThisChannelOrSetAllOfTh", resourceCulture);
            }
        }
        
        public static string TheChannel_DoesNotHaveATxCallBurstDefinedYouMustDefineATxCallBurstForThisChannelOrSetAllOfTheCha {
            get {
                return ResourceManager.GetString("TheChannel_DoesNotHaveATxCallBurstDefinedYouMustDefineATxCallBurstForThisChannelOrSetAllOfTheCha", resourceCulture);
            }
        }
        
        public static string TheChannelDisplayAndTheScanningIconCannotBeDisplayed {
            get {
                return ResourceManager.GetString("TheChannelDisplayAndTheScanningIconCannotBeDisplayed", resourceCulture);
            }
        }
        
        public static string TheChannelDisplayWillOverrideTheScanningIcon {
            get {
                return ResourceManager.GetString("TheChannelDisplayWillOverrideTheScanningIcon", resourceCulture);
            }
        }
        
        public static string TheChannelSelectedIsAnItinerantChannelIfYouContinueTxOnHighPowerWillBeDisabledDoYouWantToContinue {
            get {
                return ResourceManager.GetString("TheChannelSelectedIsAnItinerantChannelIfYouContinueTxOnHighPowerWillBeDisabledDoYouWantToContinue", resourceCulture);
            }
        }
        
        public static string TheChannelsFixedCallSequenceMustMatchTheTxFormat_Tk0_OneOrMoreBurstsRelatingToTheTxFormatAreCurrentl {
            get {
                return ResourceManager.GetString("TheChannelsFixedCallSequenceMustMatchTheTxFormat_Tk0_OneOrMoreBurstsRelatingToTheTxFormatAreCurrentl", resourceCulture);
            }
        }
        
        public static string TheChannelTypeCannotBeSetToDedicatedChannelForZone_AsAllChannelSAreHiddenInThisZonePleaseCreateAVisi {
            get {
                return ResourceManager.GetString("TheChannelTypeCannotBeSetToDedicatedChannelForZone_AsAllChannelSAreHiddenInThisZonePleaseCreateAVisi", resourceCulture);
            }
        }
        
        public static string TheChannelTypeCannotBeSetToDedicatedGroupForZone_AsThereIsNoGroupDefinedInThisZonePleaseCreateAGroup {
            get {
                return ResourceManager.GetString("TheChannelTypeCannotBeSetToDedicatedGroupForZone_AsThereIsNoGroupDefinedInThisZonePleaseCreateAGroup", resourceCulture);
            }
        }
        
        public static string TheChannelYouAreTryingToUseHas0Frequencies {
            get {
                return ResourceManager.GetString("TheChannelYouAreTryingToUseHas0Frequencies", resourceCulture);
            }
        }
        
        public static string TheChannelYouAreTryingToUseHasATxPowerSettingOfOffDoYouStillWantToUseTheChannel {
            get {
                return ResourceManager.GetString("TheChannelYouAreTryingToUseHasATxPowerSettingOfOffDoYouStillWantToUseTheChannel", resourceCulture);
            }
        }
        
        public static string TheCombinedLengthOfTheRadioNameAndAnyChannelOrGroupLabelMustBeLessThan_Tk0_CharactersOneOrMoreLabels {
            get {
                return ResourceManager.GetString("TheCombinedLengthOfTheRadioNameAndAnyChannelOrGroupLabelMustBeLessThan_Tk0_CharactersOneOrMoreLabels", resourceCulture);
            }
        }
        
        public static string TheControlStatusTypeMustBeUniqueThisTypeHasBeenUsedByControlStatusValue_Tk0__Tk1_DoYouWantToSwapThem {
            get {
                return ResourceManager.GetString("TheControlStatusTypeMustBeUniqueThisTypeHasBeenUsedByControlStatusValue_Tk0__Tk1_DoYouWantToSwapThem", resourceCulture);
            }
        }
        
        public static string TheCurrentConfigurationContainsOneOrMoreUnlicensedFeatures {
            get {
                return ResourceManager.GetString("TheCurrentConfigurationContainsOneOrMoreUnlicensedFeatures", resourceCulture);
            }
        }
        
        public static string TheCurrentConfigurationExceedsTheAvailableSpaceForLabelsOnThisRadioModel {
            get {
                return ResourceManager.GetString("TheCurrentConfigurationExceedsTheAvailableSpaceForLabelsOnThisRadioModel", resourceCulture);
            }
        }
        
        public static string TheCurrentNetworkDoesNotHaveAnyAniSequencesDefined_Tk0_SettingEmergencyChannelTypeToCurrentWillAlsoR {
            get {
                return ResourceManager.GetString("TheCurrentNetworkDoesNotHaveAnyAniSequencesDefined_Tk0_SettingEmergencyChannelTypeToCurrentWillAlsoR", resourceCulture);
            }
        }
        
        public static string TheCurrentNetworkDoesNotUseSelcallSignallingThereforeEmergencyCyclingCannotBeResetRemotelyConsiderUs {
            get {
                return ResourceManager.GetString("TheCurrentNetworkDoesNotUseSelcallSignallingThereforeEmergencyCyclingCannotBeResetRemotelyConsiderUs", resourceCulture);
            }
        }
        
        public static string TheCurrentNetworkIsDtmfAndBecauseDtmfCallsAreNotAcknowledgedTheCalloutSequenceWillBeSentIndefinitely {
            get {
                return ResourceManager.GetString("TheCurrentNetworkIsDtmfAndBecauseDtmfCallsAreNotAcknowledgedTheCalloutSequenceWillBeSentIndefinitely", resourceCulture);
            }
        }
        
        public static string TheCurrentNetworkIsMdc1200AndBecauseMdc1200CallsAreNotAcknowledgedTheCalloutSequenceWillBeSentIndefi {
            get {
                return ResourceManager.GetString("TheCurrentNetworkIsMdc1200AndBecauseMdc1200CallsAreNotAcknowledgedTheCalloutSequenceWillBeSentIndefi", resourceCulture);
            }
        }
        
        public static string TheCurrentNetworkIsUsingDtmfSignalling_Tk0_TheSignallingSystemMustHaveAtLeastOneAniSequence_Tk0_Defi {
            get {
                return ResourceManager.GetString("TheCurrentNetworkIsUsingDtmfSignalling_Tk0_TheSignallingSystemMustHaveAtLeastOneAniSequence_Tk0_Defi", resourceCulture);
            }
        }
        
        public static string TheCurrentNetworkIsUsingMdc1200SignallingTheSignallingSystemMustHaveItsAniSequenceDefinedForEmergenc {
            get {
                return ResourceManager.GetString("TheCurrentNetworkIsUsingMdc1200SignallingTheSignallingSystemMustHaveItsAniSequenceDefinedForEmergenc", resourceCulture);
            }
        }
        
        public static string TheCurrentNetworkIsUsingSelcallSignalling_Tk0_TheSignallingSystemMustHaveAtLeastOneAniSequence_Tk0_D {
            get {
                return ResourceManager.GetString("TheCurrentNetworkIsUsingSelcallSignalling_Tk0_TheSignallingSystemMustHaveAtLeastOneAniSequence_Tk0_D", resourceCulture);
            }
        }
        
        public static string TheDatabaseVersionYouAreTryingToSaveOrProgramDoesNotSupportTheMenuEntryGpsInfoItWillBeRemovedFromTheM {
            get {
                return ResourceManager.GetString("TheDatabaseVersionYouAreTryingToSaveOrProgramDoesNotSupportTheMenuEntryGpsInfoItWillBeRemovedFromTheM", resourceCulture);
            }
        }
        
        public static string TheDatabaseVersionYouAreTryingToSaveOrProgramDoesNotSupportTheMenuEntryRepeaterItWillBeRemov {
            get {
                return ResourceManager.GetString("TheDatabaseVersionYouAreTryingToSaveOrProgramDoesNotSupportTheMenuEntryRepeaterItWillBeRemov", resourceCulture);
            }
        }
        
        public static string TheDatabaseVersionYouAreTryingToSaveOrProgramDoesNotSupportTheMenuEntryRepeaterItWillBeRemovedFromTh {
            get {
                return ResourceManager.GetString("TheDatabaseVersionYouAreTryingToSaveOrProgramDoesNotSupportTheMenuEntryRepeaterItWillBeRemovedFromTh", resourceCulture);
            }
        }
        
        public static string TheDatabaseVersionYouAreTryingToSaveOrProgramOnlySupportsUpTo16GroupMembersPerTalkgroupAnd416GroupMe {
            get {
                return ResourceManager.GetString("TheDatabaseVersionYouAreTryingToSaveOrProgramOnlySupportsUpTo16GroupMembersPerTalkgroupAnd416GroupMe", resourceCulture);
            }
        }
        
        public static string TheDatabaseVersionYouAreTryingToSaveOrProgramOnlySupportsUpTo512ChannelsInTotaldeleteSomeChannelsToM {
            get {
                return ResourceManager.GetString("TheDatabaseVersionYouAreTryingToSaveOrProgramOnlySupportsUpTo512ChannelsInTotaldeleteSomeChannelsToM", resourceCulture);
            }
        }
        
        public static string TheDataMustBeSortedByTheFirstColumnBeforeYouCanAddInsertOrRepeatARecordDoYouWantToSortTheDataNow {
            get {
                return ResourceManager.GetString("TheDataMustBeSortedByTheFirstColumnBeforeYouCanAddInsertOrRepeatARecordDoYouWantToSortTheDataNow", resourceCulture);
            }
        }
        
        public static string TheDiallingSchemeSettingOfZveiWouldInvalidateAConventionalModePresetForTheMptNetworkPleaseRemoveTheC {
            get {
                return ResourceManager.GetString("TheDiallingSchemeSettingOfZveiWouldInvalidateAConventionalModePresetForTheMptNetworkPleaseRemoveTheC", resourceCulture);
            }
        }
        
        public static string TheDtmfSequenceCanNotStartOrEndWithAGap {
            get {
                return ResourceManager.GetString("TheDtmfSequenceCanNotStartOrEndWithAGap", resourceCulture);
            }
        }
        
        public static string TheDtmfSignallingSystemForThisChannelProfileDoesNotHaveAnAniSequencePleaseEnterAnAniSequenceBeforeAc {
            get {
                return ResourceManager.GetString("TheDtmfSignallingSystemForThisChannelProfileDoesNotHaveAnAniSequencePleaseEnterAnAniSequenceBeforeAc", resourceCulture);
            }
        }
        
        public static string TheDuressHoldDurationMustBeBetweenEmergencyAndCancelHoldTime {
            get {
                return ResourceManager.GetString("TheDuressHoldDurationMustBeBetweenEmergencyAndCancelHoldTime", resourceCulture);
            }
        }
        
        public static string TheEmergencyHoldDurationMustBeLessThanTheDuressHoldDuration {
            get {
                return ResourceManager.GetString("TheEmergencyHoldDurationMustBeLessThanTheDuressHoldDuration", resourceCulture);
            }
        }
        
        public static string TheEmergencySequenceForThisChannelCannotBeSetToNoneAtThisTimeTheChannelIsOnANetworkThatSpecifiesEmer {
            get {
                return ResourceManager.GetString("TheEmergencySequenceForThisChannelCannotBeSetToNoneAtThisTimeTheChannelIsOnANetworkThatSpecifiesEmer", resourceCulture);
            }
        }
        
        public static string TheEmergencySequenceForThisProfileCannotBeSetToNoneAsItIsBeingUsedByADedicatedEmergencyChannel {
            get {
                return ResourceManager.GetString("TheEmergencySequenceForThisProfileCannotBeSetToNoneAsItIsBeingUsedByADedicatedEmergencyChannel", resourceCulture);
            }
        }
        
        public static string TheFieldIsCurrentlyGreyedOutAndSoIsUnableToBeModified {
            get {
                return ResourceManager.GetString("TheFieldIsCurrentlyGreyedOutAndSoIsUnableToBeModified", resourceCulture);
            }
        }
        
        public static string TheFirstPartOfTheIpAddressShouldNotBeInTheRangeOf224239Inclusive {
            get {
                return ResourceManager.GetString("TheFirstPartOfTheIpAddressShouldNotBeInTheRangeOf224239Inclusive", resourceCulture);
            }
        }
        
        public static string TheFleetPartOfAnAnnDialledSequenceMustBeAValueWithinTheRange_Tk0_To_Tk1_OrTheValueWithinTheRange_Tk2 {
            get {
                return ResourceManager.GetString("TheFleetPartOfAnAnnDialledSequenceMustBeAValueWithinTheRange_Tk0_To_Tk1_OrTheValueWithinTheRange_Tk2", resourceCulture);
            }
        }
        
        public static string TheFleetPartOfAnAnnDialledSequenceMustBeAValueWithinTheRange0To9 {
            get {
                return ResourceManager.GetString("TheFleetPartOfAnAnnDialledSequenceMustBeAValueWithinTheRange0To9", resourceCulture);
            }
        }
        
        public static string TheFollowing_HaveLabelsThatAreTooLong {
            get {
                return ResourceManager.GetString("TheFollowing_HaveLabelsThatAreTooLong", resourceCulture);
            }
        }
        
        public static string TheFollowingAddressBookEntriesHaveInvalidMptData {
            get {
                return ResourceManager.GetString("TheFollowingAddressBookEntriesHaveInvalidMptData", resourceCulture);
            }
        }
        
        public static string TheFollowingChangesHaveBeenDetected {
            get {
                return ResourceManager.GetString("TheFollowingChangesHaveBeenDetected", resourceCulture);
            }
        }
        
        public static string TheFollowingColumnsFromTheSpreadSheetWereIgnored {
            get {
                return ResourceManager.GetString("TheFollowingColumnsFromTheSpreadSheetWereIgnored", resourceCulture);
            }
        }
        
        public static string TheFollowingConfigurationSettingsRequiredATrunkedNetwork {
            get {
                return ResourceManager.GetString("TheFollowingConfigurationSettingsRequiredATrunkedNetwork", resourceCulture);
            }
        }
        
        public static string TheFollowingCrossNetworkAssignmentsWillBeRemoved {
            get {
                return ResourceManager.GetString("TheFollowingCrossNetworkAssignmentsWillBeRemoved", resourceCulture);
            }
        }
        
        public static string TheFollowingEntriesRoleCouldNotBeResetDueToCausingDuplicateEntries {
            get {
                return ResourceManager.GetString("TheFollowingEntriesRoleCouldNotBeResetDueToCausingDuplicateEntries", resourceCulture);
            }
        }
        
        public static string TheFollowingFunctionKeySettingOfLoneWorkerIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBe {
            get {
                return ResourceManager.GetString("TheFollowingFunctionKeySettingOfLoneWorkerIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBe", resourceCulture);
            }
        }
        
        public static string TheFollowingFunctionKeySettingOfTalkgroupIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBef {
            get {
                return ResourceManager.GetString("TheFollowingFunctionKeySettingOfTalkgroupIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBef", resourceCulture);
            }
        }
        
        public static string TheFollowingFunctionKeySettingsOfDialPatchCallAndDialRadioCallAreNotSupportedInThisDatabaseVersionRec {
            get {
                return ResourceManager.GetString("TheFollowingFunctionKeySettingsOfDialPatchCallAndDialRadioCallAreNotSupportedInThisDatabaseVersionRec", resourceCulture);
            }
        }
        
        public static string TheFollowingFunctionKeySettingsOfDualBodyModeSingleBodyModeDualsingleBodyModeSwitchActiveRadioGpsDisp {
            get {
                return ResourceManager.GetString("TheFollowingFunctionKeySettingsOfDualBodyModeSingleBodyModeDualsingleBodyModeSwitchActiveRadioGpsDisp", resourceCulture);
            }
        }
        
        public static string TheFollowingHeadersAreMappedByConfigFileButAreMissingFromTheSpreadsheet {
            get {
                return ResourceManager.GetString("TheFollowingHeadersAreMappedByConfigFileButAreMissingFromTheSpreadsheet", resourceCulture);
            }
        }
        
        public static string TheFollowingListsAssignedToThisProfileAreProtectedAndMustBeChangedBeforeSaving_Tk0_Tk1_ {
            get {
                return ResourceManager.GetString("TheFollowingListsAssignedToThisProfileAreProtectedAndMustBeChangedBeforeSaving_Tk0_Tk1_", resourceCulture);
            }
        }
        
        public static string TheFollowingProfilesCouldNotBeUpdatedDueToTaskRestrictions {
            get {
                return ResourceManager.GetString("TheFollowingProfilesCouldNotBeUpdatedDueToTaskRestrictions", resourceCulture);
            }
        }
        
        public static string TheFollowingSerialNumbersAppearInTheSpreadsheetMoreThanOnce {
            get {
                return ResourceManager.GetString("TheFollowingSerialNumbersAppearInTheSpreadsheetMoreThanOnce", resourceCulture);
            }
        }
        
        public static string TheFollowingTalkgroupIdsAreOutsideTheRangesForThisTrunkingKey {
            get {
                return ResourceManager.GetString("TheFollowingTalkgroupIdsAreOutsideTheRangesForThisTrunkingKey", resourceCulture);
            }
        }
        
        public static string TheFollowingTalkgroupIdsExistInRadioButNotInXpa {
            get {
                return ResourceManager.GetString("TheFollowingTalkgroupIdsExistInRadioButNotInXpa", resourceCulture);
            }
        }
        
        public static string TheFollowingTalkgroupIdsExistInXpaButNotInRadio {
            get {
                return ResourceManager.GetString("TheFollowingTalkgroupIdsExistInXpaButNotInRadio", resourceCulture);
            }
        }
        
        public static string TheFormatMustNotStartOrEndWithAGap {
            get {
                return ResourceManager.GetString("TheFormatMustNotStartOrEndWithAGap", resourceCulture);
            }
        }
        
        public static string TheFreeFormatBurst_Tk0_InSelcallSystem_Tk1_HasAnInvalidGToneSequenceYouMustCorrectThisBurstToFollowT {
            get {
                return ResourceManager.GetString("TheFreeFormatBurst_Tk0_InSelcallSystem_Tk1_HasAnInvalidGToneSequenceYouMustCorrectThisBurstToFollowT", resourceCulture);
            }
        }
        
        public static string TheFreeFormatSequence_Tk0_AtPosition_Tk1_ContainsMoreThanEightConsecutiveGapsWithoutATonePleaseAddAS {
            get {
                return ResourceManager.GetString("TheFreeFormatSequence_Tk0_AtPosition_Tk1_ContainsMoreThanEightConsecutiveGapsWithoutATonePleaseAddAS", resourceCulture);
            }
        }
        
        public static string TheFreeFormatSequence_Tk0_AtPosition_Tk1_ContainsMoreThanTwelveConsecutiveTonesWithoutAGapPleaseAddA {
            get {
                return ResourceManager.GetString("TheFreeFormatSequence_Tk0_AtPosition_Tk1_ContainsMoreThanTwelveConsecutiveTonesWithoutAGapPleaseAddA", resourceCulture);
            }
        }
        
        public static string TheFrequencyRange1568Mhz375KhzAreReservedWorldwideForUseAsMaritimeDistressFrequenciesDoNotProgramTran {
            get {
                return ResourceManager.GetString("TheFrequencyRange1568Mhz375KhzAreReservedWorldwideForUseAsMaritimeDistressFrequenciesDoNotProgramTran", resourceCulture);
            }
        }
        
        public static string TheFrequencyRanges243Mhz5KhzAnd4060To4061MhzAreReservedWorldwideForUseByDistressBeaconsYouCannotProgr {
            get {
                return ResourceManager.GetString("TheFrequencyRanges243Mhz5KhzAnd4060To4061MhzAreReservedWorldwideForUseByDistressBeaconsYouCannotProgr", resourceCulture);
            }
        }
        
        public static string TheFunctionKeyActionActivateRepeaterisNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBeforeCo {
            get {
                return ResourceManager.GetString("TheFunctionKeyActionActivateRepeaterisNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBeforeCo", resourceCulture);
            }
        }
        
        public static string TheGroupAndIndividualRangesCannotOverlap {
            get {
                return ResourceManager.GetString("TheGroupAndIndividualRangesCannotOverlap", resourceCulture);
            }
        }
        
        public static string TheGroupAttributesMustBePermanentWhenUserGroupSelectIsDisabled {
            get {
                return ResourceManager.GetString("TheGroupAttributesMustBePermanentWhenUserGroupSelectIsDisabled", resourceCulture);
            }
        }
        
        public static string TheGroupAttributesMustBePermanentWhenUserGroupSelectIsDisabledSelectingYesWillSetThemToPermanent {
            get {
                return ResourceManager.GetString("TheGroupAttributesMustBePermanentWhenUserGroupSelectIsDisabledSelectingYesWillSetThemToPermanent", resourceCulture);
            }
        }
        
        public static string TheGroupVotingDisplayIndicatorCannotBeSetToSelectedTxCapturedChannel {
            get {
                return ResourceManager.GetString("TheGroupVotingDisplayIndicatorCannotBeSetToSelectedTxCapturedChannel", resourceCulture);
            }
        }
        
        public static string TheHighestNumberInFleetValueOf_Tk0_Record_Tk7_IsInvalidForAFleetTypeOf_Tk5_AndWhereDiallingSchemeIs_ {
            get {
                return ResourceManager.GetString("TheHighestNumberInFleetValueOf_Tk0_Record_Tk7_IsInvalidForAFleetTypeOf_Tk5_AndWhereDiallingSchemeIs_", resourceCulture);
            }
        }
        
        public static string TheInitiateCallChannelCanNotBeSetToLastCapturedWhenChannelToRespondOnIsSetToDefault {
            get {
                return ResourceManager.GetString("TheInitiateCallChannelCanNotBeSetToLastCapturedWhenChannelToRespondOnIsSetToDefault", resourceCulture);
            }
        }
        
        public static string TheInitiateCallChannelCanNotBeSetToLastFreeWhenRespondOnCapturedChannelIsSetToDefault {
            get {
                return ResourceManager.GetString("TheInitiateCallChannelCanNotBeSetToLastFreeWhenRespondOnCapturedChannelIsSetToDefault", resourceCulture);
            }
        }
        
        public static string TheInitiateCallChannelCanNotBeSetToLastFreeWhenScanGroupDisplayIndicatorIsSetToTxChannel {
            get {
                return ResourceManager.GetString("TheInitiateCallChannelCanNotBeSetToLastFreeWhenScanGroupDisplayIndicatorIsSetToTxChannel", resourceCulture);
            }
        }
        
        public static string TheInitiateCallChannelCanOnlyBeSetToSelectedForAScanTypeOfBackground {
            get {
                return ResourceManager.GetString("TheInitiateCallChannelCanOnlyBeSetToSelectedForAScanTypeOfBackground", resourceCulture);
            }
        }
        
        public static string TheInitiateCallChannelCanOnlyBeSetToSelectedForAScanTypeOfBackgroundInzoneOrTalkgroup {
            get {
                return ResourceManager.GetString("TheInitiateCallChannelCanOnlyBeSetToSelectedForAScanTypeOfBackgroundInzoneOrTalkgroup", resourceCulture);
            }
        }
        
        public static string TheIntertoneGapPeriodMustBeLessThanTheIntertoneTxHoldTime {
            get {
                return ResourceManager.GetString("TheIntertoneGapPeriodMustBeLessThanTheIntertoneTxHoldTime", resourceCulture);
            }
        }
        
        public static string TheIntertoneTxHoldTimeMustBeGreaterThanTheIntertoneGapPeriod {
            get {
                return ResourceManager.GetString("TheIntertoneTxHoldTimeMustBeGreaterThanTheIntertoneGapPeriod", resourceCulture);
            }
        }
        
        public static string TheKey_Tk0_HasNoRemainingProgramsCannotProgramDevice {
            get {
                return ResourceManager.GetString("TheKey_Tk0_HasNoRemainingProgramsCannotProgramDevice", resourceCulture);
            }
        }
        
        public static string TheKey_Tk0_HasOnly_Tk1_DaysBeforeItExpires {
            get {
                return ResourceManager.GetString("TheKey_Tk0_HasOnly_Tk1_DaysBeforeItExpires", resourceCulture);
            }
        }
        
        public static string TheKey_Tk0_HasOnly_Tk1_ProgramsRemaining {
            get {
                return ResourceManager.GetString("TheKey_Tk0_HasOnly_Tk1_ProgramsRemaining", resourceCulture);
            }
        }
        
        public static string TheLabel_Tk0_HasBeenUsedAsAStatusLabelOrADigitalOutputControlStatusLabelPleaseEnterAUniqueLabelForTh {
            get {
                return ResourceManager.GetString("TheLabel_Tk0_HasBeenUsedAsAStatusLabelOrADigitalOutputControlStatusLabelPleaseEnterAUniqueLabelForTh", resourceCulture);
            }
        }
        
        public static string TheLabelForAChannelPresetCallMustBeWithinThe_Tk0_ListOfLabelsForPresetCallsForThatChannel_Tk0_Please {
            get {
                return ResourceManager.GetString("TheLabelForAChannelPresetCallMustBeWithinThe_Tk0_ListOfLabelsForPresetCallsForThatChannel_Tk0_Please", resourceCulture);
            }
        }
        
        public static string TheLabelForANetworkPresetCallMustBeUnique_Tk0_WithinTheLabelsForPresetCallsForThatNetwork_Tk0_Please {
            get {
                return ResourceManager.GetString("TheLabelForANetworkPresetCallMustBeUnique_Tk0_WithinTheLabelsForPresetCallsForThatNetwork_Tk0_Please", resourceCulture);
            }
        }
        
        public static string TheLastPrefixStopValueWillBeSetToTheMaximumValue_Tk0_ {
            get {
                return ResourceManager.GetString("TheLastPrefixStopValueWillBeSetToTheMaximumValue_Tk0_", resourceCulture);
            }
        }
        
        public static string TheLeadMustBe7WhenTheFleetSizeIs_Tk0_Or_Tk1_ {
            get {
                return ResourceManager.GetString("TheLeadMustBe7WhenTheFleetSizeIs_Tk0_Or_Tk1_", resourceCulture);
            }
        }
    }
}
