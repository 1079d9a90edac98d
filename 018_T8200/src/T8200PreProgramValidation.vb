Option Strict On
Option Explicit On

Imports Types
Imports Garteno.XpaPublicInterface
Imports Garteno.Utilities
Imports XpaCore
Imports System.Linq
''' <summary>
''' Lists the licensable features the current configuration uses and checks each against the radio's
''' feature licence data before programming.
''' </summary>
Public Class T8200PreProgramValidation

#Region "Private Constants"

    Private Const cSFE_MPT_FC As Short = 1
    Private Const cSFE_MDC1200_FC As Short = 2
    Private Const cSFE_GPS_FC As Short = 5
    Private Const cSFE_THSD_FC As Short = 0
    Private Const cSFE_MULTI_TORSO_FC As Short = 6
    Private Const cSFE_MULTI_HEAD_FC As Short = 7
    Private Const cSFE_TDMA_FC As Short = 8
    Private Const cSFE_CONV_CALL_QUEUING As Short = 9
    Private Const cSFE_LONE_WORKER_SUPPORT As Short = 10
    Private Const cSFE_UNRESTRICTED_WIDEBAND As Short = 53

#End Region

#Region "Public Interface"

    Public Overridable ReadOnly Property FeatureCodes As IEnumerable(Of Integer)
        Get
            Return Enumerable.Empty(Of Integer)
        End Get
    End Property

    Public Overridable Function GetRequiredFeatures(objTier As [Itier]) As IEnumerable(Of IFeature)
        Dim features As New List(Of IFeature)

        ' thsdDisabled is True exactly when the THSD feature was added for the modem. The TDMA
        ' scan below is then skipped, so that feature appears at most once.
        Dim thsdDisabled As Boolean

        ' check thsd
        If objTier.CurrentProvider.Field("DataTHSDModemEnabled").ValueLong(1) = 1 Then
            features.Add(New ExactFeature(cSFE_THSD_FC, TerminalSupportSoftwareResources.Properties.Resources.DisableGartenoHighSpeedDataByClearingTheThsdModemEnabledCheckBoxOnTheConvDataParamsFormUnderConventiona))
            thsdDisabled = True
        Else
            thsdDisabled = False
        End If

        ' check for any tdma
        If Not thsdDisabled Then
            Dim tdmaRec As IdbItem = objTier.CurrentProvider.Items(81)
            For recNum As Integer = 1 To tdmaRec.RecordCount
                ' TDMA records with scheme 2 or 3 need the same THSD feature code. Exit For stops
                ' at the first match so only one entry is added.
                If tdmaRec.Fields("DSDBM_TDMA_MOD_SCHEME").ValueLong(recNum) = 2 Or tdmaRec.Fields("DSDBM_TDMA_MOD_SCHEME").ValueLong(recNum) = 3 Then
                    features.Add(New ExactFeature(cSFE_THSD_FC, TerminalSupportSoftwareResources.Properties.Resources.DisableGartenoHighSpeedDataByClearingTheThsdModemEnabledCheckBoxOnTheConvDataParamsFormUnderConventiona))
                    Exit For
                End If
            Next
            tdmaRec = Nothing
        End If

        ' check mpt
        If CType(gobjLocalTier.MPT.IsTrunkedModeAccessible(objTier), ValidationResult(Of Object)).Successful Then
            features.Add(New ExactFeature(cSFE_MPT_FC, TerminalSupportSoftwareResources.Properties.Resources.DisableMptBySettingStartupModeToConventionalOnTheStartupFormDisablingTheMptMenuItemRemovingTheSwitch))
        End If

        ' check GPS is not enabled
        If ((objTier.CurrentProvider.Items(69).Fields("GPSEnabled").ValueLong(1) = 1) And (gobjLocalTier.MenuEdit.IsMenuActionEnabled(objTier.CurrentProvider, CType(1001, dsdbm_items_head), 1, CType(14, uichwm_menuActionId_t), uichwm_menuActionId_t.uichwm_menuActionDisplay) Or (gobjLocalTier.MenuEdit.IsMenuActionEnabled(objTier.CurrentProvider, CType(1002, dsdbm_items_head), 1, CType(46, uichwm_menuActionId_t), uichwm_menuActionId_t.uichwm_menuActionDisplay)))) Then
            features.Add(New ExactFeature(cSFE_GPS_FC, TerminalSupportSoftwareResources.Properties.Resources.DisableGpsDisplayByClearingTheGpsPositionReportingEnabledFieldOnTheConvDataParamsFormOrByClearingThe))
        End If

        ' check MDC1200 signalling types
        If Not (objTier.CurrentProvider.Items(21).Fields("SignallingType").FindLong(4) <= 0) Then
            features.Add(New ExactFeature(cSFE_MDC1200_FC, TerminalSupportSoftwareResources.Properties.Resources.RemoveMdc1200SignallingTypeAssignedToAnyNetworkAndProgramTheRadioWithTheNewSettings)) ' >= 1  = contains MDC1200
        End If

        ' check multi-torso
        Dim lastDecodedRadioInfo As IRadioInfo = objTier.Messenger.GetLastDecodedConfigData()
        Dim strTierName As String = lastDecodedRadioInfo.TierName
        Dim strDbVersion As String = lastDecodedRadioInfo.DatabaseVersion
        lastDecodedRadioInfo = Nothing
        Dim displayAccessCondition As Boolean = False
        ' And evaluates both sides, so DatabaseVersion must parse as an integer even when the tier
        ' is not TM8200, or Convert.ToInt32 throws. For other tiers, or versions below 26, the
        ' multi-torso feature is never required.
        If StrComp(strTierName, "TM8200", CompareMethod.Binary) = 0 And
          Convert.ToInt32(strDbVersion) >= 26 Then   'getting display access for multi-torso command is only supported on 8200 db version 26 and above then proceed with checks

            ' multi torso is not allowed if the radio does not allow display access for multi-torso, we use the first function key access of multi torso as an indication of display access for multi-torso
            If gobjLocalTier.MenuEdit.IsMenuActionEnabled(objTier.CurrentProvider, CType(1001, dsdbm_items_head), 1, CType(14, uichwm_menuActionId_t), uichwm_menuActionId_t.uichwm_menuActionNextTorso) Then
                displayAccessCondition = True
            End If

            ' Without display access from the menu, any one of these function key settings also
            ' counts.
            If Not (displayAccessCondition) AndAlso (gobjLocalTier.KeySettings.IsFunctionSet(objTier, 45) _
                                            Or gobjLocalTier.KeySettings.IsFunctionSet(objTier, 48) _
                                            Or gobjLocalTier.KeySettings.IsFunctionSet(objTier, 46) _
                                            Or gobjLocalTier.KeySettings.IsFunctionSet(objTier, 40) _
                                            Or gobjLocalTier.KeySettings.IsFunctionSet(objTier, 51)) Then
                displayAccessCondition = True
            End If
        End If
        If displayAccessCondition Then
            features.Add(New ExactFeature(cSFE_MULTI_TORSO_FC, TerminalSupportSoftwareResources.Properties.Resources.DisableTheRepeaterConventionalMenuItemAndRemoveAnyConventionalFunctionKeySettingsOfDualBody))
        End If

        ' check multi-heads
        Dim provider As Iprovider = objTier.CurrentProvider
        ' The multi-head action being enabled in either menu makes the feature required.
        If gobjLocalTier.MenuEdit.IsMenuActionEnabled(objTier.CurrentProvider, CType(1001, dsdbm_items_head), 1, CType(14, uichwm_menuActionId_t), uichwm_menuActionId_t.uichwm_menuActionMultiHead) Or (gobjLocalTier.MenuEdit.IsMenuActionEnabled(objTier.CurrentProvider, CType(1002, dsdbm_items_head), 1, CType(46, uichwm_menuActionId_t), uichwm_menuActionId_t.uichwm_menuActionMultiHead)) Then
            features.Add(New ExactFeature(cSFE_MULTI_HEAD_FC, TerminalSupportSoftwareResources.Properties.Resources.DisableTheMultiHeadInfoFieldOnBothTheConventionalAndMptMenuFormsAndProgramTheRadioWithTheNewSettings))
        End If

        ' check TDMA
        If provider.Items(81).RecordCount > 0 Then
            features.Add(New ExactFeature(cSFE_TDMA_FC, TerminalSupportSoftwareResources.Properties.Resources.RemoveAllTdmaChannelsFromTheTdmaFormAndProgramTheRadioWithTheNewSettings)) ' >=1 - has TDMA
        End If

        ' check call queuing
        If provider.Items(82).Fields("DSDBM_CALL_QUEUING").ValueLong(1) <> 4 Then
            features.Add(New ExactFeature(cSFE_CONV_CALL_QUEUING, TerminalSupportSoftwareResources.Properties.Resources.SetTheCallQueuingFieldOnTheConventionalUiFormToDisabledAndProgramTheRadioWithTheNewSettings))
        End If

        ' check lone worker startup
        If provider.Field("DSDBM_LONEWORKER_STARTUP").ValueLong(1) <> 0 Then
            features.Add(New ExactFeature(cSFE_LONE_WORKER_SUPPORT, TerminalSupportSoftwareResources.Properties.Resources.SetTheActivationTypeFieldOnTheLoneWorkerFormToDisabledAndProgramTheRadioWithTheNewSettings))
        End If
        provider = Nothing

        ' check mid and wide band (BR_Radio_0018)
        If AreMidAndWideBandFrequenciesInUse(objTier.CurrentProvider, objTier.Messenger.GetLastDecodedConfigData()) Then
            features.Add(New ExactFeature(cSFE_UNRESTRICTED_WIDEBAND, TerminalSupportSoftwareResources.Properties.Resources.EnsureChannelsMeetFccNarrowbandingRestrictionsConventionalAndTrunkedBlocks))
        End If

        Return features
    End Function

    ''' <summary>
    ''' Runs any 'T/S' specific pre programming checks
    ''' </summary>
    ''' <param name="objTier">(required) Tier object containing the current config</param>
    ''' <returns>True if passed</returns>
    Public Overridable Function RunPreProgramValidation(objTier As [Itier]) As Boolean

        ' The licence check runs first; on failure the control head check is skipped.
        If Not ValidateFeaturesAreLicensed(objTier) Then
            Return False
        End If

        If Not gobjLocalTier.UI.IsValidDataForControlHead(objTier, objTier.Messenger.GetLastDecodedConfigData()) Then
            Return False
        End If

        Return True
    End Function

    Public Overridable Function FeatureIsEnabled(lngFeatureCode As Integer, fcFlcList As String) As Boolean

        Dim strEnabler As String = String.Empty
        ' An empty or whitespace-only list means the feature is not licensed.
        fcFlcList = Trim(fcFlcList)

        If Not String.IsNullOrEmpty(fcFlcList) Then

            Dim delimitedValues As String() = CommonGlobals.SplitString(fcFlcList, ",", -1, CompareMethod.Binary)
            ' The list is read as triples of code, enabler and a third unused entry, so it must
            ' hold whole triples with numeric codes. For example, code 8 in the second triple sits
            ' at index 3 and its enabler at index 4.
            For values As Integer = 0 To delimitedValues.Length - 1 Step 3
                If CInt(delimitedValues(values)) = lngFeatureCode Then
                    strEnabler = delimitedValues(values + 1)
                    Exit For
                End If
            Next

            If Not String.IsNullOrEmpty(strEnabler) Then
                Dim sfeSequenceNum As Integer = SoftwareFeatureEnabler.SFESequenceNumberOf(strEnabler)
                ' The feature counts as licensed when the enabler's sequence number is odd, e.g. 3
                ' enables and 4 does not. A code absent from the list gives False.
                Return (sfeSequenceNum Mod 2) = 1
            End If
        End If

        Return False
    End Function

    Public Overridable Function ValidateFeaturesAreLicensed(tier As Itier) As Boolean
        Dim invalidFeatures As New List(Of IFeature)
        For Each feature In GetRequiredFeatures(tier)
            ' Unknown feature codes count as unlicensed only for AnyFeature entries; ExactFeature
            ' entries treat them as licensed. The last decoded config is never cleared from here.
            Select Case feature.ValidateFeatureIsLicensed(Function(featureCode) CheckSfeIsEnabled(tier.Messenger, featureCode, False, TypeOf feature Is AnyFeature))

                ' A communication failure aborts at once with no message, and the remaining
                ' features are not checked.
                Case IsLicensedResult.ActionFailed
                    Return False

                ' Unlicensed features are collected so that every hint is shown together after the
                ' loop.
                Case IsLicensedResult.NotLicensed
                    invalidFeatures.Add(feature)

                ' Any read status other than success, unknown code or communication failure ends
                ' up here.
                Case IsLicensedResult.ActionCancelled
                    Dim errorMessage As String = TerminalSupportSoftwareResources.Properties.Resources.UnableToReadTheLicensingInformationFromTheRadio
                    tier.Messenger.MsgBox(errorMessage, MsgBoxStyle.Exclamation)
                    Return False
            End Select
        Next

        If invalidFeatures.Any() Then
            tier.Messenger.ShowTodoList(TerminalSupportSoftwareResources.Properties.Resources.TheCurrentConfigurationContainsOneOrMoreUnlicensedFeatures, invalidFeatures.Select(Function(f) f.Hint))
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheCurrentConfigurationContainsOneOrMoreUnlicensedFeatures, MsgBoxStyle.Exclamation)
            Return False
        End If

        Return True
    End Function

    Friend Overridable Function CheckSfeIsEnabled(messenger As ITransMessage, featureCode As Integer) As IsLicensedResult
        Return CheckSfeIsEnabled(messenger, featureCode, False, False)
    End Function

    Friend Overridable Function CheckSfeIsEnabled(messenger As ITransMessage, featureCode As Integer, clearLastDecodedIfNotLicensed As Boolean, treatUnknownAsUnlicensed As Boolean) As IsLicensedResult
        Dim flcData As ReadFlcResponse = messenger.ReadFLC(CStr(featureCode), True, True)

        Select Case flcData.ResponseStatus

            Case ReadFLCStatus.rflc_read_success
                If FeatureIsEnabled(featureCode, flcData.ResponseCode) Then
                    Return IsLicensedResult.Licensed
                Else
                    ' The last decoded config is cleared only for a successfully read, unlicensed
                    ' feature.
                    If clearLastDecodedIfNotLicensed Then
                        messenger.ClearLastDecodedConfig()
                    End If
                    Return IsLicensedResult.NotLicensed
                End If

            Case ReadFLCStatus.rflc_unknownCode
                If treatUnknownAsUnlicensed Then
                    Return IsLicensedResult.NotLicensed
                Else
                    Return IsLicensedResult.Licensed
                End If

            Case ReadFLCStatus.rflc_commFailure
                Return IsLicensedResult.ActionFailed

            Case Else
                Return IsLicensedResult.ActionCancelled

        End Select
    End Function

#End Region

#Region "Specific Validation Checks"

    Public Overridable Function AreMidAndWideBandFrequenciesInUse(provider As Iprovider, lastDecoded As IRadioInfo) As Boolean
        ' The MPT check runs only when no conventional channel is restricted.
        If gobjLocalTier.FccRestrictedConventionalChannels.AreAnyConventionalChannelsRestricted(provider, gobjLocalTier.FccNarrowbanding) Then
            Return True
        End If
        If gobjLocalTier.FccRestrictedMptChannels.AreAnyMptChannelsRestricted(provider, gobjLocalTier.FccNarrowbanding, CType(gobjLocalTier.TrunkedChannelBlocks, XpaCore.CommonTier.MptDmrTrunking.MptDmrTrunkedChannels)) Then
            Return True
        End If
        Return False
    End Function

#End Region

End Class
