Option Strict On
Option Explicit On

Imports Garteno.Utilities
Imports TerminalSupportSoftwareResources
Imports DorteTia.VB6Library
Imports ComVectorLib1
Imports XpaCore
''' <summary>
''' Keeps the five-digit lookup table (item 128) and its per-network editing copy (item 1328) in
''' step. Between read and write, NETWORK_ID in item 128 is held one higher than the MPT network ID,
''' and PadRows undoes this. Access strings are five characters: a fleet digit ("2" individual, "9"
''' group), a fleet-number digit 0-9, then a suffix.
''' </summary>
Friend Class clsFiveDigitLookup
#Region "CONSTANTS"
    Const mclngMaxFleetSize As Short = 8100
    ''' <summary>
    ''' Suffix used when the highest number in fleet is 99 or less, e.g. "23" &amp; "0NN".
    ''' </summary>
    Const mcstrSuffix1 = "0NN"
    ''' <summary>
    ''' Suffix used when the highest number in fleet is above 99, e.g. "93" &amp; "NNN".
    ''' </summary>
    Const mcstrSuffix2 = "NNN"
#End Region

#Region "PadRows"
    ''' <summary>
    ''' Puts every entry on a fixed row, so that row position encodes network, fleet type and
    ''' fleet-number digit. Gaps are filled with padding rows marked by HIGHEST_NUMBER 199 and
    ''' NUMBER_DIGITS 0. UI fields are also converted back to their stored form. Always returns
    ''' True.
    ''' </summary>
    Public Function PadRows(ByVal objProvider As Types.Iprovider) As Boolean

        '==============================================================================================================================================================
        ' Purpose: Pads the PTDBM table to prepare for writing to TM9905
        ' NOTE In this function the NETWORK_ID field of the 5 digit lookup table is temporarily held 1-based so that the field lookups carried out locally in
        ' this function will work properly.
        ' It is converted back to 0-based immediately after the padding, so from then onwards it is used with NUI 0-based
        '==============================================================================================================================================================

        Dim lngBaseRecord As Integer 'Base record on MPT_Networks
        Dim lngRecord As Integer 'Loop counter
        Dim lngRecordIndex As Integer
        Dim lngLastRecord As Integer 'Keeps track of last record on main table
        Dim lngMPTNetID As Integer 'MPT Network for base record
        Dim lngLastMPTNetID As Integer
        Dim lngRecsPerNetwork() As Integer 'Stores number of records for each MPT Network
        Dim lngCurrentRecCount As Integer 'Records added so far for current Network
        Dim lngHighestInFleet As Integer
        Dim lngHighestNumber As Integer

        Dim astrItems() As Types.IdbField
        Dim objNetworksField As Types.IdbField
        Dim objPrefixField As Types.IdbField
        Dim objPrefixuiField As Types.IdbField
        Dim objHighNumField As Types.IdbField
        Dim objFleetTypeField As Types.IdbField
        Dim objAccessStringField As Types.IdbField
        Dim objHighestField As Types.IdbField
        Dim objNodeDigitsField As Types.IdbField

        Dim objMPTNetItem As Types.IdbItem
        Dim objFiveDigItem As Types.IdbItem


        With objProvider

            objFiveDigItem = .Items(128)
            objMPTNetItem = .Items(106) 'MPT_NETWORKS
            ReDim lngRecsPerNetwork(0 To objMPTNetItem.RecordCount - 1)

            objPrefixField = objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_PREFIX")
            objPrefixuiField = objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_PREFIX_UI")
            objHighNumField = objFiveDigItem.Fields("DSDBM_MPT_5D_HIGH_NUM_UI")

            objNodeDigitsField = objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_NUMBER_DIGITS")
            objHighestField = objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_HIGHEST_NUMBER")
            objNetworksField = objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID")
            objAccessStringField = objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING")
            objFleetTypeField = objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_FLEET_TYPE")


            With objFiveDigItem
                If .RecordCount <> 0 Then
                    ' Each MPT network with at least one entry gets a block of 20 rows (10 per
                    ' fleet type), and this array holds each block's starting offset. The +1
                    ' matches the 1-based NETWORK_ID held since read. Example: networks 0, 1 and 2
                    ' with entries only for 0 and 2 give offsets 0, 20, 20.
                    For lngRecord = 1 To objMPTNetItem.RecordCount 'Build Networks array
                        lngRecsPerNetwork(lngRecord - 1) = lngCurrentRecCount
                        If objNetworksField.CountMatchesLong(objMPTNetItem.Fields("DSDBM_MPT_NETWORKS_ID").ValueLong(lngRecord) + 1) <> 0 Then lngCurrentRecCount += 20
                    Next
                    ReDim astrItems(2)
                    astrItems(0) = objNetworksField
                    astrItems(1) = objFleetTypeField
                    astrItems(2) = objAccessStringField
                    ' Sorting by network, fleet type and access string puts entries in ascending
                    ' target-row order, so padding only ever has to be inserted before the current
                    ' row.
                    .SortValuesByField(astrItems, -1)
                    astrItems(2) = Nothing
                    astrItems(1) = Nothing
                    astrItems(0) = Nothing

                    lngRecord = 1
                    lngLastRecord = .RecordCount
                    ' lngLastRecord grows with each insertion, so rows pushed down by padding are
                    ' still visited.
                    Do While lngRecord <= lngLastRecord
                        If Not String.IsNullOrEmpty(objAccessStringField.ValueString(lngRecord)) Then
                            ' Rows with no access string are skipped. The -1 turns the 1-based
                            ' NETWORK_ID back into the MPT network ID. An entry whose network is
                            ' not found stays where it is.
                            lngBaseRecord = objMPTNetItem.Fields("DSDBM_MPT_NETWORKS_ID").FindLong((objNetworksField.ValueLong(lngRecord) - 1), CVSearchDirection.searchForward)
                            If lngBaseRecord <> -1 Then

                                With objMPTNetItem

                                    lngMPTNetID = .Fields("DSDBM_MPT_NETWORKS_ID").ValueLong(lngBaseRecord)
                                    ' The first MPT network has no predecessor, so -1 is used.
                                    If lngBaseRecord > 1 Then
                                        lngLastMPTNetID = .Fields("DSDBM_MPT_NETWORKS_ID").ValueLong(lngBaseRecord - 1)
                                    Else
                                        lngLastMPTNetID = -1
                                    End If

                                End With
                                ' Target row = block offset + fleet type * 10 + fleet-number digit
                                ' (second character of the access string) + 1. Example: offset 20,
                                ' group (1) and access string "93NNN" give row 20 + 10 + 3 + 1 =
                                ' 34.
                                lngHighestInFleet = lngRecsPerNetwork(lngBaseRecord - 1) + objFleetTypeField.ValueLong(lngRecord) * 10 + CType(Mid$(objAccessStringField.ValueString(lngRecord), 2, 1), Integer) + 1

                                ' Inserting at the current position pushes the entry down until it
                                ' sits on its target row. If it is already there or beyond,
                                ' nothing is inserted.
                                For lngRecordIndex = lngRecord To lngHighestInFleet - 1
                                    Call .InsertRecord(lngRecordIndex)
                                    lngLastRecord += 1
                                    ' Padding inside the previous network's block (rows up to this
                                    ' network's offset) takes the previous network's ID. Padding
                                    ' takes the MPT ID as is, already 0-based, because the loop
                                    ' below decrements only rows that carry an access string.
                                    If lngRecordIndex <= lngRecsPerNetwork(lngBaseRecord - 1) Then
                                        objNetworksField.ValueLong(lngRecordIndex) = lngLastMPTNetID
                                    Else
                                        objNetworksField.ValueLong(lngRecordIndex) = lngMPTNetID
                                    End If
                                    ' 199 with NUMBER_DIGITS 0 marks a padding row. A real entry
                                    ' with NUMBER_DIGITS 0 has HIGHEST_NUMBER of at most 79 (99 -
                                    ' 20), so a real entry can never carry this marker.
                                    objHighestField.ValueLong(lngRecordIndex) = 199
                                    objNodeDigitsField.ValueLong(lngRecordIndex) = 0
                                Next lngRecordIndex
                                ' Carries on after the entry just placed.
                                If lngRecord < lngHighestInFleet Then lngRecord = lngHighestInFleet
                            End If
                        End If
                        lngRecord += 1
                    Loop
                    ' Reverse of OnPostReadProcessing. PREFIX = PREFIX_UI - 200. A highest number
                    ' of 0-99 is stored as value - 20 with NUMBER_DIGITS 0, otherwise as value -
                    ' 200 with NUMBER_DIGITS 1. Example: 89 is stored as 69/0 and 799 as 599/1.
                    For lngRecord = 1 To .RecordCount
                        If Not String.IsNullOrEmpty(objAccessStringField.ValueString(lngRecord)) Then
                            objNetworksField.ValueLong(lngRecord) -= 1 'Convert table to NUI 0-based
                            objPrefixField.ValueLong(lngRecord) = objPrefixuiField.ValueLong(lngRecord) - 200
                            lngHighestNumber = objHighNumField.ValueLong(lngRecord)
                            Select Case lngHighestNumber
                                Case 0 To 99
                                    objNodeDigitsField.ValueLong(lngRecord) = 0
                                    objHighestField.ValueLong(lngRecord) = lngHighestNumber - 20
                                Case Else
                                    objNodeDigitsField.ValueLong(lngRecord) = 1
                                    objHighestField.ValueLong(lngRecord) = lngHighestNumber - 200
                            End Select
                        End If
                    Next

                End If
            End With

            ReDim astrItems(0)
            astrItems(0) = objNetworksField
            objFiveDigItem.SortValuesByField(astrItems, -1)

        End With

        PadRows = True

    End Function
#End Region

#Region "OnPostReadProcessing"
    ''' <summary>
    ''' Does nothing when no trunked network exists. Otherwise converts item 128 to its editing
    ''' form, strips the padding and loads the selected network's entries into item 1328.
    ''' </summary>
    Public Sub OnPostReadProcessing(ByVal objTier As Types.Itier)

        '==============================================================================================================================================================
        ' Purpose: On post read processing removes the padding rows that were added on previous OnPreWrite, adds the prefix, highest number in fleet
        '    and access string UI fields, and copies the entries of the current network to the temporary table.
        '==============================================================================================================================================================

        Dim lngRecord As Integer
        Dim lngHighestInFleet As Integer
        Dim lngSelectedMPTNetworkNUI As Integer

        Dim objNetworksField As Types.IdbField
        Dim objPrefixField As Types.IdbField
        Dim objPrefixuiField As Types.IdbField
        Dim objHighNumField As Types.IdbField
        Dim objFleetTypeField As Types.IdbField
        Dim objAccessStringField As Types.IdbField
        Dim objHighestField As Types.IdbField
        Dim objNodeDigitsField As Types.IdbField
        Dim objFiveDigItem, objTempItem As Types.IdbItem

        If gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider) = False Then Exit Sub

        With objTier.CurrentProvider
            lngSelectedMPTNetworkNUI = .Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(1)

            objFiveDigItem = .Items(128)

            objPrefixField = objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_PREFIX")

            objPrefixuiField = objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_PREFIX_UI")
            objHighNumField = objFiveDigItem.Fields("DSDBM_MPT_5D_HIGH_NUM_UI")

            objNodeDigitsField = objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_NUMBER_DIGITS")
            objHighestField = objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_HIGHEST_NUMBER")
            objNetworksField = objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID")
            objAccessStringField = objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING")
            objFleetTypeField = objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_FLEET_TYPE")


            With objFiveDigItem
                If .RecordCount <> 0 Then
                    For lngRecord = 1 To .RecordCount
                        ' PadRows subtracts this 1 again before writing.
                        objNetworksField.ValueLong(lngRecord) += 1 'This adjusts the recorded value of network id by 1 making it 1-based. It will be converted later when TM9905 is written
                        objPrefixuiField.ValueLong(lngRecord) = objPrefixField.ValueLong(lngRecord) + 200 'Adds 200 to real 3 digit prefix to give UI value
                        lngHighestInFleet = objHighestField.ValueLong(lngRecord)
                        ' A NUMBER_DIGITS value other than 0 or 1 leaves HIGH_NUM_UI unchanged and
                        ' passes the raw stored value to AccessString.
                        Select Case objNodeDigitsField.ValueLong(lngRecord)
                            Case 0
                                lngHighestInFleet = lngHighestInFleet + 20
                                objHighNumField.ValueLong(lngRecord) = lngHighestInFleet
                            Case 1
                                lngHighestInFleet = lngHighestInFleet + 200
                                objHighNumField.ValueLong(lngRecord) = lngHighestInFleet
                        End Select
                        ' The fleet-number digit is rebuilt from the row number, which only works
                        ' while padding is still present. PadRows put each entry on row offset +
                        ' type * 10 + digit + 1, with offsets in multiples of 20, so (row - 1) Mod
                        ' 10 gives the digit back. Example: row 34 gives 3. Padding must therefore
                        ' be deleted after this loop, not before.
                        objAccessStringField.ValueString(lngRecord) = AccessString(lngHighestInFleet, VB6SpecialMethods.ByVal6(objFleetTypeField.ValueLong(lngRecord)), lngRecord)
                    Next

                    ' Deleting from the end keeps the indices of rows not yet checked unchanged.
                    For lngRecord = .RecordCount To 1 Step -1
                        If objHighestField.ValueLong(lngRecord) = 199 And objNodeDigitsField.ValueLong(lngRecord) = 0 Then
                            .DeleteRecord(lngRecord)
                        End If
                    Next lngRecord

                    ' The editing copy is emptied first, so no rows from a previously shown
                    ' network remain.
                    objTempItem = objTier.CurrentProvider.Items(1328)
                    objTempItem.EmptyItem(True)
                    objFiveDigItem.CopyToItemByFilterLong(objTempItem, "DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID", lngSelectedMPTNetworkNUI)


                End If
            End With


        End With
    End Sub

#End Region

#Region " Private Function AccessString (Compute Access String)"
    ''' <summary>
    ''' Builds an access string from fleet type, row number and highest number. The fleet-number
    ''' digit is (row - 1) Mod 10, so rows 1 and 11 both give 0, and any fleet type other than 0
    ''' gets "9". Example: fleet type 1, row 14 and highest 799 give "93NNN"; fleet type 0, row 2
    ''' and highest 89 give "210NN".
    ''' </summary>
    Private Function AccessString(ByVal lngHighestNumber As Integer, ByVal lngFleetType As Integer, ByVal lngRowNumber As Integer) As String

        Select Case lngFleetType
            Case 0
                AccessString = "2" & (lngRowNumber - 1) Mod 10
            Case Else
                AccessString = "9" & (lngRowNumber - 1) Mod 10
        End Select
        If lngHighestNumber > 99 Then
            AccessString = AccessString & mcstrSuffix2
        Else
            AccessString = AccessString & mcstrSuffix1
        End If
    End Function
#End Region

#Region "OnPostAdd Processing"
    ''' <summary>
    ''' Sets defaults on the row just added to item 1328, taken as its last row. Always returns
    ''' True.
    ''' </summary>
    Public Function OnPostAddProcessing(ByVal objTier As Types.Itier) As Boolean

        Dim lngTrunkedNetworkBaseID As Integer
        Dim lngSelectedMPTNetworkNUI As Integer
        Dim lngFleetType As Integer
        Dim lngNewRecord As Integer
        Dim objFiveDigItem As Types.IdbItem
        Dim lngHighestNumber As Integer
        Dim diallingScheme As dsdbm_diallingScheme_t

        With objTier.CurrentProvider

            lngSelectedMPTNetworkNUI = .Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
            lngTrunkedNetworkBaseID = .Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngSelectedMPTNetworkNUI)
            diallingScheme = CType(.Items(115).Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngSelectedMPTNetworkNUI), dsdbm_diallingScheme_t)

        End With

        objFiveDigItem = objTier.CurrentProvider.Items(1328)

        lngNewRecord = objFiveDigItem.RecordCount
        ' Once more than 10 rows are individual, new rows default to group, since only 10
        ' fleet-number digits exist per type.
        If objFiveDigItem.CountMatchesLong("DSDBM_MPT_5_DIGIT_LOOKUP_FLEET_TYPE", 0) > 10 Then
            lngFleetType = 1
        Else
            lngFleetType = 0
        End If

        objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_FLEET_TYPE").ValueLong(lngNewRecord) = lngFleetType
        With objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID")
            .ValueLong(lngNewRecord) = lngTrunkedNetworkBaseID 'Setup Network ID
        End With

        ' Defaults are 79 under DS_PHILLIPS_MODE for either type, otherwise 89 for individual and
        ' 99 for group.
        Select Case diallingScheme
            Case DS_PHILLIPS_MODE
                lngHighestNumber = 79
            Case Else
                If lngFleetType = 0 Then
                    lngHighestNumber = 89
                ElseIf lngFleetType = 1 Then
                    lngHighestNumber = 99
                End If
        End Select

        objFiveDigItem.Fields("DSDBM_MPT_5D_HIGH_NUM_UI").ValueLong(lngNewRecord) = lngHighestNumber
        ' The row-based access string is only a suggestion. GetDefaultAccessString replaces it if
        ' its first two characters are already in use.
        objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING").ValueString(lngNewRecord) = GetDefaultAccessString(objTier, lngNewRecord, lngFleetType, lngHighestNumber, AccessString(lngHighestNumber, lngFleetType, lngNewRecord))
        OnPostAddProcessing = True
    End Function
#End Region

#Region "OnChangeHighestNumber"
    ''' <summary>
    ''' Returns True when lngValue lies in either the two-digit range or the three-digit range for
    ''' the fleet type and dialling scheme, and then rewrites the access string's suffix to match.
    ''' lngMin and lngMax always receive the two-digit range bounds, whether the value is valid or
    ''' not. lngFleet and lngGroup, when not -1, override the fleet number and fleet type read from
    ''' the row.
    ''' </summary>
    Public Function OnChangeHighestNumberInFleet(ByVal objTier As Types.Itier, ByVal lngValue As Integer, ByVal lngRec As Integer, Optional ByVal blnSuppressMsgBox As Boolean = False, Optional ByVal lngFleet As Integer = -1, Optional ByVal lngGroup As Integer = -1, Optional ByRef lngMin As Integer = 0, Optional ByRef lngMax As Integer = 0) As Boolean


        '===================================================================================
        'This function validates when highest fleet field is changed using a lookup table
        'and is also called when resequencing all the highest in fleet values
        'if either the dialling scheme or the 5d lookup entries change
        '===================================================================================
        'ZVEI validates 20-79 for individuals and 200-799 for MPT 1327 fleets
        'NCS 20-89 for individuals and 200-899 for other MPT fleets
        '
        ' Define min/max for a given FleetType
        '=====================================================================================
        Dim strMsg As String = String.Empty
        Dim strStandard As String = String.Empty
        Dim strFleetType As String = String.Empty
        Dim lngMPTNetID As Integer
        Dim lngDiallingScheme As Integer
        Dim lngFleetNumber As Integer
        Dim lngRemainingIDs As Integer
        Dim lngMinRange As Integer
        Dim lngMinRangeExt As Integer
        Dim lngMaxRange As Integer
        Dim lngMaxRangeExt As Integer
        Dim blnFleetValueOK As Boolean
        Dim strArguments() As String
        Dim strAccessString As String = String.Empty
        Dim fld2DigitIDField As Types.IdbField
        Dim lngFleetType As Integer
        Dim objFiveDigTempItem As Types.IdbItem

        With objTier.CurrentProvider
            lngMPTNetID = .Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
            lngDiallingScheme = .Items(115).Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngMPTNetID)

            'Item 1328 used to validate value entered in field
            objFiveDigTempItem = .Items(1328)

        End With
        'This block sets min defaults for new record
        If lngFleet = -1 Then
            lngFleetNumber = objFiveDigTempItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_FLEET").ValueLong(lngRec)
        Else
            lngFleetNumber = lngFleet
        End If
        If lngGroup = -1 Then
            lngFleetType = objFiveDigTempItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_FLEET_TYPE").ValueLong(lngRec)
        Else
            lngFleetType = lngGroup
        End If

        ' Upper bounds shrink with the idents left above the fleet's base ident. Example: a base
        ' ident of 8050 leaves 50, so a non-ZVEI individual fleet allows 20-70 and 200-250.
        lngRemainingIDs = 8100 - gobjLocalTier.MPT.BaseIdent(lngFleetNumber)
        ' A fleet type other than 0 or 1 matches no case and leaves every bound at 0, so only a
        ' value of 0 passes.
        Select Case True
            Case (lngDiallingScheme = DS_PHILLIPS_MODE And lngFleetType = 0)
                lngMinRange = 20
                lngMinRangeExt = 200
                lngMaxRange = lngRemainingIDs + 20
                If lngMaxRange > 79 Then lngMaxRange = 79
                lngMaxRangeExt = lngRemainingIDs + 200
                If lngMaxRangeExt > 799 Then lngMaxRangeExt = 799
                strStandard = "ZVEI"
                strFleetType = "Individual"

            Case (lngDiallingScheme <> DS_PHILLIPS_MODE And lngFleetType = 0)
                lngMinRange = 20
                lngMinRangeExt = 200
                lngMaxRange = lngRemainingIDs + 20
                If lngMaxRange > 89 Then lngMaxRange = 89
                lngMaxRangeExt = lngRemainingIDs + 200
                If lngMaxRangeExt > 899 Then lngMaxRangeExt = 899
                strStandard = "not ZVEI"
                strFleetType = "Individual"

            Case (lngDiallingScheme = DS_PHILLIPS_MODE And lngFleetType = 1)
                lngMinRange = 90
                lngMinRangeExt = 900
                lngMaxRange = lngRemainingIDs + 90
                If lngMaxRange > 99 Then lngMaxRange = 99
                lngMaxRangeExt = lngRemainingIDs + 900
                If lngMaxRangeExt > 999 Then lngMaxRangeExt = 999 'Note bespoke standard calls for 999 in this case
                strStandard = "ZVEI"
                strFleetType = "Group"
            Case (lngDiallingScheme <> DS_PHILLIPS_MODE And lngFleetType = 1)
                lngMinRange = 90
                lngMinRangeExt = 900
                lngMaxRange = lngRemainingIDs + 90
                If lngMaxRange > 99 Then lngMaxRange = 99
                lngMaxRangeExt = lngRemainingIDs + 900
                If lngMaxRangeExt > 998 Then lngMaxRangeExt = 998
                strStandard = "not ZVEI"
                strFleetType = "Group"

        End Select

        'check if the new entered value is in the allowed range
        If (lngValue >= lngMinRange AndAlso lngValue <= lngMaxRange) OrElse (lngValue >= lngMinRangeExt AndAlso lngValue <= lngMaxRangeExt) Then
            blnFleetValueOK = True
        Else
            blnFleetValueOK = False
            ' The order matches the message tokens Tk0 to Tk7.
            strArguments = New String() {CStr(lngValue), CStr(lngMinRange), CStr(lngMaxRange), CStr(lngMinRangeExt), CStr(lngMaxRangeExt), strFleetType, strStandard, CStr(lngRec)}
        End If
        lngMin = lngMinRange
        lngMax = lngMaxRange
        If blnFleetValueOK = True Then
            fld2DigitIDField = objTier.CurrentProvider.Items(1328).Fields("DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING")
            strAccessString = fld2DigitIDField.ValueString(lngRec)
            ' Keeps the fleet and fleet-number digits and sets the third character to "N" above
            ' 99, otherwise "0". Example: "23NNN" with value 70 becomes "230NN".
            strAccessString = Mid(strAccessString, 1, 2) & If(lngValue > 99, "N", "0") & "NN"
            If blnFleetValueOK = True Then
                fld2DigitIDField.ValueString(lngRec) = strAccessString
            End If
            fld2DigitIDField = Nothing
        Else
            If blnSuppressMsgBox = False Then
                strMsg = (Properties.Resources.TheHighestNumberInFleetValueOf_Tk0_Record_Tk7_IsInvalidForAFleetTypeOf_Tk5_AndWhereDiallingSchemeIs_)
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strArguments)
            End If
        End If

        OnChangeHighestNumberInFleet = blnFleetValueOK

    End Function

#End Region

#Region "OnValidateHighestFleet"
    ''' <summary>
    ''' Checks every row of item 1328 against dialling scheme lngDialling, or the current one when
    ''' it is -1. The user is asked only once; on Yes every failing row, including later ones, is
    ''' replaced without further prompts. Returns False only when the user declines.
    ''' </summary>
    Public Function ValidateAllHighestFleetNumber(ByVal objTier As Types.Itier, Optional ByVal lngDialling As Integer = -1) As Boolean

        'If any entry fails validation ask the user if they want to shrink all records to fall within the new entry or cancel entry
        Dim lngRec As Integer
        Dim lngFleetType As Integer
        Dim lngHighestValue As Integer
        Dim strPrompt As String = String.Empty
        Dim blnPrompt As Boolean
        Dim blnValidationOK As Boolean
        Dim lngMPTNetID As Integer
        Dim lngOriginalDiallingScheme As Integer
        Dim objdialItem As Types.IdbItem
        Dim objdialField As Types.IdbField
        Dim objProvider As Types.Iprovider
        Dim objFiveDigTempItem As Types.IdbItem

        lngMPTNetID = objTier.CurrentProvider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        blnValidationOK = True
        objProvider = objTier.CurrentProvider
        'Dialling Scheme Change Revalidate
        objdialItem = objProvider.Items(115)
        With objdialItem
            objdialField = .Fields("DSDBM_MPT_DIALLING_SCHEME")
            lngOriginalDiallingScheme = objdialField.ValueLong(lngMPTNetID)
            'Set the dialling scheme to the value being validated
            If lngDialling <> -1 Then
                ' OnChangeHighestNumberInFleet reads the scheme from the database, so the
                ' candidate is written in for the check. It is put back after the loop, also when
                ' the user cancels.
                objdialField.ValueLong(lngMPTNetID) = lngDialling
            End If
        End With


        objFiveDigTempItem = objProvider.Items(1328)

        For lngRec = 1 To objFiveDigTempItem.RecordCount
            ' The seventh argument is lngMin, so lngHighestValue receives the lower bound of the
            ' two-digit range (20 or 90).
            If OnChangeHighestNumberInFleet(objTier, objFiveDigTempItem.Fields("DSDBM_MPT_5D_HIGH_NUM_UI").ValueLong(lngRec), lngRec, True, , , lngHighestValue) = False Then
                If blnPrompt = False Then
                    strPrompt = Properties.Resources.AtLeastOne5DigitLookupEntryWillBeInvalidatedByThisChangeIfYouChooseToContinueAll5DigitLookupEntriesW
                    If objTier.Messenger.MsgBox(strPrompt, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                        blnPrompt = True
                    Else
                        blnValidationOK = False
                        Exit For
                    End If
                End If
                If blnPrompt = True Then
                    objFiveDigTempItem.Fields("DSDBM_MPT_5D_HIGH_NUM_UI").ValueLong(lngRec) = lngHighestValue
                    lngFleetType = objFiveDigTempItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_FLEET_TYPE").ValueLong(lngRec)
                    ' The access string is rebuilt with the entry's own fleet-number digit, the
                    ' second character of its access string: item 1328 has no padding rows, so the
                    ' row position does not give that digit.
                    objFiveDigTempItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING").ValueString(lngRec) = AccessString(lngHighestValue, lngFleetType, CInt(Mid(objFiveDigTempItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING").ValueString(lngRec), 2, 1)) + 1)
                End If
            End If
        Next

        With objProvider.Items(115)
            .Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngMPTNetID) = lngOriginalDiallingScheme
        End With

        Return blnValidationOK
    End Function
#End Region

#Region "OnChangeHighestFleetType"
    ''' <summary>
    ''' Checks the row's current highest number against the new fleet number lngValue, whose base
    ''' ident changes the upper bounds. Returns False only when the user declines the adjustment.
    ''' </summary>
    Public Function OnChangeFleetNumber(ByVal objTier As Types.Itier, ByVal lngValue As Integer, ByVal lngRec As Integer) As Boolean

        Dim strAccessString As String = String.Empty
        Dim fld2DigitIDField As Types.IdbField
        Dim lngCurrentHighestFleet As Integer
        Dim fldHighestFleet As Types.IdbField
        Dim lngNewHighLimit As Integer
        Dim strMsg As String = String.Empty

        With objTier.CurrentProvider
            fldHighestFleet = .Items(1328).Fields("DSDBM_MPT_5D_HIGH_NUM_UI") 'item has to be the temp one as field resequencing occurs in table until process complete
        End With
        strAccessString = String.Empty
        lngCurrentHighestFleet = fldHighestFleet.ValueLong(lngRec)
        ' lngNewHighLimit is passed as lngMin, so it receives the lower bound of the two-digit
        ' range.
        If OnChangeHighestNumberInFleet(objTier, lngCurrentHighestFleet, lngRec, True, lngValue, , lngNewHighLimit) = False Then
            strMsg = Properties.Resources.AFleetNumberOf_Tk0_WillInvalidateTheHighestNumberInFleetOf_Tk1_ContinuingWillCauseHighestNumberInFle
            If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, CStr(lngValue), CStr(lngCurrentHighestFleet), CStr(lngNewHighLimit)) = MsgBoxResult.Yes Then
                fldHighestFleet.ValueLong(lngRec) = lngNewHighLimit
                With objTier.CurrentProvider.Items(1328)
                    fld2DigitIDField = .Fields("DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING")
                    strAccessString = fld2DigitIDField.ValueString(lngRec)
                    strAccessString = Mid(strAccessString, 1, 2) & If(lngNewHighLimit > 99, "N", "0") & "NN"
                End With
                fld2DigitIDField.ValueString(lngRec) = strAccessString
                fld2DigitIDField = Nothing
            Else
                Return False
            End If
        End If

        Return True

    End Function
#End Region

#Region "OnChangeHighestFleetType"
    ''' <summary>
    ''' Changing fleet type moves the entry to the other set of ten fleet-number digits. Returns
    ''' False when that type already has 10 entries or the user declines.
    ''' </summary>
    Public Function OnChangeFleetType(ByVal objTier As Types.Itier, ByVal lngValue As Integer, ByVal lngRec As Integer) As Boolean

        Dim strOldAccessString As String
        Dim fld2DigitIDField As Types.IdbField
        Dim lngCurrentHighestFleet As Integer
        Dim fldHighestFleet As Types.IdbField
        Dim lngNewLowLimit As Integer
        Dim lngNewHighLimit As Integer
        Dim strMsg As String = String.Empty
        Dim strFleetType As String = String.Empty
        Dim strFleetDigit As String = String.Empty
        Dim strAccessStringSingle As String = String.Empty
        Dim strDuplicate1 As String = String.Empty
        Dim strDuplicate2 As String = String.Empty
        Dim objHighestNumber As Types.IdbField
        Dim objFiveDigItem As Types.IdbItem

        strOldAccessString = String.Empty
        strFleetType = String.Empty
        strFleetDigit = String.Empty
        strAccessStringSingle = String.Empty
        strDuplicate1 = String.Empty
        strDuplicate2 = String.Empty

        objFiveDigItem = objTier.CurrentProvider.Items(1328)
        Select Case lngValue
            Case 0
                strFleetType = "Individual"
                strFleetDigit = "2"
            Case 1
                strFleetType = "Group"
                strFleetDigit = "9"
        End Select

        ' Only fleet-number digits 0-9 exist per fleet type, so 10 entries of one type is the
        ' limit.
        If objFiveDigItem.CountMatchesLong("DSDBM_MPT_5_DIGIT_LOOKUP_FLEET_TYPE", lngValue) = 10 Then
            objTier.Messenger.MsgBox(Properties.Resources.AMaximumNumberOf_Tk0_LookupsPermittedIs10, MsgBoxStyle.Information, strFleetType, CStr(lngValue))
            Return False
        End If

        With objFiveDigItem
            objHighestNumber = .Fields("DSDBM_MPT_5D_HIGH_NUM_UI")
            fld2DigitIDField = .Fields("DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING")
        End With
        lngCurrentHighestFleet = objHighestNumber.ValueLong(lngRec)
        strOldAccessString = fld2DigitIDField.ValueString(lngRec)
        ' lngValue is passed as the fleet type, and lngNewHighLimit receives the upper bound of
        ' the two-digit range for the new type.
        If OnChangeHighestNumberInFleet(objTier, lngCurrentHighestFleet, lngRec, True, , lngValue, lngNewLowLimit, lngNewHighLimit) = False Then
            strMsg = Properties.Resources.AFleetTypeOf_Tk0_WillInvalidateTheHighestNumberInFleetOf_Tk1_ContinuingWillCauseHighestNumberInFleet
            If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, strFleetType, CStr(lngCurrentHighestFleet), CStr(lngNewHighLimit)) = MsgBoxResult.Yes Then
                'New Access string for fleet type
                objHighestNumber.ValueLong(lngRec) = lngNewHighLimit
                ' Keeps the old fleet-number digit under the new fleet digit if neither suffix
                ' form of it is in use. Otherwise the first free digit is taken.
                strDuplicate1 = strFleetDigit & Mid(strOldAccessString, 2, 1) & If(lngNewHighLimit > 99, mcstrSuffix2, mcstrSuffix1)
                strDuplicate2 = strFleetDigit & Mid(strOldAccessString, 2, 1) & mcstrSuffix1
                strAccessStringSingle = strFleetDigit & Mid(strOldAccessString, 2, 1) & mcstrSuffix2
                If fld2DigitIDField.FindString(strDuplicate2, CVSearchDirection.searchForward) = -1 And fld2DigitIDField.FindString(strAccessStringSingle, CVSearchDirection.searchForward) = -1 Then
                    fld2DigitIDField.ValueString(lngRec) = strDuplicate1
                Else
                    fld2DigitIDField.ValueString(lngRec) = GetDefaultAccessString(objTier, lngRec, lngValue, lngNewHighLimit, strDuplicate1)
                End If
            Else
                Return False
            End If
        End If
        Return True

    End Function
#End Region

#Region "OnChangeMPTNetwork"

    ''' <summary>
    ''' Fills item 1328 with the entries for lngNewMPTNetworkID from item 128, discarding anything
    ''' held in item 1328 before.
    ''' </summary>
    Public Sub OnChangeMPTNetwork(ByVal objTier As Types.Itier, ByVal lngNewMPTNetworkID As Integer)

        'This routine fills the temp lookup table with lookup table data for the current MPT Network

        Dim objProvider As Types.Iprovider
        Dim objLookupTableItem As Types.IdbItem
        Dim objTempItem As Types.IdbItem

        objProvider = objTier.CurrentProvider

        With objProvider
            objLookupTableItem = .Items(128)
            objTempItem = .Items(1328)

            objTempItem.EmptyItem(True)
            objLookupTableItem.CopyToItemByFilterLong(objTempItem, "DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID", lngNewMPTNetworkID)
        End With

        objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_5_DIGIT_LOOKUP_PREFIX_UI") 'Causes OnDisPlayFormat to be fired


    End Sub
#End Region

#Region "OnValidate"

    ''' <summary>
    ''' Writes item 1328 back into item 128. The current network's rows are removed first so the
    ''' copy does not duplicate them. Always returns True.
    ''' </summary>
    Public Function IsFormValid(ByVal objTier As Types.Itier) As Boolean

        Dim lngMPTNetworkBaseID As Integer
        Dim lngSelectedMPTNetwork As Integer
        Dim objLookupTable As Types.IdbItem
        Dim objTempItem As Types.IdbItem

        With objTier.CurrentProvider

            lngSelectedMPTNetwork = .Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
            lngMPTNetworkBaseID = .Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngSelectedMPTNetwork)
            objLookupTable = .Items(128)
            objTempItem = .Items(1328)
            objLookupTable.EmptyItemByFilterLong("DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID", lngMPTNetworkBaseID, True)
            objTempItem.CopyToItem(objLookupTable)

        End With

        Return True

    End Function
#End Region

#Region "OnChangeAccessString"
    ''' <summary>
    ''' Accepts strAccessString only if it matches the pattern for the row's fleet type and highest
    ''' number, and its first two characters are not already in use with either suffix.
    ''' </summary>
    Public Function OnChangeAccessString(ByVal objTier As Types.Itier, ByVal strAccessString As String, ByVal lngRec As Integer) As Boolean

        Dim lngHighestInFleet As Integer
        Dim blnAccessStringIsValid As Boolean
        Dim strMSGLocal As String = String.Empty
        Dim lngFleetType As Integer
        Dim strPattern As String = String.Empty
        Dim fld2DigitAccessStringField As Types.IdbField
        Dim strFirstTwoDigitsOnly As String = String.Empty
        Dim strComparitor1 As String = String.Empty
        Dim strComparitor2 As String = String.Empty

        With objTier.CurrentProvider.Items(1328)
            lngFleetType = .Fields("DSDBM_MPT_5_DIGIT_LOOKUP_FLEET_TYPE").ValueLong(lngRec)
            lngHighestInFleet = .Fields("DSDBM_MPT_5D_HIGH_NUM_UI").ValueLong(lngRec)
            fld2DigitAccessStringField = .Fields("DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING")
        End With
        ' With Like, "[0-9]" matches one digit and "N" matches only a literal N. Example: a group
        ' entry with highest 799 gives "9[0-9]NNN".
        strPattern = If(lngFleetType = 0, "2", "9")
        strPattern = strPattern & "[0-9]"
        If lngHighestInFleet > 99 Then
            strPattern = strPattern & mcstrSuffix2
        Else
            strPattern = strPattern & mcstrSuffix1
        End If
        strFirstTwoDigitsOnly = Left(strAccessString, 2)
        strComparitor1 = strFirstTwoDigitsOnly & mcstrSuffix1
        strComparitor2 = strFirstTwoDigitsOnly & mcstrSuffix2
        If strAccessString Like strPattern Then
            ' The search covers every row, including lngRec itself.
            If fld2DigitAccessStringField.FindString(strComparitor1, CVSearchDirection.searchForward) = -1 And fld2DigitAccessStringField.FindString(strComparitor2, CVSearchDirection.searchForward) = -1 Then
                blnAccessStringIsValid = True
            Else
                blnAccessStringIsValid = False
                strMSGLocal = (Properties.Resources.AccessString_Tk0_IsNotUniqueTheFirstTwoDigitsOfTheAccessStringMustBeUniqueAmongstTheEntriesForThisNe)
                objTier.Messenger.MsgBox(strMSGLocal, MsgBoxStyle.Exclamation, New String() {strAccessString})
            End If
        Else
            blnAccessStringIsValid = False
            strMSGLocal = (Properties.Resources.AccessString_Tk0_IsInvalidBasedOnTheHighestInFleetAndFleetTypeForThisEntryPleaseEnterAnAccessStringI)
            objTier.Messenger.MsgBox(strMSGLocal, MsgBoxStyle.Exclamation, New String() {strAccessString, strPattern})

        End If

        Return blnAccessStringIsValid
    End Function

#End Region

#Region "GetALegalAccessString"
    ''' <summary>
    ''' Returns strSuggested if its first two characters are free with either suffix. Otherwise
    ''' returns the first free fleet-number digit from 0 upward under the fleet-type digit, with the
    ''' suffix chosen by lngHighest.
    ''' </summary>
    Private Function GetDefaultAccessString(ByVal objTier As Types.Itier, ByVal lngRec As Integer, ByVal lngFleetType As Integer, ByVal lngHighest As Integer, Optional ByVal strSuggested As String = Nothing) As String

        Dim strDefaultAccessString As String = String.Empty
        Dim strFleetTypePrefix As String = String.Empty
        Dim strComparitor1 As String = String.Empty
        Dim strComparitor2 As String = String.Empty
        Dim intFleetNumber As Integer
        Dim objFiveDigItem As Types.IdbItem

        objFiveDigItem = objTier.CurrentProvider.Items(1328)

        If strSuggested <> Nothing Then
            strFleetTypePrefix = Left(strSuggested, 2)
            strComparitor1 = strFleetTypePrefix & mcstrSuffix1
            strComparitor2 = strFleetTypePrefix & mcstrSuffix2
            If objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING").FindString(strComparitor1, CVSearchDirection.searchForward) = -1 And objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING").FindString(strComparitor2, CVSearchDirection.searchForward) = -1 Then
                Return strSuggested
            End If

        End If
        strFleetTypePrefix = If(lngFleetType = 0, "2", "9")
        intFleetNumber = -1
        ' Both suffix forms are checked because uniqueness applies to the first two characters
        ' only.
        Do
            intFleetNumber = intFleetNumber + 1
            strComparitor1 = strFleetTypePrefix & CStr(intFleetNumber) & mcstrSuffix1
            strComparitor2 = strFleetTypePrefix & CStr(intFleetNumber) & mcstrSuffix2
            strDefaultAccessString = If(lngHighest > 99, strComparitor2, strComparitor1)
        Loop Until objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING").FindString(strComparitor1, CVSearchDirection.searchForward) = -1 And objFiveDigItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING").FindString(strComparitor2, CVSearchDirection.searchForward) = -1
        Return strDefaultAccessString

    End Function
#End Region

#Region "Remove Padding Rows"
    ''' <summary>
    ''' Removes padding rows (HIGHEST_NUMBER 199, NUMBER_DIGITS 0) from item 128, working from the
    ''' end so deletions do not shift rows not yet checked.
    ''' </summary>
    Public Sub RemovePaddingRows(ByVal objProvider As Types.Iprovider)

        'This function removes all padding rows that were added during the write process
        'It is used by the form after OnDataWrite has completed

        Dim objField0, objField1 As Types.IdbField
        Dim lngRec As Integer
        Dim objItem As Types.IdbItem

        With objProvider

            objItem = .Items(128)

            objField0 = objItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_HIGHEST_NUMBER")
            objField1 = objItem.Fields("DSDBM_MPT_5_DIGIT_LOOKUP_NUMBER_DIGITS")
            For lngRec = objItem.RecordCount To 1 Step -1
                If objField0.ValueLong(lngRec) = 199 And objField1.ValueLong(lngRec) = 0 Then
                    Call objItem.DeleteRecord(lngRec)
                End If
            Next lngRec
            objItem = Nothing

        End With

    End Sub
#End Region

#Region "OnPreWrite"
    ''' <summary>
    ''' Padding and conversion to stored form happen here just before writing. OnPostReadProcessing
    ''' and RemovePaddingRows undo the padding.
    ''' </summary>
    Public Function OnPreWrite(ByVal objTier As Types.Itier) As Boolean
        OnPreWrite = PadRows(objTier.CurrentProvider)
    End Function
#End Region

End Class
