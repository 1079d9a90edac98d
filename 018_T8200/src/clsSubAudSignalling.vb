Imports ComVectorLib1
Imports Types

''' <summary>
''' Keeps sub-audible codes in step between the channel/trunk mode tables and the Subaudible
''' Signalling tables. Each mode record stores an internal index into a per-write list of distinct
''' codes, so the write and read paths below must stay exact inverses.
''' </summary>
Public Class clsSubAudSignalling
    '************************************************************************************
    '* Name:         clsSubAudSignalling
    '* Description:  Implements, reads and writes code signalling data in table
    '*         Subaudible Signalling
    '************************************************************************************

    '*** Functions ***

    ' <description>
    ' Write sub-audible frequency signalling codes to table Subaudible Signalling.
    '     </description>
    Public Sub OnPreWrite(ByRef objTier As Itier)

        Dim fldaSubAudFields(,) As IdbField
        Dim itmProgSig As IdbItem
        Dim itmSubAud As IdbItem
        Dim itmProgSub As IdbItem
        Dim itmSubAud150 As IdbItem
        Dim vlDcs As VLong
        Dim vlCtcss As VLong

        ' This runs before the tables are rewritten. It types and indexes every mode record and
        ' builds the distinct DCS and CTCSS lists that the two writes below turn into records.
        fldaSubAudFields = fieldArray(objTier.CurrentProvider)
        readSubAudFrequenciesInUse(vlDcs:=vlDcs, vlCtcss:=vlCtcss, arrField:=fldaSubAudFields)

        With objTier.CurrentProvider.Items
            itmSubAud = .Item(CShort(TableIds.DAT61))
            itmSubAud150 = .Item(CShort(TableIds.DAT1061))
            itmProgSig = .Item(CShort(TableIds.DAT50))
            itmProgSub = .Item(CShort(TableIds.DAT1050))
        End With

        ' Write subaudible signalling to UI
        writeSubAudibleSignalling(itmSubAud, itmSubAud.Fields("DCSCodeWord"), itmSubAud150.Fields("DSDBM_DCS_INDEX"), itmSubAud150.Fields("DSDBM_DCS_VALUE"), vlDcs)
        ' The same routine serves DCS (DAT61) and CTCSS (DAT50). Only the table, the lookup pair
        ' and the list differ.
        writeSubAudibleSignalling(itmProgSig, itmProgSig.Fields("CTCSSFreq"), itmProgSub.Fields("DSDBM_CTCSS_INDEX"), itmProgSub.Fields("DSDBM_CTCSS_VALUE"), vlCtcss)

        ' Labels come last. The record inserted at position 1 of DAT40 there must not be seen by
        ' the frequency pass above, which then covers only real records.
        WriteProgSignallingLabels(objTier)

    End Sub


    ' <description>
    ' Returns array of field object references used for reading and writing 
    ' subaudibly signalling fields in TxSubAudSig utility object.
    '     <parameter name="objProvider">Date partition provider object for registered
    ' terminal. The object is passed by reference to enable returns
    ' by error</parameter>
    '    <returns>Two dimensional array of field object references:
    ' (TxSignallingUiField, TxSubIndexField, TxSubTypeField) (RxSignallingUiField, RxSubIndexField, RxSubTypeField)
    ' </returns>
    ' </description>
    Private Function fieldArray(ByRef objProvider As Iprovider) As IdbField(,)

        ' Returns six rows of (UI value, internal index, type) fields: 0-1 Tx/Rx from DAT5, 2-3
        ' Tx/Rx from DAT40, 4-5 Tx/Rx from DAT155 or else DAT100. The column numbers must match
        ' the constants in both readers below.
        Const DSDBM_40_TX_SIGNALLING_UI As String = "DSDBM_40_TX_SIGNALLING_UI"
        Const DSDBM_40_RX_SIGNALLING_UI As String = "DSDBM_40_RX_SIGNALLING_UI"
        Const DSDBM_PROG_TX_SUBAUDIBLE_INDEX As String = "DSDBM_PROG_TX_SUBAUDIBLE_INDEX"
        Const DSDBM_PROG_TX_SUBAUDIBLE_TYPE As String = "DSDBM_PROG_TX_SUBAUDIBLE_TYPE"
        Const DSDBM_PROG_RX_SUBAUDIBLE_INDEX As String = "DSDBM_PROG_RX_SUBAUDIBLE_INDEX"
        Const DSDBM_PROG_RX_SUBAUDIBLE_TYPE As String = "DSDBM_PROG_RX_SUBAUDIBLE_TYPE"
        Const DSDBM_MPT_TRK_TX_SIGNALLING_UI As String = "DSDBM_MPT_TRK_TX_SIGNALLING_UI"
        Const DSDBM_MPT_TRK_RX_SIGNALLING_UI As String = "DSDBM_MPT_TRK_RX_SIGNALLING_UI"
        Const DSDBM_MPT_TRK_TX_SUBAUDIBLE_INDEX As String = "DSDBM_MPT_TRK_TX_SUBAUDIBLE_INDEX"
        Const DSDBM_MPT_TRK_TX_SUBAUDIBLE_TYPE As String = "DSDBM_MPT_TRK_TX_SUBAUDIBLE_TYPE"
        Const DSDBM_MPT_TRK_RX_SUBAUDIBLE_INDEX As String = "DSDBM_MPT_TRK_RX_SUBAUDIBLE_INDEX"
        Const DSDBM_MPT_TRK_RX_SUBAUDIBLE_TYPE As String = "DSDBM_MPT_TRK_RX_SUBAUDIBLE_TYPE"

        ' Constants for array used to retrieve field objects
        Const DATAREF_FIELD As Integer = 0
        Const INTERNAL_INDEX_FIELD As Integer = 1
        Const TYPE_FIELD As Integer = 2

        ' Array holding arrays of signal datarefs, internal indeces, and signals types for Tx and Rx
        Dim arrFields(5, 2) As IdbField
        Dim colProgSigFields As IcolDbFields
        Dim colProgSubFields As IcolDbFields
        Dim colSubAudFields As IcolDbFields

        With objProvider.Items

            colSubAudFields = .Item(CShort(TableIds.DAT5)).Fields

            arrFields(0, DATAREF_FIELD) = colSubAudFields("TxSignallingUI")
            arrFields(0, INTERNAL_INDEX_FIELD) = colSubAudFields("TxSubaudibleIndex")
            arrFields(0, TYPE_FIELD) = colSubAudFields("TxSubaudibleType")
            arrFields(1, DATAREF_FIELD) = colSubAudFields("RxSignallingUI")
            arrFields(1, INTERNAL_INDEX_FIELD) = colSubAudFields("RxSubaudibleIndex")
            arrFields(1, TYPE_FIELD) = colSubAudFields("RxSubaudibleType")

            ' When a table is absent its rows stay Nothing. The callers skip such rows, relying on
            ' each row being filled completely or not at all.
            If .Exists(TableIds.DAT40) Then
                colProgSigFields = .Item(TableIds.DAT40).Fields
                arrFields(2, DATAREF_FIELD) = colProgSigFields(DSDBM_40_TX_SIGNALLING_UI)
                arrFields(2, INTERNAL_INDEX_FIELD) = colProgSigFields(DSDBM_PROG_TX_SUBAUDIBLE_INDEX)
                arrFields(2, TYPE_FIELD) = colProgSigFields(DSDBM_PROG_TX_SUBAUDIBLE_TYPE)
                arrFields(3, DATAREF_FIELD) = colProgSigFields(DSDBM_40_RX_SIGNALLING_UI)
                arrFields(3, INTERNAL_INDEX_FIELD) = colProgSigFields(DSDBM_PROG_RX_SUBAUDIBLE_INDEX)
                arrFields(3, TYPE_FIELD) = colProgSigFields(DSDBM_PROG_RX_SUBAUDIBLE_TYPE)
            End If

            If .Exists(TableIds.DAT155) Then
                colProgSubFields = .Item(TableIds.DAT155).Fields
                arrFields(4, DATAREF_FIELD) = colProgSubFields(DSDBM_MPT_TRK_TX_SIGNALLING_UI)
                arrFields(4, INTERNAL_INDEX_FIELD) = colProgSubFields(DSDBM_MPT_TRK_TX_SUBAUDIBLE_INDEX)
                arrFields(4, TYPE_FIELD) = colProgSubFields(DSDBM_MPT_TRK_TX_SUBAUDIBLE_TYPE)
                arrFields(5, DATAREF_FIELD) = colProgSubFields(DSDBM_MPT_TRK_RX_SIGNALLING_UI)
                arrFields(5, INTERNAL_INDEX_FIELD) = colProgSubFields(DSDBM_MPT_TRK_RX_SUBAUDIBLE_INDEX)
                arrFields(5, TYPE_FIELD) = colProgSubFields(DSDBM_MPT_TRK_RX_SUBAUDIBLE_TYPE)

            ' DAT100 is used only when DAT155 is absent. Both expose the same field names, so rows
            ' 4-5 never hold both.
            ElseIf .Exists(TableIds.DAT100) Then
                colProgSubFields = .Item(TableIds.DAT100).Fields
                arrFields(4, DATAREF_FIELD) = colProgSubFields(DSDBM_MPT_TRK_TX_SIGNALLING_UI)
                arrFields(4, INTERNAL_INDEX_FIELD) = colProgSubFields(DSDBM_MPT_TRK_TX_SUBAUDIBLE_INDEX)
                arrFields(4, TYPE_FIELD) = colProgSubFields(DSDBM_MPT_TRK_TX_SUBAUDIBLE_TYPE)
                arrFields(5, DATAREF_FIELD) = colProgSubFields(DSDBM_MPT_TRK_RX_SIGNALLING_UI)
                arrFields(5, INTERNAL_INDEX_FIELD) = colProgSubFields(DSDBM_MPT_TRK_RX_SUBAUDIBLE_INDEX)
                arrFields(5, TYPE_FIELD) = colProgSubFields(DSDBM_MPT_TRK_RX_SUBAUDIBLE_TYPE)
            End If

        End With
        Return arrFields

    End Function


    ' <description>
    ' Reads the physical values of the sub-audible signalling frequencies set on the UI.
    ' They can be either values from table Subaudible Signalling or values 
    ' entered on tables Prog 3 Channel Mode Data and Trunk Mode.
    '     </description>
    ' <parameters>
    '     <param name="vlDcs" type="copy">Search vector holding the frequencies for DCS
    '                 used in all modes.</param>
    ' 	  <param name="vlCtcss" type="copy">Search vector holding the frequencies for CTCSS
    '                 used in all modes.</param>
    '     <param name="arrField">Array holding arrays of datarefs, indeces and types
    '                 from tables Prog 3 Channel Mode Data and Trunk Mode and table 
    ' 				Subaudible signalling for both Tx and Rx.</param>
    ' </parameters>
    Private Sub readSubAudFrequenciesInUse(ByRef vlDcs As VLong, ByRef vlCtcss As VLong, ByVal arrField(,) As IdbField)

        Const DATAREF_FIELD As Integer = 0
        Const INTERNAL_INDEX_FIELD As Integer = 1
        Const TYPE_FIELD As Integer = 2

        ' Value 0 means off, 100 and above is DCS, and any other value, negatives included, is
        ' CTCSS. For example, the values 5, 250, 5, 7 give CTCSS index 0, DCS index 0, CTCSS index
        ' 0 again, then CTCSS index 1.
        Const DCS_TYPE As Integer = 2
        Const CTCSS_TYPE As Integer = 1

        Dim i As Integer
        Dim j As Integer
        Dim intSubAudValue As Integer
        Dim intIndex As Integer
        Dim fldValue As IdbField
        Dim fldInternalIndex As IdbField
        Dim fldTypeValue As IdbField
        Dim vlSubAud As VLong

        ' Reset search vectors
        vlDcs = New VLong
        ' The lists stay unsorted, so a code's position, and so its stored index, is fixed by
        ' where it first appears.
        vlDcs.Sorted = False
        vlCtcss = New VLong
        vlCtcss.Sorted = False

        ' Step through array of arrays of fields and return 
        ' search vectors vlCtcss and vlDcs and write the
        ' internal indeces into these vectors
        For i = 0 To UBound(arrField, 1)

            fldValue = arrField(i, DATAREF_FIELD)
            fldInternalIndex = arrField(i, INTERNAL_INDEX_FIELD)
            fldTypeValue = arrField(i, TYPE_FIELD)

            If Not (fldValue Is Nothing) Then
                ' The index and type fields share record numbers with the value field, so record j
                ' is written in all three.
                For j = 1 To fldValue.RecordCount
                    intSubAudValue = fldValue.ValueLong(j)
                    Select Case intSubAudValue
                        Case 0
                            ' An off record gets index and type 0 and adds no list entry. On read,
                            ' type 0 maps back to value 0.
                            fldInternalIndex.ValueLong(j) = 0
                            fldTypeValue.ValueLong(j) = 0
                            vlSubAud = Nothing
                        Case Is >= 100
                            fldTypeValue.ValueLong(j) = DCS_TYPE
                            vlSubAud = vlDcs
                        Case Else
                            fldTypeValue.ValueLong(j) = CTCSS_TYPE
                            vlSubAud = vlCtcss
                    End Select
                    'Collect all the unique subaudible values
                    If Not vlSubAud Is Nothing Then
                        ' A result of -1 means the code is not yet listed. It is appended, and its
                        ' 0-based position becomes the index.
                        intIndex = vlSubAud.Find(intSubAudValue)
                        If intIndex = -1 Then
                            vlSubAud.Add(intSubAudValue)
                            intIndex = vlSubAud.Count - 1
                        End If
                        fldInternalIndex.ValueLong(j) = CInt(intIndex)
                    End If
                Next j
            End If

        Next i

    End Sub


    ' <description>
    ' updates the Subaudible Signalling table from the UI
    '     </description>
    ' <parameters>
    ' 	<param name="tblSubAud">Subaudible table object</param>
    ' 	<param name="fldValue">Reference to the field to update</param>
    ' 	<param name="fldLookupIndex">Lookup table's ID field reference</param> 
    ' 	<param name="fldLookupValue">Lookup table's value field reference</param>
    ' 	<param name="vlIndeces">search vector of all value indeces in use</param> 
    ' </parameters>
    Private Sub writeSubAudibleSignalling(ByVal tblSubAud As IdbItem, ByVal fldValue As IdbField, ByVal fldLookupIndex As IdbField, _
                                          ByVal fldLookupValue As IdbField, ByVal vlIndeces As VLong)

        ' Records are added in list order after emptying, so record k+1 holds the code whose
        ' internal index is k. This holds while every listed code has a lookup record, because a
        ' code with none adds no record.
        Dim lngRecout As Integer
        Dim lngRecIndex As Integer
        Dim i As Integer

        ' 1. Delete all records
        tblSubAud.EmptyItem(True)

        ' 2. Add records with new content
        For i = 1 To vlIndeces.Count
            ' The list is 0-based while the loop counts from 1. The code is searched in the first
            ' lookup field, and the second field of the matching record is stored.
            lngRecIndex = fldLookupIndex.FindLong(vlIndeces(i - 1))
            ' 0 means no lookup record matched, because records start at 1.
            If lngRecIndex <> 0 Then
                lngRecout = tblSubAud.AddRecord()
                fldValue.ValueLong(lngRecout) = fldLookupValue.ValueLong(lngRecIndex)
            End If
        Next i

    End Sub


    '--------------------------------------------------------------------------------------------------------------------------
    ' Write programmable signalling labels to Alpha Label table and set DAT40 reference fields
    '--------------------------------------------------------------------------------------------------------------------------
    Public Sub WriteProgSignallingLabels(ByVal objTier As Itier)

        ' Appends one DAT73 label per DAT40 record. The labels are linked into a circular list by
        ' prev/next fields that hold 0-based positions (record minus 1). For example, records 4,
        ' 5, 6 are stored as 3, 4, 5 and link as 3→4→5→3, and the list pointer is set to 3.
        Dim colItem As IcolDbItems
        Dim itmLabel As IdbItem
        Dim itmProgSig As IdbItem
        Dim fldProgLabel As IdbField
        Dim fldLabelName As IdbField
        Dim fldLabel As IdbField
        Dim fldNextItem As IdbField
        Dim fldPrevItem As IdbField
        Dim fldLabelType As IdbField
        Dim fldListRefItem As IdbField
        Dim colField As IcolDbFields
        Dim i As Integer
        Dim intPrevRec As Integer
        Dim intRec As Integer
        Dim intLoopCount As Integer

        With objTier.CurrentProvider
            colItem = .Items

            itmLabel = colItem(TableIds.DAT73)
            itmProgSig = colItem(TableIds.DAT40)

            fldProgLabel = itmProgSig.Fields("DSDBM_PROG_SIGNALLING_LABEL")
            fldLabelName = itmProgSig.Fields("DSDBM_PROG_SIGNALLING_LIST_NAME")

            itmProgSig = Nothing

            colField = itmLabel.Fields

            fldLabel = colField("DSDBM_ALPHA_LABEL_LABEL")
            fldNextItem = colField("DSDBM_ALPHA_LABEL_NEXT_ITEM")
            fldPrevItem = colField("DSDBM_ALPHA_LABEL_PREV_ITEM")
            fldLabelType = colField("DSDBM_ALPHA_LABEL_TYPE")
            fldListRefItem = colField("DSDBM_ALPHA_LABEL_REF_ITEM_ID")

            colField = Nothing
            intPrevRec = -1 'initialise to -1 as LCI's start from zero
            intRec = -1 'initialise to -1 as LCI's start from zero

            ' This adds a placeholder at record 1 that gets an empty label and off types.
            ' ReadProgSignallingLabels deletes record 1 again, so both must change together.
            If colItem.Item(CShort(TableIds.DAT40)).RecordCount <> 0 Then
                ' Insert record 1 in DAT40 before writing label items 
                colItem.Item(CShort(TableIds.DAT40)).InsertRecord(1)
            End If

            ' Write label to label table
            For intLoopCount = 1 To fldProgLabel.RecordCount

                'add new record to table dat73
                i = itmLabel.AddRecord()

                'first record added?
                If intRec = -1 Then
                    intRec = i
                    'set dat79 to point at start of label list
                    objTier.CurrentProvider.Items(CShort(TableIds.DAT79)).Fields("DSDBM_GLOBAL_LIST_POINTER").ValueLong(CShort(Global_list_pointers.GLP_ALPHA_PROG_LABEL)) = intRec - 1
                    ' This branch runs only when intLoopCount is 1, that is, for the placeholder.
                    objTier.CurrentProvider.Items.Item(CShort(TableIds.DAT40)).Fields("DSDBM_PROG_RX_SUBAUDIBLE_TYPE").ValueLong(intLoopCount) = CShort(SignallingType.CSS_CODE_TYPE_OFF)
                    objTier.CurrentProvider.Items.Item(CShort(TableIds.DAT40)).Fields("DSDBM_PROG_TX_SUBAUDIBLE_TYPE").ValueLong(intLoopCount) = CShort(SignallingType.CSS_CODE_TYPE_OFF)

                    'initialise first item in the label list.
                    fldLabel.ValueString(i) = String.Empty
                    ' This is the 0-based DAT40 record the label belongs to.
                    fldListRefItem.ValueLong(i) = intLoopCount - 1
                    ' Alpha Label type = 23 
                    fldLabelType.ValueLong(i) = CShort(AlphaLabelTypes.PROG_SIGNALLING_ID)

                    If intPrevRec <> -1 Then
                        fldPrevItem.ValueLong(i) = intPrevRec - 1
                        fldNextItem.ValueLong(intPrevRec) = i - 1
                    End If

                    intPrevRec = i

                Else

                    'initialise new item in the label list
                    fldLabel.ValueString(i) = fldProgLabel.ValueString(intLoopCount)
                    fldListRefItem.ValueLong(i) = intLoopCount - 1
                    ' Alpha Label type = 23 for signalling labels 
                    fldLabelType.ValueLong(i) = CShort(AlphaLabelTypes.PROG_SIGNALLING_ID)

                    If intPrevRec <> -1 Then
                        fldPrevItem.ValueLong(i) = intPrevRec - 1
                        fldNextItem.ValueLong(intPrevRec) = i - 1
                    End If

                    'last record?
                    If intLoopCount = fldProgLabel.RecordCount Then
                        ' On the last item the ring is closed. The first item's prev points at the
                        ' last, and the last item's next points at the first.
                        fldPrevItem.ValueLong(intRec) = i - 1
                        fldNextItem.ValueLong(i) = intRec - 1
                    End If
                    intPrevRec = i

                End If

                ' The DAT40 record keeps the 0-based position of its label. The read adds 1 back.
                fldLabelName.ValueLong(intLoopCount) = CInt(i - 1)
            Next

        End With

    End Sub


    Public Sub OnPostRead(ByVal objTier As Itier)
        'read sub aud data from the provider into the UI
        readSubAudibleFrequencies(objTier.CurrentProvider)

        ' Read programmable signalling labels
        ReadProgSignallingLabels(objTier)
    End Sub

    ''' <summary>
    ''' This is the inverse of the write. The stored index plus 1 selects a record in DAT50 or
    ''' DAT61, and that record's code is mapped back through the lookup pair into the UI field.
    ''' </summary>
    Private Sub readSubAudibleFrequencies(ByVal objProvider As Iprovider)

        'constants for array used to retrieve field objects
        Const DATAREF_FIELD As Integer = 0
        Const INTERNAL_INDEX_FIELD As Integer = 1
        Const TYPE_FIELD As Integer = 2

        Dim arrFields(,) As Types.IdbField
        Dim fldOutValue As Types.IdbField
        Dim fldInValue As Types.IdbField
        Dim fldLookupValue As Types.IdbField
        Dim fldLookupIndex As Types.IdbField
        Dim fldOutType As Types.IdbField
        Dim fldInType As Types.IdbField
        Dim fldInIndex As Types.IdbField
        Dim fldOutIndex As Types.IdbField
        Dim fldLookupInIndex As Types.IdbField
        Dim i As Integer
        Dim j As Integer
        Dim intNewIndex As Integer

        arrFields = Me.fieldArray(objProvider)

        With objProvider.Items
            ' The lookup fields are used the opposite way round from writing. The stored code is
            ' searched in the *_VALUE field, and the *_INDEX field is returned.
            fldLookupValue = .Item(CShort(TableIds.DAT61)).Fields("DCSCodeWord")
            With .Item(CShort(TableIds.DAT1061)).Fields
                fldLookupIndex = .Item("DSDBM_DCS_INDEX")
                fldLookupInIndex = .Item("DSDBM_DCS_VALUE")
            End With

            fldInValue = .Item(CShort(TableIds.DAT50)).Fields("CTCSSFreq")
            With .Item(CShort(TableIds.DAT1050)).Fields
                fldOutValue = .Item("DSDBM_CTCSS_INDEX")
                fldOutIndex = .Item("DSDBM_CTCSS_VALUE")
            End With
        End With


        'Loop through array of array of IdbFields and fill Tx and Rx signalling fields
        For i = 0 To UBound(arrFields, 1)

            fldInIndex = arrFields(i, INTERNAL_INDEX_FIELD)

            fldOutType = arrFields(i, TYPE_FIELD)
            fldInType = arrFields(i, DATAREF_FIELD)
            If Not (fldInIndex Is Nothing) Then
                For j = 1 To fldInIndex.RecordCount
                    Select Case fldOutType.ValueLong(j)
                        Case CShort(ControlType.ciCTCSS_Code_Type)
                            ' The stored internal index is 0-based, and record numbers are
                            ' 1-based.
                            intNewIndex = findIndexOfSubAudValue(fldInValue, fldOutIndex, fldOutValue, fldInIndex.ValueLong(j) + 1)
                        Case CShort(ControlType.ciDCS_Code_Type)
                            intNewIndex = findIndexOfSubAudValue(fldLookupValue, fldLookupInIndex, fldLookupIndex, fldInIndex.ValueLong(j) + 1)
                        Case Else
                            ' Any other type, including 0 for off, writes value 0.
                            intNewIndex = 0
                    End Select
                    fldInType.ValueLong(j) = intNewIndex
                Next j
            End If
        Next i

    End Sub

    ' <description>
    ' returns the lookup index of the record containing a specific value 
    '   
    ' </description> 
    ' <parameters>
    '     <param name="fldSubAudValue">field with value to search for</param>
    '     <param name="fldLookupValue">field to search in</param>
    '     <param name="fldLookupIndex">field to retrieve value from</param>
    '     <param name="lngSubAudRec">record of the value to search for</param>
    ' </parameters>
    ' <returns>lookup index of the value</returns>
    ' <remarks>If not found returns 0.</remarks>
    Private Function findIndexOfSubAudValue( _
        ByRef fldSubAudValue As IdbField, _
        ByRef fldLookupValue As IdbField, _
        ByRef fldLookupIndex As IdbField, _
        ByVal lngSubAudRec As Integer) As Integer

        ' FindLong gives 0 when nothing matches. The function then reaches End Function without
        ' Return, so it yields 0, the Integer default.
        Dim lngIndexUserRec As Integer

        'find the index value to search for in field 
        'fldSubAudValue 
        lngIndexUserRec = fldLookupValue.FindLong( _
                            fldSubAudValue.ValueLong(lngSubAudRec))

        'if searchstring found then
        If lngIndexUserRec > 0 Then
            'return index value found in fldLookupIndex field
            Return fldLookupIndex.ValueLong(lngIndexUserRec)

        Else
            'return default

        End If

    End Function


    '--------------------------------------------------------------------------------------------------------------------------
    ' Read programmable signalling labels from Alpha Label table and set field values on UI
    '--------------------------------------------------------------------------------------------------------------------------
    Public Sub ReadProgSignallingLabels(ByRef objTier As Itier)

        Dim colItem As IcolDbItems
        Dim itmProgSig As IdbItem
        Dim fldProgLabel As IdbField
        Dim fldLabelName As IdbField
        Dim fldLabel As IdbField
        Dim i As Integer

        With objTier.CurrentProvider
            colItem = .Items

            fldLabel = colItem(CShort(TableIds.DAT73)).Fields("DSDBM_ALPHA_LABEL_LABEL")
            itmProgSig = colItem(CShort(TableIds.DAT40))

            If itmProgSig.RecordCount > 0 Then
                ' Record 1 is taken to be the placeholder inserted by WriteProgSignallingLabels
                ' whenever the table is not empty.
                itmProgSig.DeleteRecord(1)
            End If

            fldLabelName = itmProgSig.Fields("DSDBM_PROG_SIGNALLING_LIST_NAME")
            fldProgLabel = itmProgSig.Fields("DSDBM_PROG_SIGNALLING_LABEL")

            For i = 1 To itmProgSig.RecordCount
                ' The label position is stored 0-based, hence the +1 for the record number.
                fldProgLabel.ValueString(i) = fldLabel.ValueString(fldLabelName.ValueLong(i) + 1)
            Next
            itmProgSig = Nothing
        End With
    End Sub


    '---------------------------------------------------------------------------------------------------------------
    ' <summary>Checks if a PROGRAMMABLE-SIGNALLING-LABEL is unique</summary>
    '
    ' <param name="objTier"> Object reference to the tier </param>
    ' <param name="strValue"> PROGRAMMABLE-SIGNALLING-LABEL value to check </param>
    ' <param name="lngRec"> Record on DAT40 to check against </param>
    '
    ' <returns>Returns True if the label is unique, otherwise False is returned</returns>
    '---------------------------------------------------------------------------------------------------------------
    Public Function OnChangeSignalLabel(ByRef objTier As Itier, ByVal strValue As String, ByVal lngRec As Integer) As Boolean
        Dim blnIsUnique As Boolean
        Dim strMsg As String = String.Empty

        blnIsUnique = gobjLocalTier.AlphaLabelUtil.IsLabelUnique(objTier.CurrentProvider.Items.Item(CShort(TableIds.DAT40)), "DSDBM_PROG_SIGNALLING_LABEL", strValue, lngRec)

        ' The warning is only shown here. The caller decides what to do with the returned result.
        If Not blnIsUnique Then
            strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheSignalLabelMustBeUniquePleaseEnterADifferentLabel
            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
        End If

        Return blnIsUnique
    End Function


    '--------------------------------------------------------------------------------------------------------------------------
    ' <summary>Adds a PROG-SIGNALLING-LIST</summary>
    '
    ' <param name="objTier"> Object reference to the tier </param>
    '
    ' <returns>Returns False</returns>
    ' 
    '--------------------------------------------------------------------------------------------------------------------------
    Public Function AddSubAudSignalling(ByRef objTier As Itier) As Boolean
        ' The header comment holds because no Return is reached, so the result is always False.
        ' The new record is taken to be the last one. It gets the first "PresetNN" label, for NN
        ' from 01 to the record count, that no record already carries.
        Dim i As Integer
        Dim intCount As Integer
        Dim fldProgLabel As IdbField
        Dim itmProgSig As IdbItem
        Dim strCaption As String = String.Empty

        itmProgSig = objTier.CurrentProvider.Items(CShort(TableIds.DAT40))

        ' Default incremented label 
        fldProgLabel = itmProgSig.Fields("DSDBM_PROG_SIGNALLING_LABEL")

        intCount = fldProgLabel.RecordCount
        For i = 1 To intCount
            ' The number is padded to two digits, so 7 gives "Preset07". From 100 upward only the
            ' last two digits remain, so 123 gives "Preset23".
            strCaption = "Preset" & Right("00" & CStr(i), 2)
            'find the free slot
            If fldProgLabel.FindString(strCaption) = -1 Then
                ' Here FindString gives -1 when no record has the label. For example, with
                ' Preset01 and Preset03 taken and three records, the result is Preset02.
                Exit For
            End If
        Next

        'write the label into the free slot
        fldProgLabel.ValueString(intCount) = strCaption

        fldProgLabel = Nothing

    End Function

End Class
