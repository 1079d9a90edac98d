Imports XpaCore
Imports Types

Module modControlStatus

#Region "Get/Set Functions"

    ''' <summary>
    ''' Generates spread rows for actual activated Control Status options on the screen.
    ''' </summary>
    ''' <param name="provider">XPA provider object for communication with XPA</param>
    ''' <param name="DerivedFieldID">The generated field that needs to be filled with data</param>
    ''' <param name="RecordNr">The record number that has been changed</param>
    Public Sub GetGenerateControlStatus(ByRef provider As Iprovider, ByRef DerivedFieldID As String, ByRef RecordNr As Integer)
        ' Generates the control status data from the connected items.
        Dim lngSelcall As Integer
        ' Starts at -1 so the first item 32 record always triggers the item 29 lookup.
        Dim lngOldSigSys As Integer = -1
        Dim lngCount As Integer
        Dim lngCount2 As Integer = 0
        Dim lngSigSys As Integer
        Dim Items32 As IdbItem

        Items32 = provider.Items.Item("32")            ' Source 
        provider.ClearItemValues("1115")    'MSCC control status def, generate code
        provider.ClearItemValues("1111")    ' Control status, destination
        ' The matching item 29 position is looked up again only when the signal system changes
        ' from the previous record. Consecutive records of the same system reuse lngCount2.
        For lngCount = 1 To provider.Items.Item(32).RecordCount
            lngSigSys = provider.Field("32.SignalSystemId").ValueLong(lngCount)
            If lngOldSigSys <> lngSigSys Then
                For lngCount2 = 1 To provider.Items.Item("29").RecordCount
                    If (provider.Field("29.SignalSystemId").ValueLong(lngCount2) = provider.Field("32.SignalSystemId").ValueLong(lngCount)) Then
                        Exit For
                    End If
                Next

                ' No item 29 record has this signal system, so the loop ends one past RecordCount.
                ' This record is skipped and the item 32 records after it are still copied into
                ' 1111 and 1115. The next record looks its system up again.
                If lngCount2 > provider.Items.Item("29").RecordCount Then
                    lngOldSigSys = -1
                    Continue For
                End If
                lngOldSigSys = lngSigSys


            End If


            With provider.Items("1111")
                lngSelcall = .AddRecord()

                ' SelcallId holds the 1-based position of the matching item 29 record, not the
                ' SignalSystemId. SetGenerateControlStatus reverses this through
                ' 29.SignalSystemId.
                .Fields("SelcallId").ValueLong(lngSelcall) = lngCount2
                .Fields("ValueTracker").ValueLong(lngSelcall) = Items32.Fields("ValueTracker").ValueLong(lngCount)
                .Fields("Type").ValueLong(lngSelcall) = Items32.Fields("Type").ValueLong(lngCount)
                .Fields("Rx").ValueLong(lngSelcall) = Items32.Fields("Rx").ValueLong(lngCount)
                .Fields("Tx").ValueLong(lngSelcall) = Items32.Fields("Tx").ValueLong(lngCount)

            End With
            ' Only rows whose system sits at the current selcall's item 29 position are shown in the 1115 grid.
            If lngCount2 = provider.Field("1107.CurrentSelcallNumber").ValueLong(1) Then
                With provider.Items("1115")
                    lngSelcall = .AddRecord()
                    .Fields("SelcallId").ValueLong(lngSelcall) = lngCount2
                    .Fields("ValueTracker").ValueLong(lngSelcall) = Items32.Fields("ValueTracker").ValueLong(lngCount)
                    .Fields("Type").ValueLong(lngSelcall) = Items32.Fields("Type").ValueLong(lngCount)
                    .Fields("Rx").ValueLong(lngSelcall) = Items32.Fields("Rx").ValueLong(lngCount)
                    .Fields("Tx").ValueLong(lngSelcall) = Items32.Fields("Tx").ValueLong(lngCount)


                End With
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies the generated rows back to the Tx, Rx and Type columns of Item 32 before the TC for that item is processed by FC.
    ''' </summary>
    ''' <param name="provider">XPA provider object for communication with XPA</param>
    ''' <param name="DerivedFieldID">The generated field that needs to be filled with data</param>
    ''' <param name="RecordNr">The record number that has been changed</param>
    Public Sub SetGenerateControlStatus(ByRef provider As Iprovider, ByRef DerivedFieldID As String, ByRef RecordNr As Integer)
        Dim lngSelcall As Integer
        Dim lngNewSelcall As Integer
        Dim lngCount As Integer
        Dim lngNumOptions As Integer

        ' Only the 1111 rows for this selcall number are replaced. Rows of other selcall numbers
        ' are kept.
        lngSelcall = provider.Field("1107.CurrentSelcallNumber").ValueLong(1)
        ' Delete all the records from the MSCC
        With provider.Items("1111")
            ' Runs backwards so that deleting a record does not shift records still to be visited.
            For lngCount = .RecordCount To 1 Step -1

                If (.Fields("SelcallId").ValueLong(lngCount) = lngSelcall) Then
                    .DeleteRecord(lngCount)

                End If
            Next

            ' Loop through the current records and save back into the options
            For lngNumOptions = 1 To provider.Items.Item("1115").RecordCount
                ' Each 1115 grid row becomes a new 1111 row tagged with the current selcall
                ' number.
                lngNewSelcall = .AddRecord()
                .Fields("SelcallId").ValueLong(lngNewSelcall) = lngSelcall
                .Fields("ValueTracker").ValueLong(lngNewSelcall) = provider.Field("1115.ValueTracker").ValueLong(lngNumOptions)
                .Fields("Type").ValueLong(lngNewSelcall) = provider.Field("1115.Type").ValueLong(lngNumOptions)
                .Fields("Rx").ValueLong(lngNewSelcall) = provider.Field("1115.Rx").ValueLong(lngNumOptions)
                .Fields("Tx").ValueLong(lngNewSelcall) = provider.Field("1115.Tx").ValueLong(lngNumOptions)
            Next

        End With

        ' Copy the control status type back to item 32
        provider.ClearItemValues("32")

        ' Item 32 is cleared and rebuilt from 1111, grouped by selcall number in ascending order.
        ' SelcallId values above item 32's MaxRecords are never matched, so those rows are not
        ' copied.
        For lngCount = 1 To provider.Items.Item(32).MaxRecords
            For lngNewSelcall = 1 To provider.Items.Item("1111").RecordCount
                With provider.Items.Item("1111")
                    If .Fields("SelcallId").ValueLong(lngNewSelcall) = lngCount Then

                        lngSelcall = provider.Items.Item("32").AddRecord()
                        ' Turns the selcall position back into a signal system id. Example:
                        ' SelcallId 2 takes 29.SignalSystemId of item 29 record 2.
                        provider.Items.Item(32).Fields("SignalSystemId").ValueLong(lngSelcall) = provider.Field("29.SignalSystemId").ValueLong(lngCount)
                        provider.Items.Item(32).Fields("ValueTracker").ValueLong(lngSelcall) = .Fields("ValueTracker").ValueLong(lngNewSelcall)
                        provider.Items.Item(32).Fields("Type").ValueLong(lngSelcall) = .Fields("Type").ValueLong(lngNewSelcall)
                        provider.Items.Item(32).Fields("Rx").ValueLong(lngSelcall) = .Fields("Rx").ValueLong(lngNewSelcall)
                        provider.Items.Item(32).Fields("Tx").ValueLong(lngSelcall) = .Fields("Tx").ValueLong(lngNewSelcall)
                    End If
                End With
            Next
        Next

    End Sub

    Public Sub GetControlStatusValue(ByRef provider As Iprovider, ByRef DerivedFieldID As String, ByRef RecordNr As Integer)
        Dim lngValueTracker As Integer
        Dim lngCount As Integer
        Dim strParam As String = String.Empty

        ' Copies 32.Value into 32.ValueTracker, but only when this record's signal system is in
        ' item 29.
        lngValueTracker = provider.Field("32.Value").ValueLong(RecordNr)

        ' Get the generated record
        For lngCount = 1 To provider.Items.Item("29").RecordCount
            If (provider.Field("29.SignalSystemId").ValueLong(lngCount) = provider.Field("32.SignalSystemID").ValueLong(RecordNr)) Then
                Exit For
            End If

        Next
        If lngCount > provider.Items.Item("29").RecordCount Then
            Exit Sub
        End If


        ' The Get direction reads DerivedTxFormat. SetControlStatusValue reads DerivedRxFormat.
        strParam = provider.Field("29.DerivedTxFormat").ValueString(lngCount)
        ' Search the string for the relevant delimiter
        Select Case modCommonGlobals.CharCount(strParam, "S")


            ' set delimiter
            Case 2
                ' Valid up to and including DSC6
                provider.Field("32.ValueTracker").ValueLong(RecordNr) = lngValueTracker
            ' One or two "S" characters give the same copy. Any other count leaves ValueTracker
            ' unchanged.
            Case 1
                provider.Field("32.ValueTracker").ValueLong(RecordNr) = lngValueTracker


        End Select

    End Sub


    Public Sub SetControlStatusValue(ByRef provider As Iprovider, ByRef DerivedFieldID As String, ByRef RecordNr As Integer)
        Dim lngValueTracker As Integer
        Dim lngCount As Integer
        Dim strParam As String = String.Empty

        ' Reverse of GetControlStatusValue: ValueTracker is written back to Value under the same
        ' signal system and "S" count rules.
        lngValueTracker = provider.Field("32.ValueTracker").ValueLong(RecordNr)


        ' Get the generated record
        For lngCount = 1 To provider.Items.Item("29").RecordCount
            If provider.Field("29.SignalSystemId").ValueLong(lngCount) = provider.Field("32.SignalSystemID").ValueLong(RecordNr) Then
                Exit For
            End If

        Next

        If lngCount > provider.Items.Item("29").RecordCount Then
            Exit Sub
        End If

        ' Zero, or more than two, "S" characters in DerivedRxFormat leave 32.Value unchanged.
        strParam = provider.Field("29.DerivedRxFormat").ValueString(lngCount)
        ' Search the string for the relevant delimiter
        Select Case modCommonGlobals.CharCount(strParam, "S")

            ' set delimiter
            Case 2
                ' Valid up to and including DSC6
                provider.Field("32.Value").ValueLong(RecordNr) = lngValueTracker
            Case 1
                provider.Field("32.Value").ValueLong(RecordNr) = lngValueTracker

        End Select

    End Sub

#End Region

End Module
