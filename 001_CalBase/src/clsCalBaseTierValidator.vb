Option Strict On
Option Explicit On

Imports Types
Imports Garteno.XpaPublicInterface

''' <summary>
''' Calibration tier validator that passes field, form and trigger checks to the modval modules
''' using the primary tier set in Initialize.
''' </summary>
Public Class clsCalBaseTierValidator
    Implements ICalTierValidator

    Private _validator As Ivalidator
    Private _primaryTier As ICalTier
    Private _permitOpenForm As CalBasePermitOpenForm

    ''' <summary>
    ''' This tier never blocks programming.
    ''' </summary>
    Public Function AllowedToProgram(tier As Itier, providerFunc As Func(Of Iprovider), getRadioItemsByItemNumbers as Func(Of Iprovider, IEnumerable(Of Integer), Dictionary(Of Integer, IdbItem))) As Boolean Implements ICalTierValidator.AllowedToProgram
        Return True
    End Function

    Private Function AddRecord(lngItemNr As Integer, lngRecordCount As Integer) As Boolean Implements ItierValidator.AddRecord
        ' Records of items 0, 1 and 2 can only be updated, so adding is refused whatever the
        ' record count.
        Select Case lngItemNr
            Case 0, 1, 2
                'because we don't allow users to add or delete these records only update them.
                Return False
            Case Else
                Return True
        End Select
    End Function

    Private Function DeleteRecords(itemNumber As Integer, recordNumbers As IEnumerable(Of Integer)) As Boolean Implements ItierValidator.DeleteRecords
        'all items can have the record deleted
        Return True
    End Function

    Private Function EnterFocusByUIID(uiid As String, value As Object, recordNumber As Integer) As Boolean Implements ItierValidator.EnterFocusByUIID
        Return modvalEnterFocus.EnterFocusByUIID(uiid, value, recordNumber, _primaryTier)
    End Function

    Private Function ExecuteByTriggerID(triggerID As String, recordNumber As Integer) As Boolean Implements ItierValidator.ExecuteByTriggerID
        Return modvalTrigger.ExecuteByTriggerID(triggerID, _primaryTier)
    End Function

    Private Function FormValidationByFormName(formName As String, Optional closingForm As Boolean = True,
                                              Optional isParentNavigatorChange As Boolean = False) _
        As Boolean Implements ItierValidator.FormValidationByFormName
        Dim blnTryAgain As Boolean = True
        Dim strCommPort As String
        Dim tier As ITransMessage = _primaryTier.Messenger
        Dim blnResult As Boolean = False


        ' The loop repeats only when the user asks to retry the test shutdown commands. Any other
        ' failure, or declining the retry, ends it with the failure kept.
        Do While blnTryAgain
            blnResult = modvalFormValidation.FormValidationByFormName(formName, CType(_primaryTier, Itier))

            If blnResult Then
                blnTryAgain = False
            Else
                ' A retry is offered only when the form is closing and the radio has finished
                ' calibration. Otherwise a failed validation returns False at once.
                If closingForm And tier.PhoenixRadioState = ePhoenix_Radio_State.eDoneCalibration Then

                    blnTryAgain = tier.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Validation_TestShutdownCommandsUnable,
                                              MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) = MsgBoxResult.Yes
                    If blnTryAgain Then
                        ' Uses the saved port, or COM1 when no port setting exists.
                        strCommPort = tier.GetSetting("CommPort", "COM1")
                        ' Switching back to the test state and then to done calibration sends the
                        ' shutdown commands again. Validation then runs once more on the next
                        ' pass.
                        tier.ChangePhoenixRadioState(ePhoenix_Radio_State.eIsCalibratingTest, strCommPort, False)
                        tier.ChangePhoenixRadioState(ePhoenix_Radio_State.eDoneCalibration, strCommPort, False)
                    End If
                Else
                    blnTryAgain = False
                End If
            End If
        Loop
        ' After any failed validation, the user is sent back to the specifications form.
        If Not blnResult Then
            tier.ChangeToSpecificationsForm()
        End If

        Return blnResult
    End Function

    Private Function GetEnabledStatebyUIID(strUIID As String, Optional lngRecordnr As Integer = 1) As Boolean Implements ItierValidator.GetEnabledStatebyUIID
        Return modvalFieldEnabled.GetEnabledStatebyUIID(CType(_primaryTier, Itier), strUIID, lngRecordnr)
    End Function

    Function GetInstructions(instructionSetId As String) As System.Collections.Generic.IEnumerable(Of String) Implements ICalTierValidator.GetInstructions
        ' Matching ignores case, and an unknown id returns Nothing. Both final bias stages use the
        ' same instructions.
        Select Case UCase(instructionSetId)
            Case "TCXO_INSTRUCTIONS"
                Return modvalCalInstructions.TCXOInstructions()
            Case "AD6521_INSTRUCTIONS"
                Return modvalCalInstructions.AD6521Instructions(_primaryTier)
            Case "RECEIVER_INSTRUCTIONS"
                Return modvalCalInstructions.ReceiverInstructions()
            Case "MUTE_INSTRUCTIONS"
                Return modvalCalInstructions.MuteInstructions()
            Case "FINALBIAS1_INSTRUCTIONS", "FINALBIAS2_INSTRUCTIONS"
                Return modvalCalInstructions.FinalBiasInstructions(_primaryTier)
            Case "TXDRIVERLIMIT_INSTRUCTIONS"
                Return modvalCalInstructions.TxDriverLimitInstructions(_primaryTier)
            Case "TXPWRCNTRL_INSTRUCTIONS"
                Return modvalCalInstructions.TxPowerControlInstructions(_primaryTier)
            Case "HPMCLAMPPOWER_INSTRUCTIONS"
                Return modvalCalInstructions.HPMClampPowerInstructions(_primaryTier)
        End Select

        Return Nothing
    End Function

    Private Sub Initialize(objTier As Itier, delegateTier As Itier, objValidator As Ivalidator) _
        Implements ItierValidator.Initialize
        ' objTier must also implement ICalTier, or this cast throws. delegateTier is not kept, and
        ' each call creates a new form permission checker.
        _primaryTier = CType(objTier, ICalTier)
        _validator = objValidator
        _permitOpenForm = New CalBasePermitOpenForm
    End Sub

    Private Function PermissionToOpenFormByFormName(strFormName As String) As Boolean _
        Implements ItierValidator.PermissionToOpenFormByFormName
        Return _permitOpenForm.PermissionToOpenFormByFormName(strFormName, _primaryTier)
    End Function

    Private Function RunFinalValidation() As Boolean Implements ItierValidator.RunFinalValidation
        Return modvalFinalValidation.RunFinalValidation(_primaryTier)
    End Function

    Private Function RunPreProgramValidation(targetProvider As IProviderReader(Of IPartitionReader),
                                             targetRadioInfo As IRadioInfo) As Boolean _
        Implements ItierValidator.RunPreProgramValidation
        Dim lngAns As MsgBoxResult = MsgBoxResult.Yes

        ' Programming goes ahead only when the user answers Yes, because it overwrites the
        ' calibration data already in the radio.
        lngAns = _primaryTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.cal_YouWillOverwriteTheCalibrationDataInTheRadioWithThisProgramRadioActionAreYouSureYouWishToContinu,
                                               MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question)

        Return lngAns = MsgBoxResult.Yes
    End Function

    ''' <summary>
    ''' Returns Nothing, not an empty sequence, so callers must allow for Nothing.
    ''' </summary>
    Public Function GetRequiredFeatures() As IEnumerable(Of IFeature) Implements ICalTierValidator.GetRequiredFeatures
        Return Nothing
    End Function

    Private Function ValidatingByUIID(uiid As String, ByRef value As Object, recordNr As Integer) As Boolean _
        Implements ItierValidator.ValidatingByUIID
        Return modvalFieldValidation.ValidatingByUIID(CType(_primaryTier, Itier), uiid, value, recordNr)
    End Function

    Private Sub FieldValidated(uiid As String, oldValue As Object, recordNumber As Integer) _
        Implements ItierValidator.FieldValidated
        ' do nothing
    End Sub

    Private Function ExitFocusByUIID(uiid As String, value As Object, recordNumber As Integer) As Boolean _
        Implements ItierValidator.ExitFocusByUIID
        Return modvalExitFocus.ExitFocusByUIID(CType(_primaryTier, Itier), uiid, value, recordNumber)
    End Function

    Private Property Validator1 As Ivalidator Implements ItierValidator.Validator
        Get
            Return _validator
        End Get
        Set(ByVal Value As Ivalidator)
            _validator = Value
        End Set
    End Property
End Class
