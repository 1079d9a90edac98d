namespace TerminalSupportSoftwareResources.Properties {
    public partial class Resources {
        
        public static string TheLeadMustBeWithinTheRangeOf7To9WhenTheFleetSizeIs_Tk0_ {
            get {
                return ResourceManager.GetString("TheLeadMustBeWithinTheRangeOf7To9WhenTheFleetSizeIs_Tk0_", resourceCulture);
            }
        }
        
        public static string TheLeadWillBeSetTo7BecauseTheFleetSizeIs_Tk0_ {
            get {
                return ResourceManager.GetString("TheLeadWillBeSetTo7BecauseTheFleetSizeIs_Tk0_", resourceCulture);
            }
        }
        
        public static string TheLengthOfOneOrMore_Tk0_ForSignallingSystem_Tk1_IsDifferentFromTheNumberOf_Tk2_SSpecifiedInTheTxFor {
            get {
                return ResourceManager.GetString("TheLengthOfOneOrMore_Tk0_ForSignallingSystem_Tk1_IsDifferentFromTheNumberOf_Tk2_SSpecifiedInTheTxFor", resourceCulture);
            }
        }
        
        public static string TheLengthOfThe_Tk0_InTheCallDiallingSequenceForSelcallSystem_Tk1_DoesNotMatchTheNumberOf_Tk2_Charact {
            get {
                return ResourceManager.GetString("TheLengthOfThe_Tk0_InTheCallDiallingSequenceForSelcallSystem_Tk1_DoesNotMatchTheNumberOf_Tk2_Charact", resourceCulture);
            }
        }
        
        public static string TheLengthOfThe_Tk0_SequencesIsDifferentFromTheNumberOfRsSpecifiedInTheRxFormatTheRxFormatIs_Tk1_ {
            get {
                return ResourceManager.GetString("TheLengthOfThe_Tk0_SequencesIsDifferentFromTheNumberOfRsSpecifiedInTheRxFormatTheRxFormatIs_Tk1_", resourceCulture);
            }
        }
        
        public static string TheLengthOfTheBurstIsDifferentToTheNumberOf_Tk0_SInTheTxFormatTheTxFormatForSystem_Tk1_Is_Tk2_ {
            get {
                return ResourceManager.GetString("TheLengthOfTheBurstIsDifferentToTheNumberOf_Tk0_SInTheTxFormatTheTxFormatForSystem_Tk1_Is_Tk2_", resourceCulture);
            }
        }
        
        public static string TheLengthOfTheBurstIsDifferentToTheNumberOfBsInTheTxFormat_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_ {
            get {
                return ResourceManager.GetString("TheLengthOfTheBurstIsDifferentToTheNumberOfBsInTheTxFormat_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_", resourceCulture);
            }
        }
        
        public static string TheLengthOfTheBurstIsDifferentToTheNumberOfCsInTheTxFormat_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_ {
            get {
                return ResourceManager.GetString("TheLengthOfTheBurstIsDifferentToTheNumberOfCsInTheTxFormat_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_", resourceCulture);
            }
        }
        
        public static string TheLengthOfTheBurstIsDifferentToTheNumberOfRsInTheTxFormat_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_ {
            get {
                return ResourceManager.GetString("TheLengthOfTheBurstIsDifferentToTheNumberOfRsInTheTxFormat_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_", resourceCulture);
            }
        }
        
        public static string TheMaximumAreaFieldLengthInANationalNetworkIs9 {
            get {
                return ResourceManager.GetString("TheMaximumAreaFieldLengthInANationalNetworkIs9", resourceCulture);
            }
        }
        
        public static string TheMaximumAreaFieldLengthInARegionalNetworkIs_Tk0_ {
            get {
                return ResourceManager.GetString("TheMaximumAreaFieldLengthInARegionalNetworkIs_Tk0_", resourceCulture);
            }
        }
        
        public static string TheMaximumAreaZoneAndSilFieldLengthsInARegionalNetworkAre_Tk0_IfYouProceedTheseFieldsAndAcquisitionD {
            get {
                return ResourceManager.GetString("TheMaximumAreaZoneAndSilFieldLengthsInARegionalNetworkAre_Tk0_IfYouProceedTheseFieldsAndAcquisitionD", resourceCulture);
            }
        }
        
        public static string TheMaximumLengthAllowedForABurstOf_Tk0_InTheTxOrRxFormatIs12Characters {
            get {
                return ResourceManager.GetString("TheMaximumLengthAllowedForABurstOf_Tk0_InTheTxOrRxFormatIs12Characters", resourceCulture);
            }
        }
        
        public static string TheMaximumLengthAllowedForABurstOfSInTheTxOrRxFormatIs2Characters {
            get {
                return ResourceManager.GetString("TheMaximumLengthAllowedForABurstOfSInTheTxOrRxFormatIs2Characters", resourceCulture);
            }
        }
        
        public static string TheMaximumLengthAllowedForAGapInTheTxOrRxFormatIs8Characters {
            get {
                return ResourceManager.GetString("TheMaximumLengthAllowedForAGapInTheTxOrRxFormatIs8Characters", resourceCulture);
            }
        }
        
        public static string TheMaximumNumberOf_Tk0_AllowedForThe_Tk1_Is_Tk2_ {
            get {
                return ResourceManager.GetString("TheMaximumNumberOf_Tk0_AllowedForThe_Tk1_Is_Tk2_", resourceCulture);
            }
        }
        
        public static string TheMaximumNumberOf_Tk0_AllowedForThe_Tk1_Is_Tk2_NoFurtherZonesMayBeAdded {
            get {
                return ResourceManager.GetString("TheMaximumNumberOf_Tk0_AllowedForThe_Tk1_Is_Tk2_NoFurtherZonesMayBeAdded", resourceCulture);
            }
        }
        
        public static string TheMaximumNumberOf_Tk0_AllowedInThe_Tk1_Is_Tk2_ {
            get {
                return ResourceManager.GetString("TheMaximumNumberOf_Tk0_AllowedInThe_Tk1_Is_Tk2_", resourceCulture);
            }
        }
        
        public static string TheMaximumNumberOfLocalPresetsIs100NoMoreChannelPresetCallsCanBeAddedDueToTheNumberOfChannelPresetsN {
            get {
                return ResourceManager.GetString("TheMaximumNumberOfLocalPresetsIs100NoMoreChannelPresetCallsCanBeAddedDueToTheNumberOfChannelPresetsN", resourceCulture);
            }
        }
        
        public static string TheMaximumNumberOfLocalPresetsIs100NoMoreNetworkPresetCallsCanBeAddedDueToTheNumberOfChannelPresetsN {
            get {
                return ResourceManager.GetString("TheMaximumNumberOfLocalPresetsIs100NoMoreNetworkPresetCallsCanBeAddedDueToTheNumberOfChannelPresetsN", resourceCulture);
            }
        }
        
        public static string TheMaximumNumberOfLocalPresetsIs100NoMorePatchCallsCanBeAddedDueToTheNumberOfChannelPresetsNetworkPr {
            get {
                return ResourceManager.GetString("TheMaximumNumberOfLocalPresetsIs100NoMorePatchCallsCanBeAddedDueToTheNumberOfChannelPresetsNetworkPr", resourceCulture);
            }
        }
        
        public static string TheMaximumNumberOfLocalPresetsIs100NoMoreSelcallNetworkPresetCallsCanBeAddedDueToTheNumberOfChannelP {
            get {
                return ResourceManager.GetString("TheMaximumNumberOfLocalPresetsIs100NoMoreSelcallNetworkPresetCallsCanBeAddedDueToTheNumberOfChannelP", resourceCulture);
            }
        }
        
        public static string TheMaximumNumberOfNumbersAllowedInPhoneCallListsIs_Tk0_ {
            get {
                return ResourceManager.GetString("TheMaximumNumberOfNumbersAllowedInPhoneCallListsIs_Tk0_", resourceCulture);
            }
        }
        
        public static string TheMaximumNumberOfRadioIdsAllowedInCallListsIs_Tk0_ {
            get {
                return ResourceManager.GetString("TheMaximumNumberOfRadioIdsAllowedInCallListsIs_Tk0_", resourceCulture);
            }
        }
        
        public static string TheMaximumNumberOfScanGroupMembersAllowedAcrossAllScanGroupsIs_Tk0_ {
            get {
                return ResourceManager.GetString("TheMaximumNumberOfScanGroupMembersAllowedAcrossAllScanGroupsIs_Tk0_", resourceCulture);
            }
        }
        
        public static string TheMaximumNumberOfScanGroupMembersAllowedAcrossAllScanGroupsIs_Tk0_NoMoreScanGroupsCanBeAddedUnlessO {
            get {
                return ResourceManager.GetString("TheMaximumNumberOfScanGroupMembersAllowedAcrossAllScanGroupsIs_Tk0_NoMoreScanGroupsCanBeAddedUnlessO", resourceCulture);
            }
        }
        
        public static string TheMaximumNumberOfScanGroupMembersAllowedInAScanGroupIs_Tk0_ {
            get {
                return ResourceManager.GetString("TheMaximumNumberOfScanGroupMembersAllowedInAScanGroupIs_Tk0_", resourceCulture);
            }
        }
        
        public static string TheMaximumNumberOfScanGroupMembersAllowedInAScanGroupIsSetTo_Tk0_ {
            get {
                return ResourceManager.GetString("TheMaximumNumberOfScanGroupMembersAllowedInAScanGroupIsSetTo_Tk0_", resourceCulture);
            }
        }
        
        public static string TheMaximumNumberOfSiteIdsAllowedInSiteListsIs_Tk0_ {
            get {
                return ResourceManager.GetString("TheMaximumNumberOfSiteIdsAllowedInSiteListsIs_Tk0_", resourceCulture);
            }
        }
        
        public static string TheMaximumNumberOfZonesAllowedIs_Tk0_ {
            get {
                return ResourceManager.GetString("TheMaximumNumberOfZonesAllowedIs_Tk0_", resourceCulture);
            }
        }
        
        public static string TheMaximumSilFieldLengthInANationalNetworkIs9 {
            get {
                return ResourceManager.GetString("TheMaximumSilFieldLengthInANationalNetworkIs9", resourceCulture);
            }
        }
        
        public static string TheMaximumSilFieldLengthInARegionalNetworkIs_Tk0_ {
            get {
                return ResourceManager.GetString("TheMaximumSilFieldLengthInARegionalNetworkIs_Tk0_", resourceCulture);
            }
        }
        
        public static string TheMaximumZoneFieldLengthInANationalNetworkIs9 {
            get {
                return ResourceManager.GetString("TheMaximumZoneFieldLengthInANationalNetworkIs9", resourceCulture);
            }
        }
        
        public static string TheMaximumZoneFieldLengthInARegionalNetworkIs_Tk0_ {
            get {
                return ResourceManager.GetString("TheMaximumZoneFieldLengthInARegionalNetworkIs_Tk0_", resourceCulture);
            }
        }
        
        public static string TheMenuAndFunctionKeysCannotBeSetToPhoneCallUnlessOneTrunkedNetworkHasPhoneCallSet {
            get {
                return ResourceManager.GetString("TheMenuAndFunctionKeysCannotBeSetToPhoneCallUnlessOneTrunkedNetworkHasPhoneCallSet", resourceCulture);
            }
        }
        
        public static string TheMicPttAudioSourceHasBeenResetFrom_To_ {
            get {
                return ResourceManager.GetString("TheMicPttAudioSourceHasBeenResetFrom_To_", resourceCulture);
            }
        }
        
        public static string TheMinimumValueOfTlMustBeGreaterThanOrEqualTo10Seconds {
            get {
                return ResourceManager.GetString("TheMinimumValueOfTlMustBeGreaterThanOrEqualTo10Seconds", resourceCulture);
            }
        }
        
        public static string TheMPT1343FleetForNetwork_IsNotValid {
            get {
                return ResourceManager.GetString("TheMPT1343FleetForNetwork_IsNotValid", resourceCulture);
            }
        }
        
        public static string TheMPT1343NumForNetwork_IsNotValid {
            get {
                return ResourceManager.GetString("TheMPT1343NumForNetwork_IsNotValid", resourceCulture);
            }
        }
        
        public static string TheMptCallQueuingOptionDisabledIsNotSupportedInThisDatabaseVersionChangeToAnotherOptionBeforeContinui {
            get {
                return ResourceManager.GetString("TheMptCallQueuingOptionDisabledIsNotSupportedInThisDatabaseVersionChangeToAnotherOptionBeforeContinui", resourceCulture);
            }
        }
        
        public static string TheMPTEntryForNetwork_IsNotValid {
            get {
                return ResourceManager.GetString("TheMPTEntryForNetwork_IsNotValid", resourceCulture);
            }
        }
        
        public static string TheMPTPrefixIdentSettingsForNetwork_AreNotValid {
            get {
                return ResourceManager.GetString("TheMPTPrefixIdentSettingsForNetwork_AreNotValid", resourceCulture);
            }
        }
        
        public static string TheNacValue_Tk0_IsReservedPleaseSelectAnother {
            get {
                return ResourceManager.GetString("TheNacValue_Tk0_IsReservedPleaseSelectAnother", resourceCulture);
            }
        }
        
        public static string TheNameMustBeUniqueWithinThisGrid {
            get {
                return ResourceManager.GetString("TheNameMustBeUniqueWithinThisGrid", resourceCulture);
            }
        }
        
        public static string TheNatListLabelMustBeUniquePleaseEnterADifferentLabel {
            get {
                return ResourceManager.GetString("TheNatListLabelMustBeUniquePleaseEnterADifferentLabel", resourceCulture);
            }
        }
        
        public static string TheNetworkLabelMustBeUniquePleaseEnterADifferentLabel {
            get {
                return ResourceManager.GetString("TheNetworkLabelMustBeUniquePleaseEnterADifferentLabel", resourceCulture);
            }
        }
        
        public static string TheNokiaSettingsForNetwork_AreNotValid {
            get {
                return ResourceManager.GetString("TheNokiaSettingsForNetwork_AreNotValid", resourceCulture);
            }
        }
        
        public static string TheNumberOfConventionalChannelsExceeds {
            get {
                return ResourceManager.GetString("TheNumberOfConventionalChannelsExceeds", resourceCulture);
            }
        }
        
        public static string TheNumberOfScanGroupsExceeds {
            get {
                return ResourceManager.GetString("TheNumberOfScanGroupsExceeds", resourceCulture);
            }
        }
        
        public static string TheOffsetValueMustBeAMultipleOf625Khz {
            get {
                return ResourceManager.GetString("TheOffsetValueMustBeAMultipleOf625Khz", resourceCulture);
            }
        }
        
        public static string ThePin_Tk0_IsAlreadyAssignedToTheAction_Tk1_ {
            get {
                return ResourceManager.GetString("ThePin_Tk0_IsAlreadyAssignedToTheAction_Tk1_", resourceCulture);
            }
        }
        
        public static string ThePin_Tk0_IsAlreadySetToMirrorThePin_Tk1_OnlyOneInputPinCanMirrorToAnOutputPin {
            get {
                return ResourceManager.GetString("ThePin_Tk0_IsAlreadySetToMirrorThePin_Tk1_OnlyOneInputPinCanMirrorToAnOutputPin", resourceCulture);
            }
        }
        
        public static string ThePppAndMdtIpAddressesCannotBeIdentical {
            get {
                return ResourceManager.GetString("ThePppAndMdtIpAddressesCannotBeIdentical", resourceCulture);
            }
        }
        
        public static string ThePresetCallLabelMustBeUniqueWithinTheSetOfPresetCallLabelsForThisMptNetworkPleaseEnterADifferentLa {
            get {
                return ResourceManager.GetString("ThePresetCallLabelMustBeUniqueWithinTheSetOfPresetCallLabelsForThisMptNetworkPleaseEnterADifferentLa", resourceCulture);
            }
        }
        
        public static string ThePresetSdmLabelMustBeUniqueWithinTheSetOfPresetSdmLabelsForThisMptNetworkPleaseEnterADifferentMess {
            get {
                return ResourceManager.GetString("ThePresetSdmLabelMustBeUniqueWithinTheSetOfPresetSdmLabelsForThisMptNetworkPleaseEnterADifferentMess", resourceCulture);
            }
        }
        
        public static string ThePrimeEmergencyNumberMustMatchAValidIndividualOrGroupRange {
            get {
                return ResourceManager.GetString("ThePrimeEmergencyNumberMustMatchAValidIndividualOrGroupRange", resourceCulture);
            }
        }
        
        public static string TheProgrammableIoPin_Tk0_IsAlreadyConfiguredForUseToEnableThe110WattBoosterFirstSetThisPinsActionToN {
            get {
                return ResourceManager.GetString("TheProgrammableIoPin_Tk0_IsAlreadyConfiguredForUseToEnableThe110WattBoosterFirstSetThisPinsActionToN", resourceCulture);
            }
        }
        
        public static string TheProgrammableIoPinsIop_Gpio1Iop_Gpio7RequiredToEnableThePaSpeakerAreNotFreeDoYouWishToOverrideTheC {
            get {
                return ResourceManager.GetString("TheProgrammableIoPinsIop_Gpio1Iop_Gpio7RequiredToEnableThePaSpeakerAreNotFreeDoYouWishToOverrideTheC", resourceCulture);
            }
        }
        
        public static string TheRadioConnectedDoesNotMatchTheRadioModelCurrentlySelectedInTheProgrammingApplication_Tk0_DoYouWa {
            get {
                return ResourceManager.GetString("TheRadioConnectedDoesNotMatchTheRadioModelCurrentlySelectedInTheProgrammingApplication_Tk0_DoYouWa", resourceCulture);
            }
        }
        
        public static string TherAreMoreDistanceSpeedThresholds_ThatIsSupportedInTargetDatabase {
            get {
                return ResourceManager.GetString("TherAreMoreDistanceSpeedThresholds_ThatIsSupportedInTargetDatabase", resourceCulture);
            }
        }
        
        public static string ThereAre2SsInTheTxFormatSoTheStatusValueMustBeBetween0And99OrV {
            get {
                return ResourceManager.GetString("ThereAre2SsInTheTxFormatSoTheStatusValueMustBeBetween0And99OrV", resourceCulture);
            }
        }
        
        public static string ThereAre2SsInTheTxFormatSoTheValueMustBeBetween0And99OrOneOfTheFollowingCharacters_Tk3__Tk0_TheTxFor {
            get {
                return ResourceManager.GetString("ThereAre2SsInTheTxFormatSoTheValueMustBeBetween0And99OrOneOfTheFollowingCharacters_Tk3__Tk0_TheTxFor", resourceCulture);
            }
        }
        
        public static string ThereAreChannelsAssignedToThisChannelProfileThatAreUsingThisTalkgroupList {
            get {
                return ResourceManager.GetString("ThereAreChannelsAssignedToThisChannelProfileThatAreUsingThisTalkgroupList", resourceCulture);
            }
        }
        
        public static string ThereAreChannelsInThisProfileUsedByAnAddressBookEntryRemoveReferencesBeforeChangingProfileType {
            get {
                return ResourceManager.GetString("ThereAreChannelsInThisProfileUsedByAnAddressBookEntryRemoveReferencesBeforeChangingProfileType", resourceCulture);
            }
        }
        
        public static string ThereAreLessControlChannelsInXpaThanRadio {
            get {
                return ResourceManager.GetString("ThereAreLessControlChannelsInXpaThanRadio", resourceCulture);
            }
        }
        
        public static string ThereAreMoreControlChannelsInXpaThanRadio {
            get {
                return ResourceManager.GetString("ThereAreMoreControlChannelsInXpaThanRadio", resourceCulture);
            }
        }
        
        public static string ThereAreNoAddressBookEntriesDefinedAddAnEntryInTheAddressBookFormToSelectThisOptionForAFunctionKey {
            get {
                return ResourceManager.GetString("ThereAreNoAddressBookEntriesDefinedAddAnEntryInTheAddressBookFormToSelectThisOptionForAFunctionKey", resourceCulture);
            }
        }
        
        public static string ThereAreNoP25OrDualChannelsDefinedCreateOneBeforeSelectingChannelInAddressBook {
            get {
                return ResourceManager.GetString("ThereAreNoP25OrDualChannelsDefinedCreateOneBeforeSelectingChannelInAddressBook", resourceCulture);
            }
        }
        
        public static string ThereAreNoScanGroupsDefinedCreateAScanGroupOnTheScanGroupsFormBeforeSelectingADedicatedGroupInTheAdd {
            get {
                return ResourceManager.GetString("ThereAreNoScanGroupsDefinedCreateAScanGroupOnTheScanGroupsFormBeforeSelectingADedicatedGroupInTheAdd", resourceCulture);
            }
        }
        
        public static string ThereAreNoScanGroupsPleaseCreateAtLeastOneScanGroupBeforeAttemptingToSetTheRadioToStartOnASpecificSc {
            get {
                return ResourceManager.GetString("ThereAreNoScanGroupsPleaseCreateAtLeastOneScanGroupBeforeAttemptingToSetTheRadioToStartOnASpecificSc", resourceCulture);
            }
        }
        
        public static string ThereAreNoVisibleAnalogOrDualChannelsDefinedCreateOneBeforeSelectingChannelInAddressBook {
            get {
                return ResourceManager.GetString("ThereAreNoVisibleAnalogOrDualChannelsDefinedCreateOneBeforeSelectingChannelInAddressBook", resourceCulture);
            }
        }
        
        public static string ThereAreNoVisibleChannelsPleaseCreateAtLeastOneVisibleChannelBeforeAttemptingToSetTheRadioToStartOnA {
            get {
                return ResourceManager.GetString("ThereAreNoVisibleChannelsPleaseCreateAtLeastOneVisibleChannelBeforeAttemptingToSetTheRadioToStartOnA", resourceCulture);
            }
        }
        
        public static string ThereAreOneOrMore_Tk0_ForSignallingSystem_Tk1_TheFormat_Tk2_DoesNotContainAny_Tk0_ContinuingWillClea {
            get {
                return ResourceManager.GetString("ThereAreOneOrMore_Tk0_ForSignallingSystem_Tk1_TheFormat_Tk2_DoesNotContainAny_Tk0_ContinuingWillClea", resourceCulture);
            }
        }
        
        public static string ThereAreOneOrMoreFreeFormatStatusBurstsForSignallingSystem_Tk0_ThatFallOutsideTheTxFormat_Tk1_Contin {
            get {
                return ResourceManager.GetString("ThereAreOneOrMoreFreeFormatStatusBurstsForSignallingSystem_Tk0_ThatFallOutsideTheTxFormat_Tk1_Contin", resourceCulture);
            }
        }
        
        public static string ThereAreOneOrMoreLockedOutKeysConnected {
            get {
                return ResourceManager.GetString("ThereAreOneOrMoreLockedOutKeysConnected", resourceCulture);
            }
        }
        
        public static string ThereAreTrunkedInZoneMembersThereMustBeLessThan_ConventionalInZoneMembers {
            get {
                return ResourceManager.GetString("ThereAreTrunkedInZoneMembersThereMustBeLessThan_ConventionalInZoneMembers", resourceCulture);
            }
        }
        
        public static string ThereIsAFixedFormat_Tk0_BurstOf_Tk1_InSelcallSystem_Tk2_WithAnInvalidGToneSequenceYouMustCorrectThis {
            get {
                return ResourceManager.GetString("ThereIsAFixedFormat_Tk0_BurstOf_Tk1_InSelcallSystem_Tk2_WithAnInvalidGToneSequenceYouMustCorrectThis", resourceCulture);
            }
        }
        
        public static string ThereIsAnErrorWithOneOrMoreAddressBookEntriesTheSignallingTypeMustBeSelcallIfThereIsAStatusSelectedA {
            get {
                return ResourceManager.GetString("ThereIsAnErrorWithOneOrMoreAddressBookEntriesTheSignallingTypeMustBeSelcallIfThereIsAStatusSelectedA", resourceCulture);
            }
        }
        
        public static string ThereIsAtLeastOneAddressBookEntryAssociatedWithThisControlStatus_Tk0_DoYouWantToDeleteTheseEntries {
            get {
                return ResourceManager.GetString("ThereIsAtLeastOneAddressBookEntryAssociatedWithThisControlStatus_Tk0_DoYouWantToDeleteTheseEntries", resourceCulture);
            }
        }
        
        public static string ThereIsAtLeastOneBlankOrUndefinedPresetSequenceContinuingWillDeleteAnyBlankOrUndefinedSequencesDoYou {
            get {
                return ResourceManager.GetString("ThereIsAtLeastOneBlankOrUndefinedPresetSequenceContinuingWillDeleteAnyBlankOrUndefinedSequencesDoYou", resourceCulture);
            }
        }
        
        public static string ThereIsNoFleetProSpreadsheetAssigned {
            get {
                return ResourceManager.GetString("ThereIsNoFleetProSpreadsheetAssigned", resourceCulture);
            }
        }
        
        public static string ThereIsNoKeyAttachedWhichAllowsProfile_Tk0_ToBeChanged {
            get {
                return ResourceManager.GetString("ThereIsNoKeyAttachedWhichAllowsProfile_Tk0_ToBeChanged", resourceCulture);
            }
        }
        
        public static string ThereIsNoSBurstInTheTxFormatSoYouMayNotSpecifyAStatusBurst {
            get {
                return ResourceManager.GetString("ThereIsNoSBurstInTheTxFormatSoYouMayNotSpecifyAStatusBurst", resourceCulture);
            }
        }
        
        public static string ThereIsNoSBurstInTheTxFormatSoYouMayNotSpecifyAStatusBurst_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_ {
            get {
                return ResourceManager.GetString("ThereIsNoSBurstInTheTxFormatSoYouMayNotSpecifyAStatusBurst_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_", resourceCulture);
            }
        }
        
        public static string ThereIsNoSBurstPresentInTheRxFormatForTheCurrentSignallingSystemPleaseAddAnSBurstBeforeAddingAContro {
            get {
                return ResourceManager.GetString("ThereIsNoSBurstPresentInTheRxFormatForTheCurrentSignallingSystemPleaseAddAnSBurstBeforeAddingAContro", resourceCulture);
            }
        }
        
        public static string ThereIsNoSerialNumberColumnAssignedInTheFleetProSpreadsheet {
            get {
                return ResourceManager.GetString("ThereIsNoSerialNumberColumnAssignedInTheFleetProSpreadsheet", resourceCulture);
            }
        }
        
        public static string ThereIsOneOrMoreMdc1200SignallingSystemsDefinedThisDatabaseVersionDoesNotSupportMdc1200PleaseRemoveT {
            get {
                return ResourceManager.GetString("ThereIsOneOrMoreMdc1200SignallingSystemsDefinedThisDatabaseVersionDoesNotSupportMdc1200PleaseRemoveT", resourceCulture);
            }
        }
        
        public static string ThereIsOnly1SInTheTxFormatSoTheStatusValueMustBe015OrOneOfTheFollowingCharacters_Tk0_ {
            get {
                return ResourceManager.GetString("ThereIsOnly1SInTheTxFormatSoTheStatusValueMustBe015OrOneOfTheFollowingCharacters_Tk0_", resourceCulture);
            }
        }
        
        public static string ThereIsOnly1SInTheTxFormatSoTheStatusValueMustBe015VOrQ {
            get {
                return ResourceManager.GetString("ThereIsOnly1SInTheTxFormatSoTheStatusValueMustBe015VOrQ", resourceCulture);
            }
        }
        
        public static string ThereMustBeAtLeastOneChannelInEachZoneThatIsNotHiddenPleaseUntickHideChannelForAtLeastOneChannelInTh {
            get {
                return ResourceManager.GetString("ThereMustBeAtLeastOneChannelInEachZoneThatIsNotHiddenPleaseUntickHideChannelForAtLeastOneChannelInTh", resourceCulture);
            }
        }
        
        public static string ThereMustBeAtLeastOneScanGroupMemberToActivateScanningForScanGroup_Zone_YouMustAddACha {
            get {
                return ResourceManager.GetString("ThereMustBeAtLeastOneScanGroupMemberToActivateScanningForScanGroup_Zone_YouMustAddACha", resourceCulture);
            }
        }
        
        public static string ThereMustBeAtLeastTwoChannelsInTheScanGroupMembersToActivateScanningForScanGroup_Zone_ {
            get {
                return ResourceManager.GetString("ThereMustBeAtLeastTwoChannelsInTheScanGroupMembersToActivateScanningForScanGroup_Zone_", resourceCulture);
            }
        }
        
        public static string ThereMustBeAtLeastTwoChannelsInTheVoteGroupMembersToActivateVotingForVoteGroup_Zone_Yo {
            get {
                return ResourceManager.GetString("ThereMustBeAtLeastTwoChannelsInTheVoteGroupMembersToActivateVotingForVoteGroup_Zone_Yo", resourceCulture);
            }
        }
        
        public static string ThereMustBeAtLeastTwoScanGroupMembersToActivateScanningForScanGroup_Zone_YouMustAddAno {
            get {
                return ResourceManager.GetString("ThereMustBeAtLeastTwoScanGroupMembersToActivateScanningForScanGroup_Zone_YouMustAddAno", resourceCulture);
            }
        }
        
        public static string TheRepeaterBBurstMustBeAtTheBeginningOfTheFormat {
            get {
                return ResourceManager.GetString("TheRepeaterBBurstMustBeAtTheBeginningOfTheFormat", resourceCulture);
            }
        }
        
        public static string TheRepeaterBroadcastChannelFrequencyMustBeAMultipleOf125Khz {
            get {
                return ResourceManager.GetString("TheRepeaterBroadcastChannelFrequencyMustBeAMultipleOf125Khz", resourceCulture);
            }
        }
        
        public static string TheRepeaterChannelFrequencyCannotBeSameAsRepeaterBroadcastFrequency {
            get {
                return ResourceManager.GetString("TheRepeaterChannelFrequencyCannotBeSameAsRepeaterBroadcastFrequency", resourceCulture);
            }
        }
        
        public static string TheRepeaterChannelFrequencyMustBeAMultipleOf125Khz {
            get {
                return ResourceManager.GetString("TheRepeaterChannelFrequencyMustBeAMultipleOf125Khz", resourceCulture);
            }
        }
        
        public static string TheRepeaterChannelFrequencyMustBeUnique {
            get {
                return ResourceManager.GetString("TheRepeaterChannelFrequencyMustBeUnique", resourceCulture);
            }
        }
        
        public static string TheRepeatTone_Tk0_IsContainedInOneOrMoreSequencesIfYouContinueTone_Tk0_WillBeReplacedWithTheOldRepea {
            get {
                return ResourceManager.GetString("TheRepeatTone_Tk0_IsContainedInOneOrMoreSequencesIfYouContinueTone_Tk0_WillBeReplacedWithTheOldRepea", resourceCulture);
            }
        }
        
        public static string TheRequiredField_WasNotFoundInThe_Worksheet {
            get {
                return ResourceManager.GetString("TheRequiredField_WasNotFoundInThe_Worksheet", resourceCulture);
            }
        }
        
        public static string TheRxFormatAndTxFormatSBurstAreNotTheSameLengthInSelcall_Tk0_ {
            get {
                return ResourceManager.GetString("TheRxFormatAndTxFormatSBurstAreNotTheSameLengthInSelcall_Tk0_", resourceCulture);
            }
        }
        
        public static string TheRxFormatForThisNetworkHas_Tk0_TonesInTheTxCallBurstTheAniDecodeSequenceMustContain_Tk0_Tones {
            get {
                return ResourceManager.GetString("TheRxFormatForThisNetworkHas_Tk0_TonesInTheTxCallBurstTheAniDecodeSequenceMustContain_Tk0_Tones", resourceCulture);
            }
        }
        
        public static string TheRxFrequencyForChannelBlock_Tk0__Tk1_AndItsRxSpacingMustHaveACommonDenominatorOf_Tk2_Khz {
            get {
                return ResourceManager.GetString("TheRxFrequencyForChannelBlock_Tk0__Tk1_AndItsRxSpacingMustHaveACommonDenominatorOf_Tk2_Khz", resourceCulture);
            }
        }
    }
}
