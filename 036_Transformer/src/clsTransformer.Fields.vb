Imports Garteno.DataSchema
Imports Resources = TerminalSupportSoftwareResources.Properties.Resources

' The fields by UIID, their records and their validation: each goes through the schema's field
' of the UIID (006), the tier its MAPPING id names (the transforms between the stored and the
' shown value), the tier's validator and 011's validator.
Partial Public Class clsTransformer

#Region "Values"

    Private Function DoesFieldExist(uiid As String) As Boolean Implements Itransformer.DoesFieldExist
        Return CurrentProvider IsNot Nothing AndAlso Not String.IsNullOrEmpty(uiid) AndAlso CurrentProvider.DoesFieldExist(uiid)
    End Function

    ''' <summary>
    ''' The field of uiid; Nothing where the data has none.
    ''' </summary>
    Private Function FieldOf(uiid As String) As IdbField
        If Not DoesFieldExist(uiid) Then
            Return Nothing
        End If
        Return CurrentProvider.Field(uiid)
    End Function

    ''' <summary>
    ''' The tier that owns the field's transforms and combo items (the tier its MAPPING id names),
    ''' else the engine's tier.
    ''' </summary>
    Private Function OwnerTier(field As IdbField) As Itier
        If field.MappingID <> 0 Then
            Dim owner = mobjTier.TierByMappingID(field.MappingID)
            If owner IsNot Nothing Then
                Return owner
            End If
        End If
        Return mobjTier
    End Function

    ''' <summary>
    ''' The value shown for the record: a mapped field is first derived from the stored fields by
    ''' its tier's TransformToUI. The text "Undefined" for a UIID the data does not have, or a
    ''' record its field does not have.
    ''' </summary>
    Private Function GetValueByUIID(uiid As String, Optional recordNumber As Integer = 1) As Object Implements Itransformer.GetValueByUIID
        Dim field = FieldOf(uiid)
        If field Is Nothing OrElse recordNumber < 1 OrElse recordNumber > field.RecordCount Then
            Return Undefined
        End If
        If field.MappingID <> 0 Then
            OwnerTier(field).ProviderOwner.TransformToUI(CurrentProvider, field, recordNumber)
        End If
        Return FieldValue(field, recordNumber)
    End Function

    ''' <summary>
    ''' What the engine answers for a value it cannot resolve.
    ''' </summary>
    Private Const Undefined As String = "Undefined"

    Private Shared Function FieldValue(field As IdbField, recordNumber As Integer) As Object
        Select Case field.VectorType
            Case VType.VTString, VType.VTStrList
                Return field.ValueString(recordNumber)
            Case VType.VTDouble
                Return field.ValueDouble(recordNumber)
            Case VType.VTNumList
                Return field.ValueNumList(recordNumber)
            Case VType.VTDoubleList
                Return field.ValueDblList(recordNumber)
            Case Else
                Return field.ValueLong(recordNumber)
        End Select
    End Function

    Private Shared Sub SetFieldValue(field As IdbField, recordNumber As Integer, value As Object)
        Select Case field.VectorType
            Case VType.VTString, VType.VTStrList
                field.ValueString(recordNumber) = Convert.ToString(value)
            Case VType.VTDouble
                field.ValueDouble(recordNumber) = XpaCore.CommonGlobals.CDblLocal(Convert.ToString(value))
            Case VType.VTNumList
                field.ValueNumList(recordNumber) = DirectCast(value, ComVectorLib1.VLong)
            Case VType.VTDoubleList
                field.ValueDblList(recordNumber) = DirectCast(value, ComVectorLib1.VDouble)
            Case Else
                field.ValueLong(recordNumber) = CInt(value)
        End Select
    End Sub

    ''' <summary>
    ''' Sets the record's value when 011's general checks (range, step, length, characters) and the
    ''' tier's own checks let it: the value is stored, a mapped field's tier derives the stored
    ''' fields from it (TransformFromUI), the tier hears of the change and, with
    ''' checkForSideEffect, the changes it queued run; the host hears the value (UpdateUIField). False, after the checks' message (shown only
    ''' with displayErrorMessage), when a check refuses the value. A record the field does not have
    ''' is an ArgumentOutOfRangeException. A value as it already stands is True, with no check.
    ''' </summary>
    Private Function SetValueByUIID(uiid As String, value As Object, Optional recordNumber As Integer = 1, Optional displayErrorMessage As Boolean = True,
                                    Optional bNormaliseForEntrySetting As Boolean = False, Optional checkForSideEffect As Boolean = True) As Boolean Implements Itransformer.SetValueByUIID
        Dim field = FieldOf(uiid)
        If field Is Nothing Then
            Return False
        End If
        If recordNumber < 1 OrElse recordNumber > field.RecordCount Then
            Throw New ArgumentOutOfRangeException(NameOf(recordNumber), recordNumber, uiid)
        End If
        If bNormaliseForEntrySetting AndAlso TypeOf value Is String Then
            value = DirectCast(value, String).Trim()
        End If
        ' A check box gives its value as a Short, a list its key as text; the tiers' validators unbox an Integer (or its enum).
        If TypeOf value Is Short OrElse (TypeOf value Is String AndAlso field.VectorType = VType.VTLong AndAlso
                                         If(field.ComboIndexArray, New String() {}).Contains(DirectCast(value, String))) Then value = CInt(value)
        Dim oldValue = GetValueByUIID(uiid, recordNumber)
        ' A value set as it already stands runs no check (a list sets its value again on each
        ' Validating); a navigator's position set again still moves to its record, which may be another.
        If field.ItemID <> dsdbm_items_main.DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS AndAlso field.VectorType <> VType.VTNumList AndAlso
           field.VectorType <> VType.VTDoubleList AndAlso Convert.ToString(oldValue) = Convert.ToString(value) Then
            Return True
        End If
        Dim display = mblnDisplayMessages
        mblnDisplayMessages = display AndAlso displayErrorMessage
        Try
            If Not mobjValidator.ValidatingByUIID(uiid, value, recordNumber) OrElse
               Not mobjTier.Validator.ValidatingByUIID(uiid, value, recordNumber) Then
                mobjValidator.ClearSideEffects()
                Return False
            End If
            SetFieldValue(field, recordNumber, value)
            If field.MappingID <> 0 Then
                OwnerTier(field).ProviderOwner.TransformFromUI(CurrentProvider, field, recordNumber)
            End If
            mobjTier.Validator.FieldValidated(uiid, oldValue, recordNumber)
            If checkForSideEffect Then
                mobjValidator.RunSideEffects()
            Else
                mobjValidator.ClearSideEffects()
            End If
        Finally
            mblnDisplayMessages = display
        End Try
        ' A value set again as it was is no change.
        Dim newValue = GetValueByUIID(uiid, recordNumber)
        If Not Equals(oldValue, newValue) Then
            MarkChanged()
        End If
        RaiseEvent UpdateUIField(Me, New UIFieldEventArgs(uiid, String.Empty, recordNumber, newValue))
        Return True
    End Function

    ''' <summary>
    ''' The data has changes that a save has not written.
    ''' </summary>
    Private Sub MarkChanged()
        CurrentTierInfo.TierHasChanges = True
        CurrentTierInfo.TierHasPendingChanges = True
        CurrentTierInfo.TierHasDefaults = False
    End Sub

    ''' <summary>
    ''' Sets each mapped field (after moving its navigators to the record it names); stops at the
    ''' first value refused.
    ''' </summary>
    Private Function SetValues(values As IEnumerable(Of Pair(Of IFleetMapping, String))) As ValidationResult Implements Itransformer.SetValues
        Dim messages As New List(Of String)
        Dim collect As New Itransformer.MsgBoxEventHandler(Sub(prompt As String, buttons As MsgBoxStyle, ByRef answer As MsgBoxResult) messages.Add(prompt))
        AddHandler MsgBox, collect
        Try
            For Each pair In values
                Dim mapping = pair.First
                Dim accepted = mapping.Navigators.All(Function(n) SetValueByUIID(n.StorageUiid, n.Value, 1, False)) AndAlso
                               mapping.Uiids.All(Function(u) DoesFieldExist(u.Uiid) AndAlso SetValueByUIID(u.Uiid, pair.Second, u.RecordNumber, False))
                If Not accepted Then
                    Dim uiid = mapping.Uiids.Select(Function(u) u.Uiid).FirstOrDefault()
                    Return ValidationResult.Failure(If(messages.Any(), String.Join(Environment.NewLine, messages), String.Format(Resources._IsAnInvalidValueFor_InThe_Worksheet, pair.Second, GetFieldLabel(uiid), mobjFleetPro.WorksheetName)))
                End If
            Next
        Finally
            RemoveHandler MsgBox, collect
        End Try
        Return ValidationResult.Success()
    End Function

    Private Function GetRecordCountByUIID(uiid As String) As Integer Implements Itransformer.GetRecordCountByUIID
        Dim field = FieldOf(uiid)
        Return If(field Is Nothing, 0, field.RecordCount)
    End Function

    Private Function GetRecordCountByItem(item As Garteno.DataSchema.dsdbm_items_main) As Integer Implements Itransformer.GetRecordCountByItem
        If CurrentProvider Is Nothing OrElse Not CurrentProvider.Items.Exists(item) Then
            Return 0
        End If
        Return CurrentProvider.Items(item).RecordCount
    End Function

    ''' <summary>
    ''' The first record of the item whose fields hold the values; -1 where none does.
    ''' </summary>
    Private Function GetRecordNumberByMatch(itemId As Integer, uiids As String(), values As Object()) As Integer Implements Itransformer.GetRecordNumberByMatch
        If CurrentProvider Is Nothing OrElse Not CurrentProvider.Items.Exists(itemId) Then
            Return -1
        End If
        Dim item = CurrentProvider.Items(itemId)
        Dim names = uiids.Select(Function(u) CurrentProvider.Field(u).FieldName).ToArray()
        Dim match = item.FindMatch(names, values, MatchType.mtFirst)
        Return If(match > 0, match, -1)
    End Function

#End Region

#Region "Enabled states and combo items"

    Private Function GetEnabledDisabledByUIID(uiid As String, Optional recordNumber As Integer = 1) As Boolean Implements Itransformer.GetEnabledDisabledByUIID
        Return mobjTier IsNot Nothing AndAlso mobjTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber)
    End Function

    Private Function GetEnabledDisabledByGridId(gridId As String) As Boolean Implements Itransformer.GetEnabledDisabledByGridId
        Return mobjTier IsNot Nothing AndAlso mobjTier.Validator.GetEnabledStatebyUIID(gridId, 1)
    End Function

    Private Function GetEnabledDisabledByTriggerId(triggerId As String, recordNumber As Integer) As Boolean Implements Itransformer.GetEnabledDisabledByTriggerId
        Return mobjTier IsNot Nothing AndAlso mobjTier.Validator.GetEnabledStatebyUIID(triggerId, recordNumber)
    End Function

    ''' <summary>
    ''' A page field's list: where neither the tier nor the schema gives it choices, the value its
    ''' record holds.
    ''' </summary>
    Private Function GetComboItemsByUIID(uiid As String, recordNumber As Integer, ByRef items As ComboItems) As Boolean Implements Itransformer.GetComboItemsByUIID
        Dim field = FieldOf(uiid)
        If GetComboItemsByUIID(uiid, recordNumber, items, ComboItemsType.items) OrElse field Is Nothing OrElse
           recordNumber < 1 OrElse recordNumber > field.RecordCount Then
            Return items IsNot Nothing AndAlso items.Count > 0
        End If
        Dim value = Convert.ToString(GetValueByUIID(uiid, recordNumber))
        items.Add(value, value)
        Return True
    End Function

    ''' <summary>
    ''' The items to pick from: those the field's tier makes for the record (itemsType Transform),
    ''' keyed by their place in the list, or by their text where the field holds text; else the
    ''' schema's COMBOINDEX/COMBOITEMS (itemsType items); then the tier amends them.
    ''' </summary>
    Private Function GetComboItemsByUIID(uiid As String, recordNumber As Integer, ByRef items As ComboItems, ByRef itemsType As ComboItemsType) As Boolean Implements Itransformer.GetComboItemsByUIID
        Dim field = FieldOf(uiid)
        If field Is Nothing Then
            Return False
        End If
        Dim owner = OwnerTier(field)
        Dim made As New List(Of String)
        items = New ComboItems()
        If owner.ProviderOwner.GetComboItemsByUIID(CurrentProvider, uiid, recordNumber, made) Then
            For index = 0 To made.Count - 1
                If made(index) IsNot Nothing Then
                    items.Add(If(field.VectorType = VType.VTString, made(index), CStr(index)), made(index))
                End If
            Next
            itemsType = ComboItemsType.Transform
        Else
            Dim labels = If(field.ComboItemArray, New String() {})
            Dim keys = If(field.ComboIndexArray, New String() {})
            items = New ComboItems(keys.ToList(), labels.ToList())
            itemsType = ComboItemsType.items
        End If
        owner.ProviderOwner.ModifyComboItemsByUiid(CurrentProvider, uiid, recordNumber, items)
        Return items.Count > 0
    End Function

    ''' <summary>
    ''' The values of a grid's UIIDs ("|" between them) for one record into row, or for every record
    ''' (recordNumber 0) into table, and each cell's enabled state (asked of the tier for the
    ''' columns enabledByCell marks, else enabled).
    ''' </summary>
    Private Function GetArrayValues(uiidList As String, row As DataRow, ByRef enabledStates As List(Of List(Of Boolean)), enabledByCell As Boolean(), recordNumber As Integer) As Boolean Implements Itransformer.GetArrayValues
        Dim uiids = uiidList.Split("|"c)
        If mobjTier Is Nothing OrElse Not uiids.All(AddressOf DoesFieldExist) Then
            Return False
        End If
        enabledStates = New List(Of List(Of Boolean)) From {RecordStates(uiids, enabledByCell, recordNumber)}
        For column = 0 To uiids.Length - 1
            If row.Table.Columns.Count > column Then
                row(column) = GetValueByUIID(uiids(column), recordNumber)
            End If
        Next
        Return True
    End Function

    Private Function GetArrayValues(uiidList As String, table As DataTable, ByRef enabledStates As List(Of List(Of Boolean)), enabledByCell As Boolean(), recordNumber As Integer) As Boolean Implements Itransformer.GetArrayValues
        Dim uiids = uiidList.Split("|"c)
        If mobjTier Is Nothing OrElse Not uiids.All(AddressOf DoesFieldExist) Then
            Return False
        End If
        For Each uiid In uiids
            If Not table.Columns.Contains(uiid) Then
                table.Columns.Add(uiid, GetType(Object))
            End If
        Next
        Dim records = If(recordNumber > 0, {recordNumber}, Enumerable.Range(1, GetRecordCountByUIID(uiids(0))).ToArray())
        enabledStates = New List(Of List(Of Boolean))
        For Each record In records
            Dim row = table.NewRow()
            For Each uiid In uiids
                row(uiid) = GetValueByUIID(uiid, record)
            Next
            table.Rows.Add(row)
            enabledStates.Add(RecordStates(uiids, enabledByCell, record))
        Next
        Return True
    End Function

    Private Function RecordStates(uiids As String(), enabledByCell As Boolean(), recordNumber As Integer) As List(Of Boolean)
        Return uiids.Select(Function(uiid, column) If(enabledByCell IsNot Nothing AndAlso column < enabledByCell.Length AndAlso enabledByCell(column),
                                                      GetEnabledDisabledByUIID(uiid, recordNumber), True)).ToList()
    End Function

#End Region

#Region "Labels and bounds"

    Public Function GetFieldLabel(uiid As String) As String Implements Itransformer.GetFieldLabel, ITransMessage.GetFieldLabel
        Return GetLabelByUIID(uiid)
    End Function

    Private Function GetLabelByUIID(uiid As String) As String Implements Itransformer.GetLabelByUIID
        If mobjTier Is Nothing Then
            Return String.Empty
        End If
        Return If(mobjTier.UserInterface.GetLabelByUIID(uiid), String.Empty)
    End Function

    ''' <summary>
    ''' The label the tier's user-interface file gives the UIID, as a tooltip shows it.
    ''' </summary>
    Private Function GetTierLabelByUIID(uiid As String) As String Implements Itransformer.GetTierLabelByUIID
        Return GetLabelByUIID(uiid)
    End Function

    Private Function GetNavLabelByUIID(uiid As String) As String Implements Itransformer.GetNavLabelByUIID
        Dim label = String.Empty
        If mobjTier Is Nothing OrElse Not mobjTier.UserInterface.GetNavLabelByUIID(uiid, label) Then
            Return GetLabelByUIID(uiid)
        End If
        Return label
    End Function

    Private Function GetUIValidationByUIID(uiid As String) As String Implements Itransformer.GetUIValidationByUIID
        Return If(DoesFieldExist(uiid), CurrentProvider.GetUIValidationByUIID(uiid), String.Empty)
    End Function

    Private Function GetHelpIdByUIID(uiid As String) As Integer Implements Itransformer.GetHelpIdByUIID
        Dim helpId As Integer
        If mobjTier IsNot Nothing Then
            mobjTier.UserInterface.GetHelpIdByUIID(uiid, helpId)
        End If
        Return helpId
    End Function

    Private Function GetUIWidthByUIID(uiid As String) As Integer Implements Itransformer.GetUIWidthByUIID
        Dim width As Integer
        If mobjTier IsNot Nothing Then
            mobjTier.UserInterface.GetUIWidthByUIID(uiid, width)
        End If
        Return width
    End Function

    Private Function GetMaxRangeByUIID(uiid As String) As Integer Implements Itransformer.GetMaxRangeByUIID
        Return If(DoesFieldExist(uiid), CInt(CurrentProvider.GetMaxRangeByUIID(uiid)), 0)
    End Function

    Private Function GetMinRangeByUIID(uiid As String) As Integer Implements Itransformer.GetMinRangeByUIID
        Return If(DoesFieldExist(uiid), CurrentProvider.GetMinRangeByUIID(uiid), 0)
    End Function

    Private Function GetStepByUIID(uiid As String) As Integer Implements Itransformer.GetStepByUIID
        Return If(DoesFieldExist(uiid), CurrentProvider.GetStepByUIID(uiid), 0)
    End Function

    Private Function GetFactoryVisible(uiid As String) As Short Implements Itransformer.GetFactoryVisible
        Dim visible As Short
        If mobjTier IsNot Nothing Then
            mobjTier.UserInterface.GetFactoryVisible(uiid, visible)
        End If
        Return visible
    End Function

    Private Function GetCustVisInFact(uiid As String) As Boolean Implements Itransformer.GetCustVisInFact
        Dim visible As Boolean
        If mobjTier IsNot Nothing Then
            mobjTier.UserInterface.GetCustVisInFact(uiid, visible)
        End If
        Return visible
    End Function

    ''' <summary>
    ''' The schema's definitions of the fields with the UIID or the field id ("item.FIELD") at the
    ''' tier's databaseVersion.
    ''' </summary>
    Private Function GetFieldDefinitionsByUiidOrFieldId(uiidOrFieldId As String, databaseVersion As String) As IEnumerable(Of FieldDefinition) Implements Itransformer.GetFieldDefinitionsByUiidOrFieldId
        Dim provider = SchemaAt(databaseVersion)
        If provider Is Nothing OrElse Not provider.DoesFieldExist(uiidOrFieldId) Then
            Return New FieldDefinition() {}
        End If
        Dim field = provider.Field(uiidOrFieldId)
        Dim matches As New List(Of FieldDefinition)
        For Each partition As IdbPartition In provider.colPartitions
            If partition.Items.Exists(field.ItemID) AndAlso partition.Items(field.ItemID).Fields.Exists(field.FieldName) Then
                matches.Add(New FieldDefinition(partition.Name, partition.Items(field.ItemID), partition.Items(field.ItemID).Fields(field.FieldName)))
            End If
        Next
        Return matches
    End Function

    ''' <summary>
    ''' The items the schema at databaseVersion marks read-only.
    ''' </summary>
    Private Function GetReadOnlyItemDefinitions(databaseVersion As String) As IEnumerable(Of ItemDefinition) Implements Itransformer.GetReadOnlyItemDefinitions
        Dim provider = SchemaAt(databaseVersion)
        If provider Is Nothing Then
            Return New ItemDefinition() {}
        End If
        Return (From partition In provider.colPartitions.Cast(Of IdbPartition)()
                From item In partition.Items.Cast(Of IdbItem)()
                Where item.Access = ItemAccessType.ReadOnly
                Select New ItemDefinition(partition.Name, item)).ToList()
    End Function

    ''' <summary>
    ''' The tier's schema at a version (the tier's data at its own).
    ''' </summary>
    Private Function SchemaAt(databaseVersion As String) As Iprovider
        If mobjTier Is Nothing Then
            Return Nothing
        End If
        Dim version = NormaliseVersion(databaseVersion)
        If String.IsNullOrEmpty(version) OrElse version = TierVersion Then
            Return CurrentProvider
        End If
        Dim provider = NewProvider(TierName, CurrentTierInfo.Version(version), String.Empty, String.Empty, True)
        CurrentProvider.Initialise(Me)
        Return provider
    End Function

#End Region

#Region "Records"

    Private Function ItemOf(uiid As String) As Integer
        Return CurrentProvider.Field(uiid).ItemID
    End Function

    ''' <summary>
    ''' Adds a record to the item of uiid when 011's validator (the item's most records) and the
    ''' tier (which adds the records other items need with it) allow; recordNumber is the new one.
    ''' </summary>
    Private Function AddRecordByUIID(uiid As String, gridId As String, ByRef recordNumber As Integer) As Boolean Implements Itransformer.AddRecordByUIID
        If Not DoesFieldExist(uiid) OrElse Not mobjValidator.RequestAddRecord(ItemOf(uiid)) Then
            Return False
        End If
        If Not CurrentProvider.AddRecordByUIID(uiid) Then
            Return False
        End If
        recordNumber = GetRecordCountByUIID(uiid)
        mobjTier.ProviderOwner.PostAddProcessing(CurrentProvider, gridId)
        MarkChanged()
        RaiseEvent RecordAdded(Me, New UIFieldEventArgs(uiid, gridId, recordNumber, Nothing))
        Return True
    End Function

    Private Function InsertRecordByUIID(uiid As String, recordNumber As Integer, gridId As String) As Boolean Implements Itransformer.InsertRecordByUIID
        If Not DoesFieldExist(uiid) OrElse Not mobjValidator.RequestAddRecord(ItemOf(uiid)) Then
            Return False
        End If
        If Not CurrentProvider.InsertRecordByUIID(uiid, recordNumber) Then
            Return False
        End If
        mobjTier.ProviderOwner.PostInsertProcessing(CurrentProvider, gridId, recordNumber)
        MarkChanged()
        RaiseEvent RecordAdded(Me, New UIFieldEventArgs(uiid, gridId, recordNumber, Nothing))
        Return True
    End Function

    ''' <summary>
    ''' Inserts a copy of the record after it.
    ''' </summary>
    Private Function RepeatRecordByUIID(uiid As String, recordNumber As Integer, gridId As String) As Boolean Implements Itransformer.RepeatRecordByUIID
        If Not InsertRecordByUIID(uiid, recordNumber + 1, gridId) Then
            Return False
        End If
        Return CurrentProvider.CopyRecordByUIID(uiid, recordNumber, recordNumber + 1)
    End Function

    ''' <summary>
    ''' Deletes the records when 011's validator (the item's fewest records) and the tier (which
    ''' deletes what hangs on them) allow.
    ''' </summary>
    Private Function DeleteRecordsByUIID(uiid As String, gridId As String, recordNumbers As IEnumerable(Of Integer)) As Boolean Implements Itransformer.DeleteRecordsByUIID
        Dim records = recordNumbers.OrderByDescending(Function(r) r).ToList()
        If Not DoesFieldExist(uiid) OrElse Not mobjValidator.RequestDeleteRecords(ItemOf(uiid), records) Then
            Return False
        End If
        If Not CurrentProvider.DeleteRecordsByUIID(uiid, records) Then
            Return False
        End If
        For Each record In records
            mobjTier.ProviderOwner.PostDeleteProcessing(CurrentProvider, gridId, uiid, record)
            RaiseEvent RecordDeleted(Me, New UIFieldEventArgs(uiid, gridId, record, Nothing))
        Next
        MarkChanged()
        Return True
    End Function

    Private Sub MoveRecordUpByGridId(gridId As String, currentRow As Integer) Implements Itransformer.MoveRecordUpByGridId
        mobjTier.ProviderOwner.MoveRecordUpByGridId(gridId, currentRow)
        MarkChanged()
    End Sub

    Private Sub MoveRecordDownByGridId(gridId As String, currentRow As Integer) Implements Itransformer.MoveRecordDownByGridId
        mobjTier.ProviderOwner.MoveRecordDownByGridId(gridId, currentRow)
        MarkChanged()
    End Sub

    Private Sub SortByUIID(uiid As String, ByRef cursorPosition As Integer) Implements Itransformer.SortByUIID
        If DoesFieldExist(uiid) Then
            CurrentProvider.SortByUIID(uiid, cursorPosition)
            MarkChanged()
        End If
    End Sub

    ''' <summary>
    ''' Exchanges two records of an item, every field.
    ''' </summary>
    Private Sub SwapRecords(itemId As Integer, recordNumber1 As Integer, recordNumber2 As Integer) Implements Itransformer.SwapRecords
        If CurrentProvider Is Nothing OrElse Not CurrentProvider.Items.Exists(itemId) OrElse recordNumber1 = recordNumber2 Then
            Return
        End If
        Dim item = CurrentProvider.Items(itemId)
        Dim spare = item.AddRecordWithoutDefaults()
        item.CopyRecordToItem(recordNumber1, item, spare)
        item.CopyRecordToItem(recordNumber2, item, recordNumber1)
        item.CopyRecordToItem(spare, item, recordNumber2)
        item.DeleteRecord(spare)
        MarkChanged()
        RaiseEvent RefreshGrid(Me, New UIFieldEventArgs(String.Empty, String.Empty, 0, itemId))
    End Sub

    ''' <summary>
    ''' Pastes tab-separated lines into the grid's records, a line a record (records added after
    ''' the last), skipping the disabled columns; then runs completed.
    ''' </summary>
    Private Sub BeginImportRecordByPaste(gridId As String, uiids As IEnumerable(Of String), disabledColumns As IEnumerable(Of String), text As String,
                                         recordNumbers As IEnumerable(Of Integer), completed As Action) Implements Itransformer.BeginImportRecordByPaste
        Dim columns = uiids.ToArray()
        Dim lines = text.Replace(vbCrLf, vbLf).Split(vbLf(0)).Where(Function(l) l.Length > 0).ToArray()
        Dim records = If(recordNumbers, New Integer() {}).ToList()
        For index = 0 To lines.Length - 1
            Dim record As Integer
            If index < records.Count Then
                record = records(index)
            ElseIf Not AddRecordByUIID(columns(0), gridId, record) Then
                Exit For
            End If
            Dim cells = lines(index).Split(vbTab(0))
            For column = 0 To Math.Min(cells.Length, columns.Length) - 1
                If Not disabledColumns.Contains(columns(column)) AndAlso GetEnabledDisabledByUIID(columns(column), record) Then
                    SetValueByUIID(columns(column), cells(column), record, True, True)
                End If
            Next
        Next
        RaiseEvent RefreshGrid(Me, New UIFieldEventArgs(columns.FirstOrDefault(), gridId, 0, Nothing))
        If completed IsNot Nothing Then
            completed()
        End If
    End Sub

#End Region

#Region "Validation, triggers and focus"

    Private Function FormValidationByFormName(userControlName As String, Optional formName As String = "", Optional closingForm As Boolean = True,
                                              Optional isParentNavigatorChange As Boolean = False) As Boolean Implements Itransformer.FormValidationByFormName
        Return mobjValidator IsNot Nothing AndAlso mobjValidator.FormValidationByFormName(userControlName, formName, closingForm, isParentNavigatorChange)
    End Function

    Private Function FinalValidation() As Boolean Implements Itransformer.FinalValidation
        Return mobjValidator IsNot Nothing AndAlso mobjValidator.FinalValidation()
    End Function

    Private Function ExecuteTrigger(triggerId As String, recordNumber As Integer, ParamArray arguments As Object()) As Boolean Implements Itransformer.ExecuteTrigger
        If mobjTier Is Nothing OrElse Not mobjTier.Validator.ExecuteByTriggerID(triggerId, recordNumber, arguments) Then
            Return False
        End If
        mobjValidator.RunSideEffects()
        MarkChanged()
        Return True
    End Function

    Private Sub BeginExecuteTrigger(triggerId As String, recordNumber As Integer, arguments As Object()) Implements Itransformer.BeginExecuteTrigger
        ExecuteTrigger(triggerId, recordNumber, arguments)
    End Sub

    Private Function EnterFocusByUIID(uiid As String, value As Object, recordNumber As Integer) As Boolean Implements Itransformer.EnterFocusByUIID
        Return mobjTier IsNot Nothing AndAlso mobjTier.Validator.EnterFocusByUIID(uiid, value, recordNumber)
    End Function

    Private Function ExitFocusByUIID(uiid As String, value As Object, recordNumber As Integer) As Boolean Implements Itransformer.ExitFocusByUIID
        Return mobjValidator Is Nothing OrElse mobjValidator.ExitFocusByUIID(uiid, value, recordNumber)
    End Function

    ''' <summary>
    ''' Tells the host the field's bounds, step and units (FieldDetails).
    ''' </summary>
    Private Sub GotFocus(uiid As String) Implements Itransformer.GotFocus
        Dim field = FieldOf(uiid)
        If field Is Nothing Then
            Return
        End If
        Dim hideBounds As Boolean
        mobjTier.UserInterface.GetHideBoundsByUIID(uiid, hideBounds)
        Dim units = If(mobjTier.UserInterface.GetUnitsByUIID(uiid, CurrentProvider), field.Units)
        RaiseEvent FieldDetails(Me, New FieldDetailsEventArgs(field.Min, field.Max, field.Step, units, hideBounds OrElse field.VectorType = VType.VTString))
    End Sub

    ''' <summary>
    ''' The focus left the field: the changes its tier queued run.
    ''' </summary>
    Private Sub LostFocus(uiid As String) Implements Itransformer.LostFocus
        If mobjValidator IsNot Nothing Then
            mobjValidator.RunSideEffects()
        End If
    End Sub

    ''' <summary>
    ''' The steps of a calibration tier's instruction set; none for other tiers.
    ''' </summary>
    Private Function GetInstructions(instructionSetId As String) As IEnumerable(Of String) Implements Itransformer.GetInstructions
        Dim validator = If(mobjTier Is Nothing, Nothing, TryCast(mobjTier.Validator, ICalTierValidator))
        Return If(validator Is Nothing, Enumerable.Empty(Of String)(), validator.GetInstructions(instructionSetId))
    End Function

    ''' <summary>
    ''' A value of the calibration parameters' table for the connected radio; empty where the tier
    ''' has no parameters or the table no such value.
    ''' </summary>
    Private Function GetParameterForConnectedRadio(tableName As String, parameterName As String) As String Implements Itransformer.GetParameterForConnectedRadio
        Dim calTier = TryCast(mobjTier, ICalTier)
        If calTier Is Nothing OrElse calTier.CalParameters Is Nothing Then
            Return String.Empty
        End If
        Dim table = calTier.CalParameters.GetTableForConnectedRadio(calTier, tableName)
        Dim value As String = Nothing
        Return If(table IsNot Nothing AndAlso table.TryGetValue(parameterName, value), value, String.Empty)
    End Function

#End Region

End Class
