namespace TerminalSupportSoftwareResources.Properties {
    public partial class Resources {
        
        public static string TheSamePttPriorityHasBeenAssignedToMoreThanOnePtt {
            get {
                return ResourceManager.GetString("TheSamePttPriorityHasBeenAssignedToMoreThanOnePtt", resourceCulture);
            }
        }
        
        public static string TheScanGroupLabelMustBeUniqueWithinTheSetOfScanGroupLabelsForThisMptNetworkPleaseEnterADifferentLabe {
            get {
                return ResourceManager.GetString("TheScanGroupLabelMustBeUniqueWithinTheSetOfScanGroupLabelsForThisMptNetworkPleaseEnterADifferentLabe", resourceCulture);
            }
        }
        
        public static string TheScanTypeMustBeBackgroundInzoneOrTalkgroupToHaveSelectedInThePriorityScanFieldIfYouProceedThenPrio {
            get {
                return ResourceManager.GetString("TheScanTypeMustBeBackgroundInzoneOrTalkgroupToHaveSelectedInThePriorityScanFieldIfYouProceedThenPrio", resourceCulture);
            }
        }
        
        public static string TheScanTypeMustBeBackgroundToHaveSelectedInThePriorityScanFieldIfYouProceedThenPriorityScanWillBeSet {
            get {
                return ResourceManager.GetString("TheScanTypeMustBeBackgroundToHaveSelectedInThePriorityScanFieldIfYouProceedThenPriorityScanWillBeSet", resourceCulture);
            }
        }
        
        public static string TheSelectedChannelIsAnFccItinerantChannelTransmitOnHighPowerWillBeDisabledDoYouWishToContinue {
            get {
                return ResourceManager.GetString("TheSelectedChannelIsAnFccItinerantChannelTransmitOnHighPowerWillBeDisabledDoYouWishToContinue", resourceCulture);
            }
        }
        
        public static string TheSelectedTalkgroupListIsInUseByAnotherTrunkedProfileManagedByDifferentTaskKey {
            get {
                return ResourceManager.GetString("TheSelectedTalkgroupListIsInUseByAnotherTrunkedProfileManagedByDifferentTaskKey", resourceCulture);
            }
        }
        
        public static string TheSendOnPttMenuItemMustBeDisabledIfSendOnPttModeSetToIgnoreMenuOption {
            get {
                return ResourceManager.GetString("TheSendOnPttMenuItemMustBeDisabledIfSendOnPttModeSetToIgnoreMenuOption", resourceCulture);
            }
        }
        
        public static string TheSendOnPttMenuItemMustBeEnabledIfTheSendOnPttModeSetToStartupActivatedOrStartupDeact {
            get {
                return ResourceManager.GetString("TheSendOnPttMenuItemMustBeEnabledIfTheSendOnPttModeSetToStartupActivatedOrStartupDeact", resourceCulture);
            }
        }
        
        public static string TheSequenceLengthIsDifferentFromTheNumberOfRsSpecifiedInTheRxFormat_Tk0_TheRxFormatIs_Tk1_ {
            get {
                return ResourceManager.GetString("TheSequenceLengthIsDifferentFromTheNumberOfRsSpecifiedInTheRxFormat_Tk0_TheRxFormatIs_Tk1_", resourceCulture);
            }
        }
        
        public static string TheSignalLabelMustBeUniquePleaseEnterADifferentLabel {
            get {
                return ResourceManager.GetString("TheSignalLabelMustBeUniquePleaseEnterADifferentLabel", resourceCulture);
            }
        }
        
        public static string TheSpecifiedWorksheetDoesNotExistInThisSpreadsheet {
            get {
                return ResourceManager.GetString("TheSpecifiedWorksheetDoesNotExistInThisSpreadsheet", resourceCulture);
            }
        }
        
        public static string TheSpreadsheetContainsInvalidFleetConfigurationInformation_ {
            get {
                return ResourceManager.GetString("TheSpreadsheetContainsInvalidFleetConfigurationInformation_", resourceCulture);
            }
        }
        
        public static string TheSpreadsheetContainsInvalidFleetConfigurationInformationCheckThatAllColumnHeadersAreUnique {
            get {
                return ResourceManager.GetString("TheSpreadsheetContainsInvalidFleetConfigurationInformationCheckThatAllColumnHeadersAreUnique", resourceCulture);
            }
        }
        
        public static string TheStatusBurst_Tk0_InTheCallDiallingSequenceForSelcallSystem_Tk1_IsInvalidTheValueMustBeBetween0And1 {
            get {
                return ResourceManager.GetString("TheStatusBurst_Tk0_InTheCallDiallingSequenceForSelcallSystem_Tk1_IsInvalidTheValueMustBeBetween0And1", resourceCulture);
            }
        }
        
        public static string TheStatusBurst_Tk0_InTheCallDiallingSequenceForSelcallSystem_Tk1_IsInvalidTheValueMustBeBetween0And9 {
            get {
                return ResourceManager.GetString("TheStatusBurst_Tk0_InTheCallDiallingSequenceForSelcallSystem_Tk1_IsInvalidTheValueMustBeBetween0And9", resourceCulture);
            }
        }
        
        public static string TheStatusListSublistSizeCanNotBeLargerThenTheNumberOfItemsInTheStatusList {
            get {
                return ResourceManager.GetString("TheStatusListSublistSizeCanNotBeLargerThenTheNumberOfItemsInTheStatusList", resourceCulture);
            }
        }
        
        public static string TheStatusMessageMustBeUniqueWithinTheSetOfStatusMessagesForThisMptNetworkPleaseEnterADifferentMessag {
            get {
                return ResourceManager.GetString("TheStatusMessageMustBeUniqueWithinTheSetOfStatusMessagesForThisMptNetworkPleaseEnterADifferentMessag", resourceCulture);
            }
        }
        
        public static string TheStatusSBurstMustBeAtTheEndOfTheFormat {
            get {
                return ResourceManager.GetString("TheStatusSBurstMustBeAtTheEndOfTheFormat", resourceCulture);
            }
        }
        
        public static string TheStatusValue_Tk0_CannotBeUsedAsAControlStatusItIsInUseAsAStatusBurstForAnAniPresetSequencePleaseSel {
            get {
                return ResourceManager.GetString("TheStatusValue_Tk0_CannotBeUsedAsAControlStatusItIsInUseAsAStatusBurstForAnAniPresetSequencePleaseSel", resourceCulture);
            }
        }
        
        public static string TheStatusValue_Tk0_CannotBeUsedAsAControlStatusItIsInUseAsAStatusBurstForAnAutoacknowledgementPresetS {
            get {
                return ResourceManager.GetString("TheStatusValue_Tk0_CannotBeUsedAsAControlStatusItIsInUseAsAStatusBurstForAnAutoacknowledgementPresetS", resourceCulture);
            }
        }
        
        public static string TheStatusValue_Tk0_CannotBeUsedAsAControlStatusItIsInUseAsAStatusBurstForFixedFormatBurstsAndTheContr {
            get {
                return ResourceManager.GetString("TheStatusValue_Tk0_CannotBeUsedAsAControlStatusItIsInUseAsAStatusBurstForFixedFormatBurstsAndTheContr", resourceCulture);
            }
        }
        
        public static string TheStatusValue_Tk0_IsDisallowedAsItIsInUseAsAControlStatusOnThisSignallingSystem {
            get {
                return ResourceManager.GetString("TheStatusValue_Tk0_IsDisallowedAsItIsInUseAsAControlStatusOnThisSignallingSystem", resourceCulture);
            }
        }
        
        public static string TheStatusValue_Tk0_IsProhibitedAsItIsInUseForAControlStatusOnTheCurrentSignallingSystemThatIsNotEnab {
            get {
                return ResourceManager.GetString("TheStatusValue_Tk0_IsProhibitedAsItIsInUseForAControlStatusOnTheCurrentSignallingSystemThatIsNotEnab", resourceCulture);
            }
        }
        
        public static string TheStatusValueOnTheGpsTabOfTheDataParametersFormHasBeenResetToItsDefaultValue_Tk0_AsItWasOutsideOfTh {
            get {
                return ResourceManager.GetString("TheStatusValueOnTheGpsTabOfTheDataParametersFormHasBeenResetToItsDefaultValue_Tk0_AsItWasOutsideOfTh", resourceCulture);
            }
        }
        
        public static string TheStepMustBe_Tk0_SecondsInTheRangeOf_Tk1_To_Tk2_ {
            get {
                return ResourceManager.GetString("TheStepMustBe_Tk0_SecondsInTheRangeOf_Tk1_To_Tk2_", resourceCulture);
            }
        }
        
        public static string TheSyncSequenceMustBeAHexValueWithin0ToFfff {
            get {
                return ResourceManager.GetString("TheSyncSequenceMustBeAHexValueWithin0ToFfff", resourceCulture);
            }
        }
        
        public static string TheSyncSequenceMustBeDifferentToSyndSequenceOnMptDataParametersForm {
            get {
                return ResourceManager.GetString("TheSyncSequenceMustBeDifferentToSyndSequenceOnMptDataParametersForm", resourceCulture);
            }
        }
        
        public static string TheSyndSequenceMustBeAHexValueWithin0ToFfff {
            get {
                return ResourceManager.GetString("TheSyndSequenceMustBeAHexValueWithin0ToFfff", resourceCulture);
            }
        }
        
        public static string TheSyndSequenceMustBeDifferentToSyncSequenceOnNetworkIdentityForm {
            get {
                return ResourceManager.GetString("TheSyndSequenceMustBeDifferentToSyncSequenceOnNetworkIdentityForm", resourceCulture);
            }
        }
        
        public static string TheTalkgroupListAssignedToThisProfileIsInUseByAnotherTrunkedProfileManagedByDifferentTaskKey {
            get {
                return ResourceManager.GetString("TheTalkgroupListAssignedToThisProfileIsInUseByAnotherTrunkedProfileManagedByDifferentTaskKey", resourceCulture);
            }
        }
        
        public static string TheTapOutUnmuteConditionDataUnmutedIsNotValidForAnyModeOtherThanTrunkedIfYouContinueAnyTapOutUnmuteC {
            get {
                return ResourceManager.GetString("TheTapOutUnmuteConditionDataUnmutedIsNotValidForAnyModeOtherThanTrunkedIfYouContinueAnyTapOutUnmuteC", resourceCulture);
            }
        }
        
        public static string TheTargetDatabaseVersionOnlySupportsUpTo_ZonesPleaseDeleteTheExtraZones {
            get {
                return ResourceManager.GetString("TheTargetDatabaseVersionOnlySupportsUpTo_ZonesPleaseDeleteTheExtraZones", resourceCulture);
            }
        }
        
        public static string TheTotalNumberOf_Tk0_AllowedAcrossAllNetworksIs_Tk1_ {
            get {
                return ResourceManager.GetString("TheTotalNumberOf_Tk0_AllowedAcrossAllNetworksIs_Tk1_", resourceCulture);
            }
        }
        
        public static string TheTotalNumberOfChannelsAndScanGroupsExceeds {
            get {
                return ResourceManager.GetString("TheTotalNumberOfChannelsAndScanGroupsExceeds", resourceCulture);
            }
        }
        
        public static string TheTotalValueOf_Tk0_And_Tk1_MustBeLessThanOrEqualTo_Tk2_ {
            get {
                return ResourceManager.GetString("TheTotalValueOf_Tk0_And_Tk1_MustBeLessThanOrEqualTo_Tk2_", resourceCulture);
            }
        }
        
        public static string TheTrunkedChannelProfileLabelMustBeUniquePleaseEnterADifferentLabel {
            get {
                return ResourceManager.GetString("TheTrunkedChannelProfileLabelMustBeUniquePleaseEnterADifferentLabel", resourceCulture);
            }
        }
        
        public static string TheTxFrequencyForChannelBlock_Tk0__Tk1_AndItsTxSpacingMustHaveACommonDenominatorOf_Tk2_Khz {
            get {
                return ResourceManager.GetString("TheTxFrequencyForChannelBlock_Tk0__Tk1_AndItsTxSpacingMustHaveACommonDenominatorOf_Tk2_Khz", resourceCulture);
            }
        }
        
        public static string TheValueCanNotBeLessThan_Tk0__Tk1_ {
            get {
                return ResourceManager.GetString("TheValueCanNotBeLessThan_Tk0__Tk1_", resourceCulture);
            }
        }
        
        public static string TheValueEnteredIsOutsideTheAllowableRangeForThisBand_Tk0__Tk1_DoYouWantToContinueWithThisValue {
            get {
                return ResourceManager.GetString("TheValueEnteredIsOutsideTheAllowableRangeForThisBand_Tk0__Tk1_DoYouWantToContinueWithThisValue", resourceCulture);
            }
        }
        
        public static string TheValueEnteredIsOutsideTheAllowableRangesForThisBand_Tk0_Mhz {
            get {
                return ResourceManager.GetString("TheValueEnteredIsOutsideTheAllowableRangesForThisBand_Tk0_Mhz", resourceCulture);
            }
        }
        
        public static string TheValueEnteredIsOutsideTheAllowableRangesForThisBand_Tk0_MhzDoYouWishToContinueWithThisValue {
            get {
                return ResourceManager.GetString("TheValueEnteredIsOutsideTheAllowableRangesForThisBand_Tk0_MhzDoYouWishToContinueWithThisValue", resourceCulture);
            }
        }
        
        public static string TheValueEnteredWillCauseOneOrMoreChannelFrequenciesToFallOutsideOfTheAllowableRangeForThisBand_Tk0__ {
            get {
                return ResourceManager.GetString("TheValueEnteredWillCauseOneOrMoreChannelFrequenciesToFallOutsideOfTheAllowableRangeForThisBand_Tk0__", resourceCulture);
            }
        }
        
        public static string TheValueEnteredWillCauseOneOrMoreChannelRxFrequenciesToFallOutsideOfTheAllowableRangeForThisBand_Tk0 {
            get {
                return ResourceManager.GetString("TheValueEnteredWillCauseOneOrMoreChannelRxFrequenciesToFallOutsideOfTheAllowableRangeForThisBand_Tk0", resourceCulture);
            }
        }
        
        public static string TheValueEnteredWillCauseOneOrMoreChannelTxFrequenciesToFallOutsideOfTheAllowableRangeForThisBand_Tk0 {
            get {
                return ResourceManager.GetString("TheValueEnteredWillCauseOneOrMoreChannelTxFrequenciesToFallOutsideOfTheAllowableRangeForThisBand_Tk0", resourceCulture);
            }
        }
        
        public static string TheValueMustBe0OrInTheRange_Tk0__Tk1_ {
            get {
                return ResourceManager.GetString("TheValueMustBe0OrInTheRange_Tk0__Tk1_", resourceCulture);
            }
        }
        
        public static string TheValueMustBeGreaterThanOrEqualToThe_Tk0_ {
            get {
                return ResourceManager.GetString("TheValueMustBeGreaterThanOrEqualToThe_Tk0_", resourceCulture);
            }
        }
        
        public static string TheValueMustBeInEitherTheRange_Tk0__Tk1_Or_Tk2__Tk3_ {
            get {
                return ResourceManager.GetString("TheValueMustBeInEitherTheRange_Tk0__Tk1_Or_Tk2__Tk3_", resourceCulture);
            }
        }
        
        public static string TheValueMustBeInTheRange_Tk0__Tk1_ {
            get {
                return ResourceManager.GetString("TheValueMustBeInTheRange_Tk0__Tk1_", resourceCulture);
            }
        }
        
        public static string TheValueMustBeInTheRange_Tk0_To_Tk1_ {
            get {
                return ResourceManager.GetString("TheValueMustBeInTheRange_Tk0_To_Tk1_", resourceCulture);
            }
        }
        
        public static string TheValueMustBeInTheRange_Tk0_To_Tk1_Or_Tk2_ {
            get {
                return ResourceManager.GetString("TheValueMustBeInTheRange_Tk0_To_Tk1_Or_Tk2_", resourceCulture);
            }
        }
        
        public static string TheValueMustBeInTheRangeOf_Tk0_To_Tk1_InStepsOf_Tk2_Or_Tk3_To_Tk4_InStepsOf_Tk5_ {
            get {
                return ResourceManager.GetString("TheValueMustBeInTheRangeOf_Tk0_To_Tk1_InStepsOf_Tk2_Or_Tk3_To_Tk4_InStepsOf_Tk5_", resourceCulture);
            }
        }
        
        public static string TheValueOf_Tk0_CannotBeGreaterThan_Tk1_ {
            get {
                return ResourceManager.GetString("TheValueOf_Tk0_CannotBeGreaterThan_Tk1_", resourceCulture);
            }
        }
        
        public static string TheValueOf_Tk0_CannotBeGreaterThan_Tk1_ForThisFieldLengthAndWillBeResetToItsDefaultValue {
            get {
                return ResourceManager.GetString("TheValueOf_Tk0_CannotBeGreaterThan_Tk1_ForThisFieldLengthAndWillBeResetToItsDefaultValue", resourceCulture);
            }
        }
        
        public static string TheValueOf_Tk0_CannotBeGreaterThan_Tk1_ForThisTypeAndWillBeResetToItsDefaultValue {
            get {
                return ResourceManager.GetString("TheValueOf_Tk0_CannotBeGreaterThan_Tk1_ForThisTypeAndWillBeResetToItsDefaultValue", resourceCulture);
            }
        }
        
        public static string TheValueOf_Tk0_CannotExceedTheValueOf_Tk1_ {
            get {
                return ResourceManager.GetString("TheValueOf_Tk0_CannotExceedTheValueOf_Tk1_", resourceCulture);
            }
        }
        
        public static string TheValueOf_Tk0_IsGreaterThanThe_Tk1_InFleetItWillBeSetTo_Tk2_ {
            get {
                return ResourceManager.GetString("TheValueOf_Tk0_IsGreaterThanThe_Tk1_InFleetItWillBeSetTo_Tk2_", resourceCulture);
            }
        }
        
        public static string TheValueOf_Tk0_IsInvalidForThe_Tk1_ItWillBeSetTo_Tk2 {
            get {
                return ResourceManager.GetString("TheValueOf_Tk0_IsInvalidForThe_Tk1_ItWillBeSetTo_Tk2", resourceCulture);
            }
        }
        
        public static string TheValueOf_Tk0_IsTheSameAsTheValueOf_Tk1_SoYouWillNeverReceiveTheRmrCallYouShouldChangeOneOfTheseSeq {
            get {
                return ResourceManager.GetString("TheValueOf_Tk0_IsTheSameAsTheValueOf_Tk1_SoYouWillNeverReceiveTheRmrCallYouShouldChangeOneOfTheseSeq", resourceCulture);
            }
        }
        
        public static string TheValueOf_Tk0_WillBeSetTo_Tk1_BecauseItHasDifferentDigitsWithThe_Tk2_ {
            get {
                return ResourceManager.GetString("TheValueOf_Tk0_WillBeSetTo_Tk1_BecauseItHasDifferentDigitsWithThe_Tk2_", resourceCulture);
            }
        }
        
        public static string TheValueOfThe_Tk0_IsGreaterThanThe_Tk1_InFleetItWillBeSetTo_Tk2_TheMinValueWillBeSetTo_Tk3_ToMatch {
            get {
                return ResourceManager.GetString("TheValueOfThe_Tk0_IsGreaterThanThe_Tk1_InFleetItWillBeSetTo_Tk2_TheMinValueWillBeSetTo_Tk3_ToMatch", resourceCulture);
            }
        }
        
        public static string TheValueOfThe_Tk0_WillBeSetTo_Tk1_ToMatchTheNumberOfDigitsWithThe_Tk2_InFleetTheMinValueWillBeSetTo_ {
            get {
                return ResourceManager.GetString("TheValueOfThe_Tk0_WillBeSetTo_Tk1_ToMatchTheNumberOfDigitsWithThe_Tk2_InFleetTheMinValueWillBeSetTo_", resourceCulture);
            }
        }
        
        public static string TheValueOfTheStatusBurstMustBeBetween0And15OrVOrQTheTxFormatForSystem_Tk0_Is_Tk1_ {
            get {
                return ResourceManager.GetString("TheValueOfTheStatusBurstMustBeBetween0And15OrVOrQTheTxFormatForSystem_Tk0_Is_Tk1_", resourceCulture);
            }
        }
        
        public static string TheValueOfTheStatusBurstMustBeBetween0And99OrVOrQTheTxFormatForSystem_Tk0_Is_Tk1_ {
            get {
                return ResourceManager.GetString("TheValueOfTheStatusBurstMustBeBetween0And99OrVOrQTheTxFormatForSystem_Tk0_Is_Tk1_", resourceCulture);
            }
        }
        
        public static string TheValueYouHaveEnteredIndicatesThatTheEmergencyNumberIsWithinTheRadiosOwnFleetYouCanOnlyEnterAnMpt13 {
            get {
                return ResourceManager.GetString("TheValueYouHaveEnteredIndicatesThatTheEmergencyNumberIsWithinTheRadiosOwnFleetYouCanOnlyEnterAnMpt13", resourceCulture);
            }
        }
        
        public static string TheXoffAndXonCharactersMustNotBeTheSame {
            get {
                return ResourceManager.GetString("TheXoffAndXonCharactersMustNotBeTheSame", resourceCulture);
            }
        }
        
        public static string TheXonAndXoffCharactersMustNotBeTheSame {
            get {
                return ResourceManager.GetString("TheXonAndXoffCharactersMustNotBeTheSame", resourceCulture);
            }
        }
        
        public static string ThirdToneMonitorResetRequiresAtLeast4RsInTheRxFormat {
            get {
                return ResourceManager.GetString("ThirdToneMonitorResetRequiresAtLeast4RsInTheRxFormat", resourceCulture);
            }
        }
        
        public static string ThirdToneMonitorResetRequiresAtLeast4RsInTheRxFormatThirdToneMonitorResetWillNowBeUnchecked {
            get {
                return ResourceManager.GetString("ThirdToneMonitorResetRequiresAtLeast4RsInTheRxFormatThirdToneMonitorResetWillNowBeUnchecked", resourceCulture);
            }
        }
        
        public static string ThirdToneResetCanNotBeUsedWithThisOptionAndWillBeUntickedIfYouContinueDoYouWantToContinue {
            get {
                return ResourceManager.GetString("ThirdToneResetCanNotBeUsedWithThisOptionAndWillBeUntickedIfYouContinueDoYouWantToContinue", resourceCulture);
            }
        }
        
        public static string ThisAniListIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisAniListBeforeItCanBeDeleted {
            get {
                return ResourceManager.GetString("ThisAniListIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisAniListBeforeItCanBeDeleted", resourceCulture);
            }
        }
        
        public static string ThisAniSequenceCannotBeDeletedAtLeastOneNetworkUsingThisSignallingSystemHasEmergencyAniEnabledAnAniS {
            get {
                return ResourceManager.GetString("ThisAniSequenceCannotBeDeletedAtLeastOneNetworkUsingThisSignallingSystemHasEmergencyAniEnabledAnAniS", resourceCulture);
            }
        }
        
        public static string ThisAniSequenceCannotBeDeletedAtLeastOneNetworkUsingThisSignallingSystemHasSignallingOnPttPressOrSig {
            get {
                return ResourceManager.GetString("ThisAniSequenceCannotBeDeletedAtLeastOneNetworkUsingThisSignallingSystemHasSignallingOnPttPressOrSig", resourceCulture);
            }
        }
        
        public static string ThisAniSequenceCannotBeDeletedItIsBeingUsedOnADedicatedEmergencyChannelWhereEmergencyAniHasBeenSelec {
            get {
                return ResourceManager.GetString("ThisAniSequenceCannotBeDeletedItIsBeingUsedOnADedicatedEmergencyChannelWhereEmergencyAniHasBeenSelec", resourceCulture);
            }
        }
        
        public static string ThisAniSequenceCannotBeDeletedsignallingOnPttPressOrSignallingOnPttReleaseForThisProfileIsUsingThisS {
            get {
                return ResourceManager.GetString("ThisAniSequenceCannotBeDeletedsignallingOnPttPressOrSignallingOnPttReleaseForThisProfileIsUsingThisS", resourceCulture);
            }
        }
        
        public static string ThisAutoAcknowledgementSequenceCannotBeDeletedAtLeastOneNetworkUsingThisSignallingSystemHasAutoAckno {
            get {
                return ResourceManager.GetString("ThisAutoAcknowledgementSequenceCannotBeDeletedAtLeastOneNetworkUsingThisSignallingSystemHasAutoAckno", resourceCulture);
            }
        }
        
        public static string ThisBurstIsBeingUsedInOneOrMoreChannelPresetCallsOrAddressBookEntriesIfYouContinueThoseBurstsWillBeU {
            get {
                return ResourceManager.GetString("ThisBurstIsBeingUsedInOneOrMoreChannelPresetCallsOrAddressBookEntriesIfYouContinueThoseBurstsWillBeU", resourceCulture);
            }
        }
        
        public static string ThisBurstIsBeingUsedInOneOrMoreChannelPresetCallsOrAddressBookEntriesItCannotBeDeletedAtThisTime {
            get {
                return ResourceManager.GetString("ThisBurstIsBeingUsedInOneOrMoreChannelPresetCallsOrAddressBookEntriesItCannotBeDeletedAtThisTime", resourceCulture);
            }
        }
        
        public static string ThisCallIdIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisCallIdBeforeItCanBeDelete {
            get {
                return ResourceManager.GetString("ThisCallIdIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisCallIdBeforeItCanBeDelete", resourceCulture);
            }
        }
        
        public static string ThisCallListIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisCallListBeforeItC {
            get {
                return ResourceManager.GetString("ThisCallListIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisCallListBeforeItC", resourceCulture);
            }
        }
        
        public static string ThisCallListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToAddANewUnitIdInThisLis {
            get {
                return ResourceManager.GetString("ThisCallListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToAddANewUnitIdInThisLis", resourceCulture);
            }
        }
        
        public static string ThisCallListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToDeleteAUnitIdInThisLi {
            get {
                return ResourceManager.GetString("ThisCallListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToDeleteAUnitIdInThisLi", resourceCulture);
            }
        }
        
        public static string ThisCallListIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisCallListBeforeItCanBeDelete {
            get {
                return ResourceManager.GetString("ThisCallListIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisCallListBeforeItCanBeDelete", resourceCulture);
            }
        }
        
        public static string ThisChangeWillRequireYouToConfigureTheStartUpWorkgroupSubscriptions {
            get {
                return ResourceManager.GetString("ThisChangeWillRequireYouToConfigureTheStartUpWorkgroupSubscriptions", resourceCulture);
            }
        }
        
        public static string ThisChannel_IsInUseAsAPresetChannelToBeAccessedFromAFunctionKey_TheChannelCannotBeHiddenUnle {
            get {
                return ResourceManager.GetString("ThisChannel_IsInUseAsAPresetChannelToBeAccessedFromAFunctionKey_TheChannelCannotBeHiddenUnle", resourceCulture);
            }
        }
        
        public static string ThisChannel_IsInUseAsTheStartupChannelTheChannelCannotBeHiddenUnlessTheSettingsForStartupChannel {
            get {
                return ResourceManager.GetString("ThisChannel_IsInUseAsTheStartupChannelTheChannelCannotBeHiddenUnlessTheSettingsForStartupChannel", resourceCulture);
            }
        }
        
        public static string ThisChannelIsAMemberOfAnInZoneScanGroupYouMustRemoveItFromThisGroupBeforeItCanBeDeleted {
            get {
                return ResourceManager.GetString("ThisChannelIsAMemberOfAnInZoneScanGroupYouMustRemoveItFromThisGroupBeforeItCanBeDeleted", resourceCulture);
            }
        }
        
        public static string ThisChannelIsAMemberOfAtLeastOneScanGroupYouMustRemoveItFromAllScanGroupsBeforeItCanBeDeleted {
            get {
                return ResourceManager.GetString("ThisChannelIsAMemberOfAtLeastOneScanGroupYouMustRemoveItFromAllScanGroupsBeforeItCanBeDeleted", resourceCulture);
            }
        }
        
        public static string ThisChannelIsAMemberOfTheScanGroupsYouMustRemoveItFromTheScanGroupsBeforeItCanBeDeleted {
            get {
                return ResourceManager.GetString("ThisChannelIsAMemberOfTheScanGroupsYouMustRemoveItFromTheScanGroupsBeforeItCanBeDeleted", resourceCulture);
            }
        }
        
        public static string ThisChannelIsAProgrammableIoPresetOrHomeChannelAndCanNotBeDeleted {
            get {
                return ResourceManager.GetString("ThisChannelIsAProgrammableIoPresetOrHomeChannelAndCanNotBeDeleted", resourceCulture);
            }
        }
        
        public static string ThisChannelIsBeingUsedAsADedicatedEmergencyChannelAreYouSureYouWantToTurnOffTheTxPower {
            get {
                return ResourceManager.GetString("ThisChannelIsBeingUsedAsADedicatedEmergencyChannelAreYouSureYouWantToTurnOffTheTxPower", resourceCulture);
            }
        }
        
        public static string ThisChannelIsBeingUsedAsADedicatedEmergencyChannelDisableEmergencyTxOnHighPowerBeforeSettingToItiner {
            get {
                return ResourceManager.GetString("ThisChannelIsBeingUsedAsADedicatedEmergencyChannelDisableEmergencyTxOnHighPowerBeforeSettingToItiner", resourceCulture);
            }
        }
        
        public static string ThisChannelIsBeingUsedAsADialStringCantDelete {
            get {
                return ResourceManager.GetString("ThisChannelIsBeingUsedAsADialStringCantDelete", resourceCulture);
            }
        }
        
        public static string ThisChannelIsBeingUsedAsADialStringCantModify {
            get {
                return ResourceManager.GetString("ThisChannelIsBeingUsedAsADialStringCantModify", resourceCulture);
            }
        }
        
        public static string ThisChannelIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisChannelListBeforeItC {
            get {
                return ResourceManager.GetString("ThisChannelIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisChannelListBeforeItC", resourceCulture);
            }
        }
        
        public static string ThisChannelIsBeingUsedByAnAddressBookEntryYouMustRemoveReferencesToThisBeforeChangingProfile {
            get {
                return ResourceManager.GetString("ThisChannelIsBeingUsedByAnAddressBookEntryYouMustRemoveReferencesToThisBeforeChangingProfile", resourceCulture);
            }
        }
        
        public static string ThisChannelIsBeingUsedIn16WaySelectorToHideTheChannelRemoveItFrom16WaySelector {
            get {
                return ResourceManager.GetString("ThisChannelIsBeingUsedIn16WaySelectorToHideTheChannelRemoveItFrom16WaySelector", resourceCulture);
            }
        }
        
        public static string ThisChannelIsInUseAsADedicatedEmergencyChannelIfYouProceedTheEmergencyChannelTypeWillBeSetToCurrentD {
            get {
                return ResourceManager.GetString("ThisChannelIsInUseAsADedicatedEmergencyChannelIfYouProceedTheEmergencyChannelTypeWillBeSetToCurrentD", resourceCulture);
            }
        }
    }
}
