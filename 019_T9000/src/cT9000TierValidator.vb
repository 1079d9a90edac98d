Imports Garteno.XpaPublicInterface
Imports Types


''' <summary>
''' _primaryTier is only set in Initialize. Every validation method below reads it, so Initialize
''' must run first.
''' </summary>
Public Class cT9000TierValidator
    Implements ItierValidator

    Private _validator As Ivalidator
    Private _primaryTier As Itier

    Public Function AllowedToProgram(tier As Itier, providerFunc As Func(Of Iprovider), getRadioItemsByItemNumbers As Func(Of Iprovider, IEnumerable(Of Integer), Dictionary(Of Integer, IdbItem))) As Boolean Implements ItierValidator.AllowedToProgram
        Return True
    End Function

    Private Function ItierValidator_AddRecord(ByVal itemNumber As Integer, ByVal recordCount As Integer) As Boolean Implements ItierValidator.AddRecord
        Dim provider As Iprovider
        Dim lngNet As Integer
        Dim strFormat As String
        '--------------------------------------------------------------------------
        '
        '0) Create any subrecords that are needed now that the main
        '   table record has been added.
        '1) Do any custom validation
        '
        '--------------------------------------------------------------------------
        provider = _primaryTier.CurrentProvider

        'NOTE the order in which the records are added is important which is why
        'each table is handled separately rather and not stuck in a loop for tables
        Select Case itemNumber
            ' Adding one network record adds exactly one record to each of these five items. The
            ' order stays as written.
            Case 21
                'Add the required signalling subtables
                provider.Items(53).AddRecord()
                provider.Items(36).AddRecord()
                provider.Items(75).AddRecord()
                provider.Items(67).AddRecord()
                provider.Items(72).AddRecord()
            Case 29
                'Add the signalling
                provider.Items(48).AddRecord()
                provider.Items(31).AddRecord()
                ' Each new record of item 29 adds seven records to item 49.
                For lngNet = 1 To 7
                    provider.Items(49).AddRecord()
                Next
            Case 37
                'nothing now.
            Case 1115
                With provider
                    ' The value of CurrentSelcallNumber in record 1 is used as the record number
                    ' for reading RxFormat_t9k.
                    lngNet = .Field("CurrentSelcallNumber").ValueLong(1)
                    strFormat = .Field("RxFormat_t9k").ValueString(lngNet)
                    'Check whether adding a signal for an S-Burst exists in the network's RxFormat 
                    If InStr(1, strFormat, "S", CompareMethod.Binary) = 0 Then
                        Dim msg = TerminalSupportSoftwareResources.Properties.Resources.ThereIsNoSBurstPresentInTheRxFormatForTheCurrentSignallingSystemPleaseAddAnSBurstBeforeAddingAContro
                        _primaryTier.Messenger.MsgBox(msg, MsgBoxStyle.Information)
                        ' Returning False after the message stops the add. No subrecords are
                        ' created for this item.
                        Return False
                    End If
                End With
        End Select

        ' Item 37 and all items not listed are always allowed.
        Return True
    End Function


    Private Function ItierValidator_DeleteRecords(ByVal itemNumber As Integer,
                                          ByVal recordNumbers As IEnumerable(Of Integer)) As Boolean Implements ItierValidator.DeleteRecords
        'Need to perform any validation (can we delete this record?)
        'This tier doesn't currently have a record owner, so do this here.
        Select Case itemNumber
            Case 5
                ' Single throws unless exactly one record number is passed. For these items,
                ' deletion therefore works one record at a time.
                Return DeleteChannel(_primaryTier, recordNumbers.Single)
            Case 18
                Return DeleteScanGroupMember(_primaryTier, recordNumbers.Single)
            Case 21
                Return DeleteNetwork(_primaryTier, recordNumbers.Single)
            Case 29
                Return DeleteSelcall(_primaryTier, recordNumbers.Single)
            Case 37
                Return DeleteType99(_primaryTier, recordNumbers.Single)
            Case 64
                Return DeleteDTMF(_primaryTier, recordNumbers.Single)
        End Select


        ' Deletes of any other item are allowed without a check.
        Return True
    End Function

    Private Function ItierValidator_EnterFocusByUIID(ByVal uiid As String,
                                             ByVal value As Object,
                                             ByVal recordNumber As Integer) As Boolean Implements ItierValidator.EnterFocusByUIID
        Return False
    End Function

    Private Function ItierValidator_ExecuteByTriggerID(triggerID As String, recordNumber As Integer, ParamArray arguments As Object()) As Boolean Implements ItierValidator.ExecuteByTriggerID
        Return False
    End Function

    Private Function ItierValidator_FormValidationByFormName(ByVal formName As String,
                                                     Optional ByVal closingForm As Boolean = True,
                                                     Optional ByVal isParentNavigatorChange As Boolean = False) As Boolean Implements ItierValidator.FormValidationByFormName

        ' isParentNavigatorChange is not passed on, so it has no effect on form validation.
        Return FormValidationByFormName(formName, _primaryTier, closingForm)
    End Function

    Private Function ItierValidator_GetEnabledStatebyUIID(ByVal uiid As String,
                                                  Optional ByVal recordNumber As Integer = 1) As Boolean Implements ItierValidator.GetEnabledStatebyUIID
        ' recordNumber defaults to 1 when the caller omits it.
        Return GetEnabledStateByUIID(_primaryTier, uiid, recordNumber)
    End Function

    Private Sub ItierValidator_Initialize(ByVal tier As Itier,
                                  ByVal delegateTier As Itier,
                                  ByVal validator As Ivalidator) Implements ItierValidator.Initialize
        ' The tier passed here is the one used for all checks, even when this validator belongs to
        ' a delegate.
        _primaryTier = tier
        _validator = validator
    End Sub

    Private Function ItierValidator_PermissionToOpenFormByFormName(ByVal formName As String) As Boolean Implements ItierValidator.PermissionToOpenFormByFormName
        ' Every form may be opened.
        Return True
    End Function

    Private Function ItierValidator_RunFinalValidation() As Boolean Implements ItierValidator.RunFinalValidation
        Return ChannelsFinalValidation(_primaryTier) AndAlso FunctionKeysFinalValidation(_primaryTier)
    End Function

    Private Function ItierValidator_RunPreProgramValidation(ByVal targetProvider As IProviderReader(Of IPartitionReader), ByVal targetRadioInfo As IRadioInfo) As Boolean Implements Types.ItierValidator.RunPreProgramValidation
        ' The TM8100 has no checks of its own before programming.
        Return True
    End Function
    Public Function GetRequiredFeatures() As IEnumerable(Of IFeature) Implements ItierValidator.GetRequiredFeatures
        Return Nothing
    End Function
    Private Function ItierValidator_ValidatingByUIID(ByVal uiid As String,
                                             ByRef value As Object,
                                             ByVal recordNr As Integer) As Boolean _
                                            Implements ItierValidator.ValidatingByUIID
        'Required as a second pass validation
        '   Validate by UIID
        '   UIID is passed though so that a more specific testing can be done.
        '   For example, when testing at a field level, the first parameter can be used to find out who's been validated
        ' Used when UIID entered
        ' Simple validation: field value vs field number and / or reset (validation of single field)
        Return ValidatingByUIID(uiid, value, recordNr, _primaryTier)
    End Function

    Private Sub ItierValidator_FieldValidated(ByVal uiid As String, ByVal oldValue As Object, ByVal recordNumber As Integer) Implements ItierValidator.FieldValidated
        'nothing
    End Sub

    Private Function ItierValidator_ExitFocusByUIID(ByVal uiid As String, ByVal value As Object, ByVal recordNumber As Integer) As Boolean Implements ItierValidator.ExitFocusByUIID
        Return True
    End Function

    Private Property Validator As Ivalidator Implements ItierValidator.Validator
        Get
            Return _validator
        End Get
        Set(ByVal value As Ivalidator)
            _validator = value
        End Set
    End Property

    Public Function HowManyRowsCanBeAddedToGrid(ByVal gridId As String) As Integer Implements ItierValidator.HowManyRowsCanBeAddedToGrid
        Return -1
    End Function

    Public Sub AddSideEffect(ByVal sideEffect As Action) Implements ItierValidator.AddSideEffect
        _validator.AddSideEffect(sideEffect)
    End Sub

End Class
