Imports ComVectorLib1
Imports Types
Imports XpaCore
Imports Garteno.XpaPublicInterface

Module modFixedFormatBursts

    ''' <summary>
    ''' Pads each item up to MaxRecords. Existing records are never removed, so repeated calls add
    ''' nothing once an item is full.
    ''' </summary>
    Private Sub CreateRecordsInFixedFormatItems(ByVal provider As Types.Iprovider)

        'The following items are used for composing fixed format burst sequences. 
        'These items, unlike free format items, must have one record per possible
        'fixed format burst.
        Dim itemsToStuff() As Integer = _
            {1101, _
            1102, _
            1103, _
            1104, _
            1105, _
            1106}

        Dim itemId As Integer
        Dim targetItem As IdbItem

        For Each itemId In itemsToStuff
            targetItem = provider.Items(itemId)
            While targetItem.RecordCount < targetItem.MaxRecords
                Call targetItem.AddRecord()
            End While
        Next

    End Sub

    Public Sub GetUnfilteredGridData(ByVal tier As Types.Itier, ByVal provider As Types.Iprovider)

        ' Runs first so the filtered-grid update finds one record per possible fixed format burst.
        CreateRecordsInFixedFormatItems(provider)


        Dim itmSource As IdbItem

        Dim vecSeq As ComVectorLib1.VLong
        Dim lngSeq As Integer

        Dim lngRecNr As Integer
        Dim lngOldSigSys As Integer
        Dim lngOldBurstType As Integer
        Dim lngSigSys As Integer
        Dim lngBurstType As Integer


        itmSource = provider.Items(30)


        ' 1. Create the unfiltered string
        'Copy the unfiltered fixed format string to the source item, then assign the sequence id to the foreign key.

        'Clear the filtered list.
        If itmSource.Fields("FixedFormatBurstSeq").RecordCount > 0 Then

            ' Only record 1 holds the burst sequence vector. It is emptied and assigned back to
            ' the field.
            vecSeq = itmSource.Fields("FixedFormatBurstSeq").ValueNumList(1)
            vecSeq.Empty()
            itmSource.Fields("FixedFormatBurstSeq").ValueNumList(1) = vecSeq
        End If

        'Clear the unfiltered list
        itmSource.Fields("UGBurstSeq").ValueString(1) = String.Empty

        vecSeq = Nothing

        lngOldSigSys = -1
        lngOldBurstType = -1

        ' Record 1 carries the sequence fields cleared above, so numbering starts at record 2.
        For lngRecNr = 2 To itmSource.RecordCount
            lngSigSys = itmSource.Fields("FixedFormatSigSystemID").ValueLong(lngRecNr)
            lngBurstType = itmSource.Fields("FixedFormatBurstType").ValueLong(lngRecNr)

            ' Numbering restarts at 1 whenever the system or burst type differs from the previous
            ' record. Example: (A,1),(A,1),(A,2),(B,2) gives 1,2,1,1.
            If ((lngSigSys <> lngOldSigSys) Or (lngBurstType <> lngOldBurstType)) Then
                lngSeq = 1
            End If

            ' The numbers count up within a group only when records are ordered by system and
            ' burst type, as SortFixedFormatPresets orders them.
            itmSource.Fields("DSDBM_SELCALL_FIXED_FORMAT_BURST_ID").ValueLong(lngRecNr) = lngSeq

            lngSeq = lngSeq + 1
            lngOldSigSys = lngSigSys
            lngOldBurstType = lngBurstType
        Next

        itmSource = Nothing

        ' 2. Load the burst definition info into the 'fixed format burst' grid - needs count of bursts first.
        If provider.Items(29).RecordCount = 0 Then
            ' With no signal systems there is nothing to build the filtered grids from.
            Exit Sub
        End If

        'Create the spread records.
        modvalFixedformatBursts.UpdateFilteredGrids(provider, tier.Messenger, 1)


    End Sub


    ''' <summary>
    ''' Returns the FixedFormatSigSystemID value stored on that item 30 record.
    ''' </summary>
    Public Function GetSigSysRecNrForFixedFormBurst(ByVal provider As Iprovider, ByVal recordNumber As Integer) As Integer

        With provider.Items(30)

            Return .Fields("FixedFormatSigSystemID").ValueLong(recordNumber)

        End With


    End Function

    Public Sub SortFixedFormatPresets(ByVal provider As Types.Iprovider)

        Dim arrSort(2) As Types.IdbField
        With provider.Items(30)

            arrSort(0) = .Fields("FixedFormatSigSystemID")
            arrSort(1) = .Fields("FixedFormatBurstType")
            arrSort(2) = .Fields("DSDBM_SELCALL_FIXED_FORMAT_BURST_ID")

            ' Sort keys in priority order: signal system, then burst type, then burst id.
            .SortValuesByField(arrSort, 0)

        End With


    End Sub

End Module
