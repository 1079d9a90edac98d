namespace TerminalSupportSoftwareResources.Properties {
    /// <summary>
    ///   A strongly-typed resource class, for looking up localized strings, etc.
    /// </summary>
    public partial class Resources {

        public static string ThisChannelIsInUseAsTheGpsPollResponseChannelIfYouProceedTheGpsPollResponseChannelTypeWillBeSetToCur => ResourceManager.GetString("ThisChannelIsInUseAsTheGpsPollResponseChannelIfYouProceedTheGpsPollResponseChannelTypeWillBeSetToCur", resourceCulture);

        public static string ThisChannelIsInUseForDynamicRegroupingDeletingThisChannelWillResultInTheDynamicRegroupingZoneAndChan => ResourceManager.GetString("ThisChannelIsInUseForDynamicRegroupingDeletingThisChannelWillResultInTheDynamicRegroupingZoneAndChan", resourceCulture);

        public static string ThisChannelIsNotAMemberOfAnyScanGroupBySettingTheChannelToHiddenYouWillMakeTheChannelInaccessibleThr => ResourceManager.GetString("ThisChannelIsNotAMemberOfAnyScanGroupBySettingTheChannelToHiddenYouWillMakeTheChannelInaccessibleThr", resourceCulture);

        public static string ThisChannelIsOnADifferentNetworkTheEmergencySequenceCalloutAndCyclingOptionsForTheDedicatedChannelsN => ResourceManager.GetString("ThisChannelIsOnADifferentNetworkTheEmergencySequenceCalloutAndCyclingOptionsForTheDedicatedChannelsN", resourceCulture);

        public static string ThisChannelIsReferencedByAFunctionKeyIfYouProceedTheActionOfTheFunctionKeyWillBeSetToNoneDoYouWishTo => ResourceManager.GetString("ThisChannelIsReferencedByAFunctionKeyIfYouProceedTheActionOfTheFunctionKeyWillBeSetToNoneDoYouWishTo", resourceCulture);

        public static string ThisChannelIsTheOnlyChannelInTheCurrentZoneThatIsNotHiddenThereMustBeAtLeastOneVisibleChannelOrGroup => ResourceManager.GetString("ThisChannelIsTheOnlyChannelInTheCurrentZoneThatIsNotHiddenThereMustBeAtLeastOneVisibleChannelOrGroup", resourceCulture);

        public static string ThisChannelIsUsedAsTalkgroupFailsoftChannelDeletingThisChannelWillResultInTalkgroupFailsoftChannelBe => ResourceManager.GetString("ThisChannelIsUsedAsTalkgroupFailsoftChannelDeletingThisChannelWillResultInTalkgroupFailsoftChannelBe", resourceCulture);

        public static string ThisChannelProfileContainsAnItinerantChannelTheRadioWillNotTransmitOnHighPowerIfTheEmergencyChannelI => ResourceManager.GetString("ThisChannelProfileContainsAnItinerantChannelTheRadioWillNotTransmitOnHighPowerIfTheEmergencyChannelI", resourceCulture);

        public static string ThisChannelUsesTheSignallingSystemOfNetwork_Tk0_ForAtLeastOnePresetOrAddressBookEntryChangingThisCha => ResourceManager.GetString("ThisChannelUsesTheSignallingSystemOfNetwork_Tk0_ForAtLeastOnePresetOrAddressBookEntryChangingThisCha", resourceCulture);

        public static string ThisCheckBoxMustBeSelectedToHaveSelectedInThePriorityScanFieldIfYouProceedThenPriorityScanWillBeSetT => ResourceManager.GetString("ThisCheckBoxMustBeSelectedToHaveSelectedInThePriorityScanFieldIfYouProceedThenPriorityScanWillBeSetT", resourceCulture);

        public static string ThisCombinationOfSiteIdAndRfssIdAlreadyExistsForASiteListMemberPleaseChooseAnotherId => ResourceManager.GetString("ThisCombinationOfSiteIdAndRfssIdAlreadyExistsForASiteListMemberPleaseChooseAnotherId", resourceCulture);

        public static string ThisDatabaseVersionRequiresTheGpsModemToBeEnabledIfLocationReportingIsEnabled => ResourceManager.GetString("ThisDatabaseVersionRequiresTheGpsModemToBeEnabledIfLocationReportingIsEnabled", resourceCulture);

        public static string ThisDmrSystemIsBeingUsedOnOneOrMoreNetworksAndCanNotBeDeleted => ResourceManager.GetString("ThisDmrSystemIsBeingUsedOnOneOrMoreNetworksAndCanNotBeDeleted", resourceCulture);

        public static string ThisDtmfSystemIsBeingUsedOnOneOrMoreNetworksAndCanNotBeDeleted => ResourceManager.GetString("ThisDtmfSystemIsBeingUsedOnOneOrMoreNetworksAndCanNotBeDeleted", resourceCulture);

        public static string ThisEmergencySequenceCannotBeDeletedItIsBeingUsedOnADedicatedEmergencyChannelWhereCalloutHasBeenSetT => ResourceManager.GetString("ThisEmergencySequenceCannotBeDeletedItIsBeingUsedOnADedicatedEmergencyChannelWhereCalloutHasBeenSetT", resourceCulture);

        public static string ThisEncryptionKeyIsBeingUsedByOneOfThePatchKeyYouMustRemoveAllReferencesToThisKeyBeforeItCanBeDeleted => ResourceManager.GetString("ThisEncryptionKeyIsBeingUsedByOneOfThePatchKeyYouMustRemoveAllReferencesToThisKeyBeforeItCanBeDeleted", resourceCulture);

        public static string ThisEncryptionKeyIsBeingUsedByOneOfTheTalkgroupMemberYouMustRemoveAllReferencesToThisKeyBeforeItCanBeDeleted => ResourceManager.GetString("ThisEncryptionKeyIsBeingUsedByOneOfTheTalkgroupMemberYouMustRemoveAllReferencesToThisKeyBeforeItCanBeDeleted", resourceCulture);

        public static string ThisEncryptionKeyIsBeingUsedByOneOrMoreChannelProfilesYouMustRemoveAllReferencesToThisKeyBeforeItCanB => ResourceManager.GetString("ThisEncryptionKeyIsBeingUsedByOneOrMoreChannelProfilesYouMustRemoveAllReferencesToThisKeyBeforeItCanB", resourceCulture);

        public static string ThisEncryptionKeyIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisKeyBeforeItCanB => ResourceManager.GetString("ThisEncryptionKeyIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisKeyBeforeItCanB", resourceCulture);

        public static string ThisFeatureMayCauseTheRadioNotToFunctionDoYouWantToProceed => ResourceManager.GetString("ThisFeatureMayCauseTheRadioNotToFunctionDoYouWantToProceed", resourceCulture);

        public static string ThisFleetConfigurationDoesNotDefineASerialNumberFieldInTheSpreadsheet => ResourceManager.GetString("ThisFleetConfigurationDoesNotDefineASerialNumberFieldInTheSpreadsheet", resourceCulture);

        public static string ThisFreeFormatSequenceIsReferencedByAtLeastOneChannelIfYouContinueAllReferencesToThisSequenceWillBeR => ResourceManager.GetString("ThisFreeFormatSequenceIsReferencedByAtLeastOneChannelIfYouContinueAllReferencesToThisSequenceWillBeR", resourceCulture);

        public static string ThisFrequencyIsItinerantItinerantChannelPowerMustBeSetToVLowOrOff => ResourceManager.GetString("ThisFrequencyIsItinerantItinerantChannelPowerMustBeSetToVLowOrOff", resourceCulture);

        public static string ThisFrequencyIsNotAStandardChannelIncrementieNotDivisibleBy62553125Or25Khz_Tk1_DoYouStillWantToConti => ResourceManager.GetString("ThisFrequencyIsNotAStandardChannelIncrementieNotDivisibleBy62553125Or25Khz_Tk1_DoYouStillWantToConti", resourceCulture);

        public static string ThisFrequencySpacingMustBeAMultipleOf_Tk0_Khz => ResourceManager.GetString("ThisFrequencySpacingMustBeAMultipleOf_Tk0_Khz", resourceCulture);

        public static string ThisGroupIsAMemberOfGroup_InZone_CannotChangeType => ResourceManager.GetString("ThisGroupIsAMemberOfGroup_InZone_CannotChangeType", resourceCulture);

        public static string ThisGroupIsAMemberOfGroup_InZone_CannotDelete => ResourceManager.GetString("ThisGroupIsAMemberOfGroup_InZone_CannotDelete", resourceCulture);

        public static string ThisGroupIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisGroupBeforeItC => ResourceManager.GetString("ThisGroupIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisGroupBeforeItC", resourceCulture);

        public static string ThisGroupMemberChannelIsInUseAsAPresetTxChannelUpdatingItHereWillAlsoUpdateThePresetTxChannelDoYouWi => ResourceManager.GetString("ThisGroupMemberChannelIsInUseAsAPresetTxChannelUpdatingItHereWillAlsoUpdateThePresetTxChannelDoYouWi", resourceCulture);

        public static string ThisGroupMemberChannelIsInUseAsAPriorityScanChannelOrPresetTxChannelCannotUpdateToGroup => ResourceManager.GetString("ThisGroupMemberChannelIsInUseAsAPriorityScanChannelOrPresetTxChannelCannotUpdateToGroup", resourceCulture);

        public static string ThisGroupMemberChannelIsInUseAsAPriorityScanChannelOrPresetTxChannelUpdatingItHereWillAlsoUpdateTheP => ResourceManager.GetString("ThisGroupMemberChannelIsInUseAsAPriorityScanChannelOrPresetTxChannelUpdatingItHereWillAlsoUpdateTheP", resourceCulture);

        public static string ThisGroupMemberChannelIsInUseAsAPriorityScanChannelOrPresetTxChannelUpdatingItHereWillAlsoUpdateTheP1 => ResourceManager.GetString("ThisGroupMemberChannelIsInUseAsAPriorityScanChannelOrPresetTxChannelUpdatingItHereWillAlsoUpdateTheP1", resourceCulture);

        public static string ThisGroupMemberChannelIsInUseAsAPriorityScanChannelUpdatingItHereWillAlsoUpdateThePriorityScanChanne => ResourceManager.GetString("ThisGroupMemberChannelIsInUseAsAPriorityScanChannelUpdatingItHereWillAlsoUpdateThePriorityScanChanne", resourceCulture);

        public static string ThisGroupMemberChannelIsInUseBothAsAPriorityScanChannelAndAPresetTxChannelUpdatingItHereWillAlsoUpda => ResourceManager.GetString("ThisGroupMemberChannelIsInUseBothAsAPriorityScanChannelAndAPresetTxChannelUpdatingItHereWillAlsoUpda", resourceCulture);

        public static string ThisIDalreadyexistsforaANIlistmemberPleasechooseanotherID => ResourceManager.GetString("ThisIDalreadyexistsforaANIlistmemberPleasechooseanotherID", resourceCulture);

        public static string ThisIdAlreadyExistsForACallListMemberPleaseChooseAnotherId => ResourceManager.GetString("ThisIdAlreadyExistsForACallListMemberPleaseChooseAnotherId", resourceCulture);

        public static string ThisIdAlreadyExistsForAMessageListMemberPleaseChooseAnotherId => ResourceManager.GetString("ThisIdAlreadyExistsForAMessageListMemberPleaseChooseAnotherId", resourceCulture);

        public static string ThisIdAlreadyExistsForAPhoneCallListMemberPleaseChooseAnotherId => ResourceManager.GetString("ThisIdAlreadyExistsForAPhoneCallListMemberPleaseChooseAnotherId", resourceCulture);

        public static string ThisIdAlreadyExistsForAStatusListMemberPleaseChooseAnotherId => ResourceManager.GetString("ThisIdAlreadyExistsForAStatusListMemberPleaseChooseAnotherId", resourceCulture);

        public static string ThisIDAlreadyExistsForATalkgroupMemberPleaseChooseAnotherID => ResourceManager.GetString("ThisIDAlreadyExistsForATalkgroupMemberPleaseChooseAnotherID", resourceCulture);

        public static string ThisIoPinIsRequiredByThePaSpeakerFeatureDisableThatFeatureFunctionKeyActionAndMenuItemToClearThisIoP => ResourceManager.GetString("ThisIoPinIsRequiredByThePaSpeakerFeatureDisableThatFeatureFunctionKeyActionAndMenuItemToClearThisIoP", resourceCulture);

        public static string ThisIsAnInvalidGToneSequenceForTheSigtecGroupFormatYouMustCorrectThisBurstByPlacingAllGsAtTheEndOfTh => ResourceManager.GetString("ThisIsAnInvalidGToneSequenceForTheSigtecGroupFormatYouMustCorrectThisBurstByPlacingAllGsAtTheEndOfTh", resourceCulture);

        public static string ThisLabelAlreadyExistsForAAniListChooseAnotherLabel => ResourceManager.GetString("ThisLabelAlreadyExistsForAAniListChooseAnotherLabel", resourceCulture);

        public static string ThisLabelAlreadyExistsForACallListChooseAnotherLabel => ResourceManager.GetString("ThisLabelAlreadyExistsForACallListChooseAnotherLabel", resourceCulture);

        public static string ThisLabelAlreadyExistsForAMessageListChooseAnotherLabel => ResourceManager.GetString("ThisLabelAlreadyExistsForAMessageListChooseAnotherLabel", resourceCulture);

        public static string ThisLabelAlreadyExistsForAPhoneCallListChooseAnotherLabel => ResourceManager.GetString("ThisLabelAlreadyExistsForAPhoneCallListChooseAnotherLabel", resourceCulture);

        public static string ThisLabelAlreadyExistsForASiteListChooseAnotherLabel => ResourceManager.GetString("ThisLabelAlreadyExistsForASiteListChooseAnotherLabel", resourceCulture);

        public static string ThisLabelAlreadyExistsForAStatusListChooseAnotherLabel => ResourceManager.GetString("ThisLabelAlreadyExistsForAStatusListChooseAnotherLabel", resourceCulture);

        public static string ThisLabelAlreadyExistsForATalkgroupListChooseAnotherLabel => ResourceManager.GetString("ThisLabelAlreadyExistsForATalkgroupListChooseAnotherLabel", resourceCulture);

        public static string ThisLabelAlreadyExistsWithinTheListChooseAnotherLabel => ResourceManager.GetString("ThisLabelAlreadyExistsWithinTheListChooseAnotherLabel", resourceCulture);

        public static string ThisLabelAlreadyExistsWithinThisAniListChooseAnotherLabel => ResourceManager.GetString("ThisLabelAlreadyExistsWithinThisAniListChooseAnotherLabel", resourceCulture);

        public static string ThisLabelAlreadyExistsWithinThisCallListChooseAnotherLabel => ResourceManager.GetString("ThisLabelAlreadyExistsWithinThisCallListChooseAnotherLabel", resourceCulture);

        public static string ThisLabelAlreadyExistsWithinThisMessageListChooseAnotherLabel => ResourceManager.GetString("ThisLabelAlreadyExistsWithinThisMessageListChooseAnotherLabel", resourceCulture);

        public static string ThisLabelAlreadyExistsWithinThisPhoneCallListChooseAnotherLabel => ResourceManager.GetString("ThisLabelAlreadyExistsWithinThisPhoneCallListChooseAnotherLabel", resourceCulture);

        public static string ThisLabelAlreadyExistsWithinThisSiteListChooseAnotherLabel => ResourceManager.GetString("ThisLabelAlreadyExistsWithinThisSiteListChooseAnotherLabel", resourceCulture);

        public static string ThisLabelAlreadyExistsWithinThisStatusListChooseAnotherLabel => ResourceManager.GetString("ThisLabelAlreadyExistsWithinThisStatusListChooseAnotherLabel", resourceCulture);

        public static string ThisLabelAlreadyExistsWithinThisTalkgroupListChooseAnotherLabel => ResourceManager.GetString("ThisLabelAlreadyExistsWithinThisTalkgroupListChooseAnotherLabel", resourceCulture);

        public static string ThisMdc1200SystemIsBeingUsedOnOneOrMoreNetworksAndCanNotBeDeleted => ResourceManager.GetString("ThisMdc1200SystemIsBeingUsedOnOneOrMoreNetworksAndCanNotBeDeleted", resourceCulture);

        public static string ThisMessageListIsBeingUsedByOneOrMoreChannelsYouMustRemoveAllReferencesToThisMessageListBeforeItCanBe => ResourceManager.GetString("ThisMessageListIsBeingUsedByOneOrMoreChannelsYouMustRemoveAllReferencesToThisMessageListBeforeItCanBe", resourceCulture);

        public static string ThisModulationSchemeRequiresTheChannelBandwidthToBeSetTo25KhzdoYouWantToContinue => ResourceManager.GetString("ThisModulationSchemeRequiresTheChannelBandwidthToBeSetTo25KhzdoYouWantToContinue", resourceCulture);

        public static string ThisNameIsAlreadyUsedByAnotherChannelProfile => ResourceManager.GetString("ThisNameIsAlreadyUsedByAnotherChannelProfile", resourceCulture);

        public static string ThisNatListIsInUseByAtLeastOneChannelProfileDoYouWishToContinueAndResetTheseReferencesToNone => ResourceManager.GetString("ThisNatListIsInUseByAtLeastOneChannelProfileDoYouWishToContinueAndResetTheseReferencesToNone", resourceCulture);

        public static string ThisNetworkContainsAnItinerantChannelTheRadioWillNotTransmitOnHighPowerIfTheEmergencyChannelIsAnItin => ResourceManager.GetString("ThisNetworkContainsAnItinerantChannelTheRadioWillNotTransmitOnHighPowerIfTheEmergencyChannelIsAnItin", resourceCulture);

        public static string ThisNetworkIsBeingUsedByOneOrMoreChannelsAndCanNotBeDeleted => ResourceManager.GetString("ThisNetworkIsBeingUsedByOneOrMoreChannelsAndCanNotBeDeleted", resourceCulture);

        public static string ThisOptionIsNotValidAsThereAreNoDtmfOrSelcallSystemsDefinedEitherDefineASystemWithNetworkPresetCalls => ResourceManager.GetString("ThisOptionIsNotValidAsThereAreNoDtmfOrSelcallSystemsDefinedEitherDefineASystemWithNetworkPresetCalls", resourceCulture);

        public static string ThisOptionIsOnlyAvailableWhenTheNetworkSignallingTypeIsSetToSelcall => ResourceManager.GetString("ThisOptionIsOnlyAvailableWhenTheNetworkSignallingTypeIsSetToSelcall", resourceCulture);

        public static string ThisOptionNotAvailableWhenTheNetworkSignallingTypeIsSetToTwotoneOrNone => ResourceManager.GetString("ThisOptionNotAvailableWhenTheNetworkSignallingTypeIsSetToTwotoneOrNone", resourceCulture);

        public static string ThisOptionRequiresThatASignallingTypeIsSelected => ResourceManager.GetString("ThisOptionRequiresThatASignallingTypeIsSelected", resourceCulture);

        public static string ThisPhoneCallIdIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisPhoneCallIdBeforeItCanBeDelete => ResourceManager.GetString("ThisPhoneCallIdIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisPhoneCallIdBeforeItCanBeDelete", resourceCulture);

        public static string ThisPhoneCallListIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisPhoneCallListBeforeItC => ResourceManager.GetString("ThisPhoneCallListIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisPhoneCallListBeforeItC", resourceCulture);

        public static string ThisPhoneCallListIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisPhoneCallListBeforeItC => ResourceManager.GetString("ThisPhoneCallListIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisPhoneCallListBeforeItC", resourceCulture);

        public static string ThisPinIsInUseByThePaSpeakerFeaturePleaseSelectAnotherPinOrDisableThatFeatureAndRetry => ResourceManager.GetString("ThisPinIsInUseByThePaSpeakerFeaturePleaseSelectAnotherPinOrDisableThatFeatureAndRetry", resourceCulture);

        public static string ThisPinIsRequiredByAdjustablePaSpeakerDisableTheFeatureToClearThisPin => ResourceManager.GetString("ThisPinIsRequiredByAdjustablePaSpeakerDisableTheFeatureToClearThisPin", resourceCulture);

        public static string ThisProfileIsBeingUsedByOneOrMoreChannelsAndCannotBeDeleted => ResourceManager.GetString("ThisProfileIsBeingUsedByOneOrMoreChannelsAndCannotBeDeleted", resourceCulture);

        public static string ThisRadioDatabaseVersionDoesNotCallCleardownAsADigitalProgrammableIoInput => ResourceManager.GetString("ThisRadioDatabaseVersionDoesNotCallCleardownAsADigitalProgrammableIoInput", resourceCulture);

        public static string ThisRadioDatabaseVersionDoesNotFunctionKey5Or6AsADigitalProgrammableIoInput => ResourceManager.GetString("ThisRadioDatabaseVersionDoesNotFunctionKey5Or6AsADigitalProgrammableIoInput", resourceCulture);

        public static string ThisRadioDatabaseVersionDoesNotFunctionKey5Or6StatusAsADigitalProgrammableIoOutput => ResourceManager.GetString("ThisRadioDatabaseVersionDoesNotFunctionKey5Or6StatusAsADigitalProgrammableIoOutput", resourceCulture);

        public static string ThisRadioDatabaseVersionDoesNotSupportATrunkedChannelBlockTxPowerSettingOfVeryLowPower => ResourceManager.GetString("ThisRadioDatabaseVersionDoesNotSupportATrunkedChannelBlockTxPowerSettingOfVeryLowPower", resourceCulture);

        public static string ThisRadioDatabaseVersionDoesNotSupportSpeakerUnmuteStatusAsADigitalProgrammableIoOutput => ResourceManager.GetString("ThisRadioDatabaseVersionDoesNotSupportSpeakerUnmuteStatusAsADigitalProgrammableIoOutput", resourceCulture);

        public static string ThisRadioDatabaseVersionDoesNotSupportThe_Tk0_Band => ResourceManager.GetString("ThisRadioDatabaseVersionDoesNotSupportThe_Tk0_Band", resourceCulture);

        public static string ThisRadioDatabaseVersionDoesNotSupportTheDisabledOptionForCallQueuing => ResourceManager.GetString("ThisRadioDatabaseVersionDoesNotSupportTheDisabledOptionForCallQueuing", resourceCulture);

        public static string ThisRadioDatabaseVersionDoesNotSupportTheJ4Band => ResourceManager.GetString("ThisRadioDatabaseVersionDoesNotSupportTheJ4Band", resourceCulture);

        public static string ThisRadioDatabaseVersionDoesNotSupportTheK5Band => ResourceManager.GetString("ThisRadioDatabaseVersionDoesNotSupportTheK5Band", resourceCulture);

        public static string ThisRadioDatabaseVersionDoesNotSupportTheUseOfTheCancelAndShiftKeysForTheSecurityPinCodePleaseChange => ResourceManager.GetString("ThisRadioDatabaseVersionDoesNotSupportTheUseOfTheCancelAndShiftKeysForTheSecurityPinCodePleaseChange", resourceCulture);

        public static string ThisRadioIdAlreadyExistsInTheListPleaseChooseAnotherId => ResourceManager.GetString("ThisRadioIdAlreadyExistsInTheListPleaseChooseAnotherId", resourceCulture);

        public static string ThisReferenceAlreadyExistsWithinTheListChooseAnotherReference => ResourceManager.GetString("ThisReferenceAlreadyExistsWithinTheListChooseAnotherReference", resourceCulture);

        public static string ThisSelcallSystemIsBeingUsedOnOneOrMoreNetworksAndCanNotBeDeleted => ResourceManager.GetString("ThisSelcallSystemIsBeingUsedOnOneOrMoreNetworksAndCanNotBeDeleted", resourceCulture);

        public static string ThisSequenceIsBeingUsedByOneOrMoreChannelsRemovingThisSequenceWillAffectAllOfThoseChannelsUsingItDoY => ResourceManager.GetString("ThisSequenceIsBeingUsedByOneOrMoreChannelsRemovingThisSequenceWillAffectAllOfThoseChannelsUsingItDoY", resourceCulture);

        public static string ThisSequenceIsBeingUsedInOneOrMoreChannelPresetCallsOrAddressBookEntriesItCannotBeDeletedAtThisTime => ResourceManager.GetString("ThisSequenceIsBeingUsedInOneOrMoreChannelPresetCallsOrAddressBookEntriesItCannotBeDeletedAtThisTime", resourceCulture);

        public static string ThisSequenceIsReferencedByAtLeastOneChannelPresetCallItCannotBeDeletedAtThisTime => ResourceManager.GetString("ThisSequenceIsReferencedByAtLeastOneChannelPresetCallItCannotBeDeletedAtThisTime", resourceCulture);

        public static string ThisSiteListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToAddSiteIdInThisList => ResourceManager.GetString("ThisSiteListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToAddSiteIdInThisList", resourceCulture);

        public static string ThisSiteListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToDeleteSiteIdInThisList => ResourceManager.GetString("ThisSiteListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToDeleteSiteIdInThisList", resourceCulture);

        public static string ThisSiteListIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisSiteListBeforeItCanBeDelete => ResourceManager.GetString("ThisSiteListIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisSiteListBeforeItCanBeDelete", resourceCulture);

        public static string ThisStatusIdIsBeingUsedAsALoneWorkerStatus => ResourceManager.GetString("ThisStatusIdIsBeingUsedAsALoneWorkerStatus", resourceCulture);

        public static string ThisStatusListIsBeingUsedByOneOrMoreChannelsYouMustRemoveAllReferencesToThisStatusListBeforeItCanBeDe => ResourceManager.GetString("ThisStatusListIsBeingUsedByOneOrMoreChannelsYouMustRemoveAllReferencesToThisStatusListBeforeItCanBeDe", resourceCulture);

        public static string ThisTalkgroupIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisTalkgroupBeforeItCanBeDele => ResourceManager.GetString("ThisTalkgroupIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisTalkgroupBeforeItCanBeDele", resourceCulture);

        public static string ThisTalkgroupIsBeingUsedByOneOrMoreChannelsYouMustRemoveAllReferencesToThisTalkgroupBeforeItCanBeDele => ResourceManager.GetString("ThisTalkgroupIsBeingUsedByOneOrMoreChannelsYouMustRemoveAllReferencesToThisTalkgroupBeforeItCanBeDele", resourceCulture);

        public static string ThisTalkgroupListIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisTalkgroupListBeforeItC => ResourceManager.GetString("ThisTalkgroupListIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisTalkgroupListBeforeItC", resourceCulture);

        public static string ThisTalkgroupListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToAddATalkgroupIdIn => ResourceManager.GetString("ThisTalkgroupListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToAddATalkgroupIdIn", resourceCulture);

        public static string ThisTalkgroupListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToDeleteATalkgroupIdIn => ResourceManager.GetString("ThisTalkgroupListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToDeleteATalkgroupIdIn", resourceCulture);
    }
}
