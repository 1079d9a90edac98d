Imports System.Linq
Imports Types
Imports TerminalSupportSoftwareResources.Properties.Resources
Imports XpaCore

''' <summary>
''' Forwards requests to the tier's validator and shows localized messages when a check fails.
''' Tier must be set before any member is called.
''' </summary>
Public Class clsValidator
    Implements Ivalidator

    Private Const cERRORSTYLE As MsgBoxStyle = MsgBoxStyle.Exclamation

    Private Const cWARNINGSTYLE As MsgBoxStyle = MsgBoxStyle.Information

    Private mobjTier As Types.Itier

    Public Function FinalValidation() As Boolean Implements Ivalidator.FinalValidation
        Return mobjTier.Validator.RunFinalValidation()
    End Function

    Public Function FormValidationByFormName(ByVal userControlName As String, ByVal formName As String, ByVal closingForm As Boolean, ByVal isParentNavigatorChange As Boolean) As Boolean Implements IValidator.FormValidationByFormName
        Return mObjTier.Validator.FormValidationByFormName(userControlName, closingForm, isParentNavigatorChange)
    End Function

    Public Function PermissionToOpenFormByFormName(ByVal userControlName As String, ByVal formName As String) As Boolean Implements IValidator.PermissionToOpenFormByFormName
        If Not mobjTier.Validator.PermissionToOpenFormByFormName(userControlName) Then
            mobjTier.Messenger.MsgBox(Info_UnableToOpenForm, cERRORSTYLE, formName)
            Return False
        End If
        Return True
    End Function

    Public Function PreProgramValidation(ByVal targetProvider As Types.IProviderReader(Of Types.IPartitionReader), ByVal targetRadioInfo As Types.IRadioInfo) As Boolean Implements IValidator.PreProgramValidation
        Return mobjTier.Validator.RunPreProgramValidation(targetProvider, targetRadioInfo)
    End Function

    Public Function RequestAddRecord(ByVal itemId As Integer) As Boolean Implements Ivalidator.RequestAddRecord
        Dim strGroupDescription As String = String.Empty
        Dim intMaxRecords As Integer
        Dim intCurrentRecordCount As Integer

        With mobjTier.CurrentProvider
            strGroupDescription = .Items(itemId).Description
            intMaxRecords = .Items(itemId).MaxRecords
            intCurrentRecordCount = .Items(itemId).RecordCount
        End With

        ' Adding is refused once the count reaches MaxRecords; the current count is passed on
        ' to AddRecord.
        If intCurrentRecordCount >= intMaxRecords Then
            mobjTier.Messenger.MsgBox(Info_MaximumNumberAllowedIs, cERRORSTYLE, strGroupDescription, mobjTier.CurrentTierInfo.Description, intMaxRecords.ToString)
            Return False
        End If

        Return mobjTier.Validator.AddRecord(itemId, intCurrentRecordCount)
    End Function

    Public Function RequestDeleteRecords(ByVal itemId As Integer, ByVal recordNumbers As System.Collections.Generic.IEnumerable(Of Integer)) As Boolean _
    Implements Ivalidator.RequestDeleteRecords

        Dim strGroupDescription As String = String.Empty
        Dim intMinRecords As Integer

        With mobjTier.CurrentProvider
            strGroupDescription = .Items(itemId).Description
            intMinRecords = .Items(itemId).MinRecords

            ' Deletion is refused when removing the records in recordNumbers would leave
            ' fewer than the minimum.
            If .Items(itemId).RecordCount - recordNumbers.Count() < intMinRecords Then
                ' With a minimum of zero the refusal is silent.
                If intMinRecords <> 0 Then
                    If intMinRecords = 1 Then
                        mobjTier.Messenger.MsgBox(Info_CannotDeleteAllOfThe, cERRORSTYLE, strGroupDescription)
                    Else
                        mobjTier.Messenger.MsgBox(Info_MinimumNumberAllowedIs, cERRORSTYLE, strGroupDescription, mobjTier.CurrentTierInfo.Description, intMinRecords.ToString)
                    End If
                End If
                Return False
            End If

        End With

        Return mobjTier.Validator.DeleteRecords(itemId, recordNumbers)
    End Function


    Public Property Tier() As Types.Itier Implements Ivalidator.Tier
        Get
            Return Me.mobjTier
        End Get
        Set(ByVal objTier As Types.Itier)
            Me.mobjTier = objTier
        End Set
    End Property


    Public Function ValidatingByUIID(ByVal uiid As String, ByVal value As Object, ByVal recordNumber As Integer) As Boolean _
    Implements Ivalidator.ValidatingByUIID


        ' ASCII fields skip numeric checks; every field then goes through text checks.
        If Not (mobjTier.CurrentProvider.field(uiid).VectorType = VType.VTString) AndAlso _
           Not GeneralNumericFieldValidation(uiid, value) Then
            Return False
        End If

        ' Trailing spaces are trimmed so they count toward neither length nor allowed
        ' characters.
        If Not GeneralTextFieldValidation(uiid, RTrim(value)) Then
            Return False
        End If


        Return True
    End Function

    Public Function ValidatingByUiidHex(ByVal uiid As String, ByVal value As String, ByVal recordNumber As Integer, ByVal rawField As String) As Boolean _
        Implements IValidator.ValidatingByUiidHex

        ' The hex text is checked as an integer against rawField's limits, while uiid only
        ' supplies the label, and limits in the message are shown back in hex.
        Dim intNumericValue As Integer = CommonGlobals.ConvertHexToNumericInteger(value)

        If Not GeneralNumericFieldValidation(rawField, intNumericValue, uiid) Then
            Return False
        End If
        Return True

    End Function

    Public Function ExitFocusByUIID(ByVal uiid As String, ByVal value As Object, ByVal recordNumber As Integer) As Boolean _
        Implements IValidator.ExitFocusByUIID
        ' Error 13 is a type mismatch; Exit Function then returns the Boolean default, False.
        ' Any other error is rethrown as a plain Exception carrying only its description.
        On Error GoTo ErrorHandler
        Return mobjTier.Validator.ExitFocusByUIID(uiid, value, recordNumber)
ErrorHandler:
        If Err.Number = 13 Then
            Exit Function
        End If
        Throw New System.Exception(Err.Description)
    End Function

    Private Function GeneralTextFieldValidation(ByVal uiid As String, ByVal value As String) As Boolean
        Dim strValidate As String = String.Empty
        Dim strLabelDescription As String = String.Empty
        Dim asNewWarningList As List(Of String) = Nothing

        Dim intCounter As Integer

        ' When GetComboItemsByUIID returns True and the value is empty, length and character
        ' checks are skipped. And does not short-circuit, so the lookup always runs.
        If mobjTier.ProviderOwner.GetComboItemsByUIID(mobjTier.CurrentProvider, uiid, 1, asNewWarningList) And String.IsNullOrEmpty(value) Then
            Return True
        End If

        Dim isDecimal As Boolean
        With mobjTier.CurrentProvider.field(uiid)
            strValidate = .Validation
            ' Localizing the allowed-character string keeps it in line with the decimal symbol
            ' the user types.
            If mobjTier.UserInterface.GetDecimalSymbolByUIID(uiid, isDecimal) And isDecimal Then
                strValidate = CommonGlobals.LocalizeString(strValidate)
            End If

            strLabelDescription = mobjTier.Messenger.GetFieldLabel(uiid)

            If .VectorType = VType.VTString Then
                ' A Max of zero or less means no length limit; Min is always enforced.
                If .Max > 0 And value.Length > .Max Then
                    mobjTier.Messenger.MsgBox(Validation_TheIsTooLong, cERRORSTYLE, strLabelDescription)
                    Return False
                End If

                If .Min > value.Length Then
                    mobjTier.Messenger.MsgBox(Validation_TheIsTooShort, cERRORSTYLE, strLabelDescription)
                    Return False
                End If
            End If

            If Not String.IsNullOrEmpty(strValidate) And Not String.IsNullOrEmpty(value) Then

                'Instr can handle " " characters. So they should passed to instr for validation, not as an empty string value ""

                For intCounter = 1 To Len(value)
                    ' Every character must occur somewhere in the Validation string, e.g.
                    ' "12a" fails at "a" against "0123456789".
                    If InStr(strValidate, Mid(value, intCounter, 1)) = 0 Then
                        mobjTier.Messenger.MsgBox(Validation_TheContainsInvalidCharacters, cERRORSTYLE, strLabelDescription)
                        Return False
                    End If
                Next

            End If

        End With

        Return True

    End Function

    Private Function GeneralNumericFieldValidation(uiid As String, value As Object, Optional hexFieldUiid As String = "") As Boolean
        Dim strErrorMessage As String = String.Empty
        Dim asArgs As String() = {}
        Dim strLabelDescription As String = String.Empty
        Dim createField As IdbField
        Dim strValidate As String = String.Empty
        Dim validatingHex As Boolean = Not String.IsNullOrEmpty(hexFieldUiid)
        Dim isValid As Boolean = True

        With mobjTier.CurrentProvider
            createField = .field(uiid)
        End With

        strValidate = createField.Validation

        ' And binds tighter than Or, so numeric checks run only when Step is above zero or
        ' Validation holds a numeric string. An empty Validation equals Nothing in VB, so it
        ' counts as absent.
        If Not (createField.Step > 0 Or Not (strValidate = Nothing) And IsNumeric(strValidate)) Then
            Return True
        End If

        If validatingHex Then
            strLabelDescription = mobjTier.Messenger.GetFieldLabel(hexFieldUiid)
        Else
            strLabelDescription = mobjTier.Messenger.GetFieldLabel(uiid)
        End If

        If Not IsNumeric(value) Then
            ' An empty entry gets the must-have-value message; any other non-numeric text gets
            ' the numeric-only message.
            strErrorMessage = If(String.IsNullOrEmpty(value.ToString), Validation_TheMustHaveValue, Validation_TheMayOnlyContainNumericValue)
            asArgs = {strLabelDescription}
            isValid = False
        End If

        Dim dblValue As Double

        If isValid Then
            dblValue = CDbl(value)
            With createField
                If .Step > 0 Then
                    ' Min and Max are enforced only for stepped fields; a field qualifying
                    ' only through a numeric Validation passes once the value is numeric.
                    If dblValue > .Max Or dblValue < .Min Then
                        strErrorMessage = The_Tk0_MustBeAValueWithinTheRange_Tk1_To_Tk2__Tk3_
                        ' Units are appended with a leading space unless the text is exactly
                        ' "units".
                        asArgs = {strLabelDescription, ConvertIfRequired(.Min, validatingHex), ConvertIfRequired(.Max, validatingHex), If(.Units <> "units", " " & .Units.ToString, String.Empty)}
                        isValid = False
                    ElseIf CDec(dblValue) Mod CDec(.Step) <> 0 Then
                        strErrorMessage = Info_MustHaveStepOf
                        asArgs = {strLabelDescription, ConvertIfRequired(.Step, validatingHex)}
                        isValid = False
                    End If
                End If
            End With
        End If

        If Not isValid Then
            mobjTier.Messenger.MsgBox(strErrorMessage, cERRORSTYLE, asArgs)
        End If

        Return isValid

    End Function

    Private Function ConvertIfRequired(value As Double, validatingHex As Boolean) As String
        If validatingHex Then
            Return CommonGlobals.ConvertNumericToHex(value.ToString, False)
        End If
        Return value.ToString
    End Function

    Public Function ValidateMutualExclusiveFields(ByVal currentUiid As String, _
                                                  ByVal dependentUiid As String, _
                                                  ByVal value As Integer, _
                                                  ByVal recordNumber As Integer, _
                                     Optional ByRef depFieldUpdated As Boolean = False) As Boolean Implements IValidator.ValidateMutualExclusiveFields

        Dim strDependentFieldLabel As String = String.Empty
        Dim strCurrentFieldLabel As String = String.Empty

        ' Reset first so a caller never sees a stale True from an earlier call.
        depFieldUpdated = False

        ' Only switching the current field on can clash; switching it off never prompts.
        If value = 1 Then

            With mobjTier

                If .CurrentProvider.field(dependentUiid).ValueLong(recordNumber) = 1 Then
                    Dim strQuestion As String = Tk0_And_Tk1_CanNotBeEnabledAtTheSameTimeIfYouProceed_Tk1_WillBeTurnedOffDoYouWishToProceed
                    strCurrentFieldLabel = .Messenger.GetFieldLabel(currentUiid)
                    strDependentFieldLabel = .Messenger.GetFieldLabel(dependentUiid)
                    ' Yes turns the dependent field off for this record and reports it through
                    ' depFieldUpdated; No rejects the change.
                    If .Messenger.MsgBox(strQuestion, MsgBoxStyle.Information + vbYesNo, strCurrentFieldLabel, strDependentFieldLabel) = MsgBoxResult.Yes Then
                        .CurrentProvider.field(dependentUiid).ValueLong(recordNumber) = 0
                        depFieldUpdated = True
                    Else
                        Return False
                    End If
                End If

            End With
        End If

        Return True

    End Function

    ' Changes that the tier validators defer until validation has passed, run once in the order
    ' they were added.
    Private ReadOnly mcolSideEffects As New List(Of Action)

    Public Sub AddSideEffect(ByVal sideEffect As Action) Implements Ivalidator.AddSideEffect
        mcolSideEffects.Add(sideEffect)
    End Sub

    Public Sub ClearSideEffects() Implements Ivalidator.ClearSideEffects
        mcolSideEffects.Clear()
    End Sub

    Public Sub RunSideEffects() Implements Ivalidator.RunSideEffects
        Dim sideEffects As Action() = mcolSideEffects.ToArray()
        mcolSideEffects.Clear()
        For Each sideEffect As Action In sideEffects
            sideEffect()
        Next
    End Sub

End Class
