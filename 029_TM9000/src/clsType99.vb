Imports ComVectorLib1
Imports T8200
Imports Garteno.XpaPublicInterface
Imports Garteno.Utilities
Imports TerminalSupportSoftwareResources
Imports XpaCore
Imports Types

''' <summary>
''' Keeps item 37, the two-tone signalling table, in step with the network pointers of item 21.
''' SrcVersion and Item37 carry the registered source from the Register calls to the later version
''' steps. They are cleared once a table has been rebuilt or corrected.
''' </summary>
Friend Class clsType99
    Inherits Type99Base

    ''' <summary>
    ''' 0 means no source is registered, and both Register methods treat it that way.
    ''' </summary>
    Private mintSrcVersion As Short
    ''' <summary>
    ''' Holds the source provider's item 37. It is always replaced together with mintSrcVersion, so
    ''' both describe the same source.
    ''' </summary>
    Private mobjItem37 As IdbItem


#Region "Contructor"
    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub
#End Region


    '**********************************************************************
    '*Properties                                                          *
    '**********************************************************************
#Region "Properties"

#Region "SrcVersion"
    ''' <summary>
    ''' source database version (for upgrade/downgrade)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property SrcVersion() As Short
        Get
            Return mintSrcVersion
        End Get
        Set(ByVal value As Short)
            mintSrcVersion = value
        End Set
    End Property
#End Region

#Region "Item37"
    ''' <summary>
    ''' xpa item 37 (for upgrade/downgrade)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property Item37() As IdbItem
        Get
            Return mobjItem37
        End Get
        Set(ByVal value As IdbItem)
            mobjItem37 = value
        End Set
    End Property

#End Region

#End Region


    '**********************************************************************
    '*Functions                                                           *
    '**********************************************************************
#Region "Functions"

#Region "ExtractVersion"
    ''' <summary>
    ''' extract version number from version key
    ''' </summary>
    ''' <param name="strVersionKey">version key</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ExtractVersion(ByVal strVersionKey As String) As Short
        ' Takes everything after the first "." and converts it to Short, e.g. a key "db.347" gives
        ' 347. Without a dot InStr returns 0 and the whole key is converted. Non-numeric text, or
        ' a value above 32767, makes CShort throw.
        Return CShort(Mid(strVersionKey, InStr(1, strVersionKey, ".", CompareMethod.Binary) + 1))
    End Function
#End Region

#End Region


    '**********************************************************************
    '*Subroutines                                                         *
    '**********************************************************************
#Region "Subroutines"

#Region "REGISTER_UPGRADE_SOURCE"
    ''' <summary>
    ''' populate static vars for later reference:
    ''' Version  : source version
    ''' Item37   : TX table format
    ''' </summary>
    ''' <param name="strSrcKey">source db key</param>
    ''' <param name="objSrcProvider">source db provider</param>
    ''' <remarks></remarks>
    Public Sub RegisterUpgradeSource(ByVal strSrcKey As String, ByVal objSrcProvider As Iprovider)
        ' Only sources 320 to 346 are accepted, and the lowest one wins. For example, registering
        ' 340 and then 325 keeps 325. An out-of-range key changes nothing.
        Dim xSrcVersion As Short


        'get source version
        xSrcVersion = ExtractVersion(strSrcKey)

        'validate version
        If xSrcVersion >= 320 And xSrcVersion < 347 Then
            ' The 0 test is needed because an unset SrcVersion is lower than every candidate, so
            ' otherwise nothing could be accepted.
            If xSrcVersion < Me.SrcVersion Or Me.SrcVersion = 0 Then
                'accept if version is best so far
                Me.SrcVersion = xSrcVersion

                'get xpa item 37
                Item37 = objSrcProvider.Items(37)
            End If
        End If

    End Sub
#End Region

#Region "REGISTER_DOWNGRADE_SOURCE"
    ''' <summary>
    ''' populate static vars for later reference:
    ''' Version  : source version
    ''' Item37   : TX table format
    ''' </summary>
    ''' <param name="strSrcKey">source db key</param>
    ''' <param name="objSrcProvider">source db provider</param>
    ''' <remarks></remarks>
    Public Sub RegisterDowngradeSource(ByVal strSrcKey As String, ByVal objSrcProvider As Iprovider)
        ' Only sources 321 to 347 are accepted, and the highest one wins. The initial 0 is below
        ' every accepted version, so the first valid source is always taken.
        Dim xSrcVersion As Short


        'get source version
        xSrcVersion = ExtractVersion(strSrcKey)

        'validate version
        If xSrcVersion > 320 And xSrcVersion <= 347 Then
            If xSrcVersion > Me.SrcVersion Then
                'accept if version is best so far
                Me.SrcVersion = xSrcVersion

                'get xpa item 37
                Item37 = objSrcProvider.Items(37)
            End If
        End If

    End Sub
#End Region

#Region "DowngradeToDatabase320"
    ''' <summary>
    ''' downgrade further accepts only db 3.2.0.xx
    ''' </summary>
    ''' <param name="strDestKey">destination db key</param>
    ''' <param name="objDestProvider">destination db provider</param>
    ''' <remarks></remarks>
    Public Sub DowngradeToDatabase320(ByVal strDestKey As String, ByVal objDestProvider As Iprovider)
        ' Runs only when the destination is 320 and the registered source is above 320. With
        ' nothing registered SrcVersion is 0 and the step is skipped.
        Dim xDestVersion As Short


        'get destination version
        xDestVersion = ExtractVersion(strDestKey)

        'process this upgrade step: .. -> 3.2.0.xx
        If xDestVersion = 320 And xDestVersion < Me.SrcVersion Then
            ' 320 tables get 4 entries per vector.
            ForceDatabase320Compatibility(strDestKey, objDestProvider)
        End If

    End Sub
#End Region

#Region "UpgradeToDatabase347"
    ''' <summary>
    ''' upgrade to db 3.4.7.xx
    ''' </summary>
    ''' <param name="strDestKey">destination db key</param>
    ''' <param name="objDestProvider">destination db provider</param>
    ''' <remarks></remarks>
    Public Sub UpgradeToDatabase347(ByVal strDestKey As String, ByVal objDestProvider As Iprovider)
        ' Runs only when the destination is 347 and the registered source is older. The rebuild
        ' copies from the registered Item37, so RegisterUpgradeSource must have accepted a source
        ' first.
        Dim xDestVersion As Short


        'get destination version
        xDestVersion = ExtractVersion(strDestKey)

        'process this upgrade step: 3.4.7.xx -> ..
        If xDestVersion = 347 And xDestVersion > Me.SrcVersion Then
            ' 347 tables get 16 entries per vector.
            ForceDatabase347Compatibility(strDestKey, objDestProvider)
        End If

    End Sub
#End Region

#Region "CorrectTwoToneConfiguration"
    ''' <summary>
    ''' check/correct two-tone configuration:
    ''' every two tone system has two tone signalling table
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CorrectTwoToneConfiguration(ByVal objTier As Itier)
        ' Makes two passes over item 37 in the current provider, in place. First it drops records
        ' whose T99NetworkID no pointer in item 21 refers to. Then it gives every pointer exactly
        ' one record with 16 entries per vector, adding a default record where none exists.
        Dim xItem21_t99NetIdField As IdbField
        Dim xItem37 As IdbItem
        Dim xProvider As Iprovider
        Dim xT99NetIdField As IdbField
        Dim xRecordIndex As Integer
        Dim xProvider20RecordNr As Integer
        Dim xUpgradeNetId As Integer
        Dim xUpgradeNetIds() As Integer


        With objTier

            'get hardware provider
            xProvider = .CurrentProvider
            With xProvider

                'get table entry 21: NetworkPointer to Table 20 for HW: Garteno word
                xItem21_t99NetIdField = .Items(21).Fields("NetworkPointer")

                'get tone signalling table
                xItem37 = .Items(37)
                ' Records are walked from the last down, so deleting one does not shift the
                ' numbers still to be visited. A record is dropped only when neither the forward
                ' nor the backward search finds its network ID.
                With xItem37

                    'get NetworkID field
                    xT99NetIdField = .Fields("T99NetworkID")

                    'remove meaningless tone systems (not present in table 20)
                    For xRecordIndex = .RecordCount To 1 Step -1

                        'get profile network Id
                        xUpgradeNetId = xT99NetIdField.ValueLong(xRecordIndex)

                        'search record
                        If xItem21_t99NetIdField.FindLong(xUpgradeNetId, CVSearchDirection.searchForward) = -1 And _
                           xItem21_t99NetIdField.FindLong(xUpgradeNetId, CVSearchDirection.searchReverse) = -1 Then
                            '   cvBackwards   Search from the highest-numbered record toward the lowest.
                            ' Network Id not remaining in table 20 : delete record
                            .DeleteRecord(xRecordIndex)
                        End If
                    Next

                    'two tone systems remaining in table 37
                    For xProvider20RecordNr = 1 To xItem21_t99NetIdField.RecordCount
                        ' A pointer listed twice in item 21 is handled twice, and the second pass
                        ' finds the single record left by the first.
                        xUpgradeNetId = xItem21_t99NetIdField.ValueLong(xProvider20RecordNr)

                        'find all occurrences of this networkID
                        Dim xUpgradeVectorIndices() As Integer
                        If .FindMatches(New String() {"T99NetworkID"}, New Object() {xUpgradeNetId}, xUpgradeVectorIndices) Then
                            ' The first match is the record that survives and gets corrected.
                            xRecordIndex = xUpgradeVectorIndices(0)

                            Dim xVectorIndex As Integer
                            'if we found more than one, remove them all
                            If xUpgradeVectorIndices.Length > 1 Then
                                ' Deletion runs from the end of the match list down to its second
                                ' entry. This keeps the surviving record's number valid as long as
                                ' FindMatches reports matches in ascending order.
                                For xVectorIndex = xUpgradeVectorIndices.Length - 1 To 1 Step -1
                                    .DeleteRecord(xUpgradeVectorIndices(xVectorIndex))
                                Next
                            End If

                            'this network id has signalling table
                            CorrectFields(xItem37, xRecordIndex, 16)
                        Else
                            'network id has no signalling table: insert table (default 3.4.7: no FOCC and IDLE II)
                            AddDefaultTwoToneSigSystem(xProvider, xUpgradeNetId)
                        End If
                    Next

                End With
            End With


            'drop information obtained during upgrade/downgrade
            Me.SrcVersion = Nothing
            ' Clears the registered source, so a later upgrade or downgrade starts from SrcVersion
            ' 0 with no table held.
            Me.Item37 = Nothing


        End With

    End Sub
#End Region

#Region "ForceDatabaseCompatibility"
    ''' <summary>
    ''' force tone signalling table into format required for backward compatibility
    ''' with previous software releases.
    ''' </summary>
    ''' <param name="objDestProvider">target db provider</param>
    ''' <param name="lngExpectedVectorCount">expected number of vector elements</param>
    ''' <remarks></remarks>
    Private Sub ForceDatabaseCompatibility(ByVal objDestProvider As Iprovider, ByVal lngExpectedVectorCount As Integer)
        ' Rebuilds the destination item 37 from scratch, with one record per item 21 pointer, in
        ' pointer order. Each record is copied from the registered Item37 and resized to
        ' lngExpectedVectorCount. Where the source has no record for a pointer, a default record
        ' is added. A pointer listed twice yields two records.
        Dim xItem37Index As Integer
        Dim xItem20Index As Integer
        Dim xItem20NetId As Integer
        Dim xNewRecordIndex As Integer
        Dim xItem37 As IdbItem
        Dim xItem20NetIdField As IdbField


        With objDestProvider

            'get table entry 21: NetworkPointer to Table 20 for HW: Garteno word
            xItem20NetIdField = .Items(21).Fields("NetworkPointer")

            'get tone signalling table
            xItem37 = .Items(37)
            ' The destination table is emptied first. The copy source must therefore be the
            ' separately registered Item37, never the destination's own item 37.
            With xItem37

                'empty table
                .EmptyItem(True)

                'migrate supported two-tone systems
                For xItem20Index = 1 To xItem20NetIdField.RecordCount

                    'get profile network Id
                    xItem20NetId = xItem20NetIdField.ValueLong(xItem20Index)

                    'Search record
                    xItem37Index = Item37.Fields("T99NetworkID").FindLong(xItem20NetId, CVSearchDirection.searchForward)
                    ' The backward search is the fallback when the forward search reports -1.
                    If xItem37Index = -1 Then
                        xItem37Index = Item37.Fields("T99NetworkID").FindLong(xItem20NetId, CVSearchDirection.searchReverse)
                    End If

                    If xItem37Index <> -1 Then

                        'Network Id found, copy values
                        xNewRecordIndex = .AddRecord()
                        ' The record is copied first and then resized, so vectors in the source
                        ' version's size are brought to the destination's entry count.
                        Item37.CopyRecordToItem(xItem37Index, xItem37, xNewRecordIndex)
                        'apply format consistency
                        CorrectFields(xItem37, xNewRecordIndex, lngExpectedVectorCount)
                    Else

                        'Network Id not found, write 'clean' default based on V3.4.7 Manual:
                        'Three code sequences allow FOCC and IDLE II included)
                        AddDefaultTwoToneSigSystem(objDestProvider, xItem20NetId)
                    End If
                Next

            End With
        End With

        'flag iida as 'empty'
        Me.SrcVersion = Nothing
        ' The registered source is used up by one rebuild.
        Me.Item37 = Nothing

    End Sub
#End Region

#Region "ForceDatabaseCompatibility320"
    ''' <summary>
    ''' force tone signalling table into format required for backward compatibility
    ''' with previous software releases.
    ''' </summary>
    ''' <param name="objDestProvider">target db provider</param>
    ''' <remarks></remarks>
    Public Sub ForceDatabase320Compatibility(ByVal strDestKey As String, ByVal objDestProvider As Iprovider)

        'consistency check/correction
        ForceDatabaseCompatibility(objDestProvider, 4)
    End Sub
#End Region

#Region "ForceDatabaseCompatibility347"
    ''' <summary>
    ''' Force tone signalling table into format required for backward compatibility
    ''' with previous software releases.
    ''' </summary>
    ''' <param name="strDestKey">destination db key</param>
    ''' <param name="objDestProvider">target db provider</param>
    ''' <remarks></remarks>
    Public Sub ForceDatabase347Compatibility(ByVal strDestKey As String, ByVal objDestProvider As Iprovider)

        ' Consistency check/correction
        ForceDatabaseCompatibility(objDestProvider, 16)
    End Sub
#End Region

#Region "CorrectFields"
    ''' <summary>
    ''' correct record data to meet unit database consistency rules
    ''' </summary>
    ''' <param name="objItem37">target record container: tone signalling table</param>
    ''' <param name="lngRecord">target record number</param>
    ''' <param name="lngExpectedVectorCount">expected number of vector elements</param>
    ''' <remarks></remarks>
    Private Sub CorrectFields(ByVal objItem37 As IdbItem, ByVal lngRecord As Integer, ByVal lngExpectedVectorCount As Integer)

        ' Resizes the three per-tone vectors to lngExpectedVectorCount, then rebuilds the remap
        ' table. The remap table must come last because it is derived from the resized frequency
        ' list.
        With objItem37

            'vector count to 'lngExpectedVectorCount'
            CorrectFieldCount(.Fields("T99TableFreq"). _
                              ValueNumList(lngRecord), lngExpectedVectorCount, _
                              .Fields("T99TableFreq").DefaultValueNumList)
            CorrectFieldCount(.Fields("T99ToneSetLowerBound"). _
                              ValueNumList(lngRecord), lngExpectedVectorCount, _
                              .Fields("T99ToneSetLowerBound").DefaultValueNumList)
            CorrectFieldCount(.Fields("T99ToneSetUpperBound"). _
                              ValueNumList(lngRecord), lngExpectedVectorCount, _
                              .Fields("T99ToneSetUpperBound").DefaultValueNumList)

            'rebuild remaptable from available frequency list
            GenerateRemapTable(.Fields("T99TableFreq").ValueNumList(lngRecord), _
                               .Fields("T99ToneSetRemapTable").ValueNumList(lngRecord))

        End With

    End Sub
#End Region

#Region "CorrectFieldCount"
    ''' <summary>
    ''' ensure vector has 'lngExpectedVectorCount' elements
    ''' </summary>
    ''' <param name="vlngField">vector to process</param>
    ''' <param name="lngExpectedVectorCount">expected vector count</param>
    ''' <param name="vlngDefault">(long) default values</param>
    ''' <remarks></remarks>
    Private Sub CorrectFieldCount(ByVal vlngField As VLong, ByVal lngExpectedVectorCount As Integer, ByVal vlngDefault As VLong)

        'vector size equal to lngExpectedVectorCount ?
        'append padding default items if required
        While vlngField.Count < lngExpectedVectorCount
            'add extra element with predefined default
            vlngField.Add(vlngDefault(vlngField.Count))
        End While

        'remove superfluous items entries, if required
        While vlngField.Count > lngExpectedVectorCount
            ' Trimming removes entries from the end, e.g. cutting 16 entries to 4 removes 12.
            ' Padding appends entries taken from the field's default vector, e.g. padding 4 to 16
            ' adds 12. Capacity is then fixed at the expected count, whichever way the size
            ' changed.
            vlngField.Remove(vlngField.Count - 1)
        End While

        'assign capacity per structural definition
        vlngField.Capacity = lngExpectedVectorCount

    End Sub
#End Region

#Region "GenerateRemapTable"
    ''' <summary>
    ''' generate remaptable from frequency list, as if new table entries
    ''' where manually added in order of ascending frequency to existing
    ''' table.
    ''' </summary>
    ''' <param name="vlngT99TableFreq">frequency list</param>
    ''' <param name="vlngT99ToneSetRemapTable">remap table output</param>
    ''' <remarks></remarks>
    Private Sub GenerateRemapTable(ByVal vlngT99TableFreq As VLong, ByVal vlngT99ToneSetRemapTable As VLong)
        ' Entry k of the result is the position plus one, in the unsorted list, of the k-th
        ' smallest frequency. Equal frequencies each claim a different position. For example, with
        ' match positions counted from 0, frequencies 300, 100, 200, 100 sort to 100, 100, 200,
        ' 300 and give the remap table 2, 4, 3, 1.
        Dim xBackupFreq As VLong
        Dim xSortedIndices() As Integer
        Dim xRecordIndex As Integer
        Dim xT99TableFreqIndex As Integer
        Dim xT99TableFreqIndexN As Integer


        'make a backup of the available frequencies (sorted)
        xBackupFreq = New VLong()
        ' Sorted is set before the copy so the backup comes out in ascending order, while the
        ' original list keeps its own order.
        xBackupFreq.Sorted = True
        vlngT99TableFreq.CopyTo(xBackupFreq)

        'clear remap table
        vlngT99ToneSetRemapTable.Empty()
        ' The remap table gets one entry for each frequency that FindMatches locates.
        vlngT99ToneSetRemapTable.Capacity = xBackupFreq.Count

        'write remaptable: using a scratch sorted vector,
        'find out where to place each frequency in the
        'sorted table.
        For xRecordIndex = 0 To xBackupFreq.Count - 1
            ' Every position holding this frequency is tried in turn. ContainsLong skips positions
            ' already claimed by an equal frequency earlier in the sorted pass.
            If vlngT99TableFreq.FindMatches(xBackupFreq(xRecordIndex), xSortedIndices) Then
                'Found : next free index
                For Each xT99TableFreqIndex In xSortedIndices

                    'mapping returns referenced record index
                    ' check for conflicts with existing mapped indexes
                    xT99TableFreqIndexN = xT99TableFreqIndex + 1

                    'Check if address is already pointed to
                    If Not (ContainsLong(vlngT99ToneSetRemapTable, xT99TableFreqIndexN)) Then
                        'found a free lot: grab it, return to outer loop
                        vlngT99ToneSetRemapTable.Add(xT99TableFreqIndexN)
                        ' Only one position is claimed per sorted entry.
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub
#End Region

#Region "FindLong"
    ''' <summary>
    ''' find matching row/column in long vector, return row/column number (1..) if found
    ''' </summary>
    Private Function FindLong(ByVal vlngVector As VLong, _
                              ByVal lngSearchFor As Integer, _
                              ByRef lngIndex As Integer) _
                              As Boolean

        ' The position is returned through lngIndex. A value of -1 there, with a False result,
        ' means not found.
        lngIndex = vlngVector.Find(lngSearchFor, CVSearchDirection.searchForward)
        If lngIndex = -1 Then
            lngIndex = vlngVector.Find(lngSearchFor, CVSearchDirection.searchReverse)

        End If

        Return (lngIndex <> -1)

    End Function
#End Region

#Region "ContainsLong"
    ''' <summary>
    ''' returns true if the long vector contains the queried value
    ''' </summary>
    Private Function ContainsLong(ByVal vlngVector As VLong, _
                                  ByVal lngSearchFor As Integer) _
                                  As Boolean

        ' Only the found flag is wanted, so the position is discarded.
        Dim intDummy As Integer

        Return FindLong(vlngVector, lngSearchFor, intDummy)

    End Function
#End Region

#Region "RemoveTwoToneSignallingSystem"
    ''' <summary>
    ''' remove tone signalling system within two-tone profile
    ''' </summary>
    ''' <param name="objTier">reference tier</param>
    ''' <param name="lngProfileId">two-tone profile id</param>
    ''' <remarks>
    ''' Limited to pre-defined set of entries
    ''' </remarks>
    Public Sub RemoveTwoToneSignallingSystem(ByVal objTier As Itier, _
                                             ByVal lngProfileId As Integer)

        Dim xItem37 As IdbItem
        Dim xProvider As Iprovider
        Dim xVectorIndex As Integer
        Dim xVectorIndices() As Integer


        With objTier

            'get hardware provider
            xProvider = .CurrentProvider
            With xProvider

                'get tone signalling table in provider
                xItem37 = .Items(37)

                'does the record exist ?
                If xItem37.FindMatches(New String() {"T99NetworkID"}, _
                                       New Object() {lngProfileId}, xVectorIndices) Then
                    For xVectorIndex = xVectorIndices.Length - 1 To 0 Step -1
                    Next
                End If
            End With
        End With

    End Sub
#End Region

#Region "AddTwoToneSigSystem"
    ''' <summary>
    ''' add a default two-tone signalling system
    ''' </summary>
    ''' <param name="objTier">reference tier</param>
    ''' <param name="lngRecordNr">list entry</param>
    ''' <param name="lngProfileId">two-tone profile id</param>
    ''' <remarks>
    ''' New in: V1.00.00
    ''' Modified in:
    ''' </remarks>
    Public Sub AddTwoToneSigSystem(ByVal objTier As Itier, _
                                   ByVal lngRecordNr As Integer, _
                                   Optional ByVal lngProfileId As Integer = Nothing)


        ' The table format is read back from the new record, so it is whatever default AddRecord
        ' gives T99TableFormat. SetDefaultValues throws ArgumentException for formats other than
        ' 16 or 9 tones, and the added record then stays in item 37.
        Dim xRecordNr As Integer
        Dim xT99RecordNr As Integer
        Dim xTableFormat As pcapps_t99tableformat_t
        Dim xItem37 As IdbItem
        Dim xProvider As Iprovider


        xProvider = objTier.CurrentProvider
        xItem37 = xProvider.Items(37)

        'get network Id
        If (lngProfileId = Nothing) Then
            ' An lngProfileId of Nothing is 0 for an Integer. A profile id of 0 therefore cannot
            ' be passed explicitly: it is treated as absent and replaced by NetworkID at
            ' lngRecordNr.
            lngProfileId = xProvider.Field("NetworkID").ValueLong(lngRecordNr)
        End If

        ' Add record to t99
        xT99RecordNr = xItem37.AddRecord()

        'assign network pointer
        xItem37.Fields("T99NetworkID").ValueLong(xT99RecordNr) = lngProfileId

        'get tx table format
        xTableFormat = CType(xProvider.Field("37.T99TableFormat").ValueLong(xT99RecordNr), pcapps_t99tableformat_t)

        'populate fields with default values for this table format
        SetDefaultValues(objTier, xTableFormat, xT99RecordNr)

    End Sub
#End Region

#Region "AddDefaultTwoToneSigSystem"
    ''' <summary>
    ''' populate record with default two-tone signalling system
    ''' </summary>
    ''' <param name="objProvider">target db provider</param>
    ''' <param name="lngProfileId">two-tone profile</param>
    ''' <remarks></remarks>
    Private Sub AddDefaultTwoToneSigSystem(ByVal objProvider As Iprovider, ByVal lngProfileId As Integer)

        ' The record is added and its network ID set before the format is checked. An unsupported
        ' format makes GetDefaultFrequency throw with that record already in the table.
        Dim xTableFormat As pcapps_t99tableformat_t
        Dim xT99RecordNr As Integer
        Dim xItem37 As IdbItem
        Dim xFieldName As String
        Dim xCustomFieldNames() As String
        Dim xStandardFieldNames() As String


        'Add record to t99
        xItem37 = objProvider.Items(37)
        xT99RecordNr = xItem37.AddRecord()


        'assign network pointer
        xItem37.Fields("T99NetworkID").ValueLong(xT99RecordNr) = lngProfileId

        'get table format
        xTableFormat = CType(xItem37.Fields("T99TableFormat").ValueLong(xT99RecordNr), pcapps_t99tableformat_t)

        'get custom set pointers
        If xItem37.Fields("T99CustomSet").ValueLong(xT99RecordNr) = 1 Then
            ' With T99CustomSet = 1 the custom tone fields are filled first. Both lists receive
            ' the same default text for the record's format.
            xCustomFieldNames = GetCustomFrequencyFields()
            xStandardFieldNames = GetFrequencyFields()
        Else
            xCustomFieldNames = GetFrequencyFields()
            xStandardFieldNames = GetCustomFrequencyFields()
        End If

        'make default TX table
        For Each xFieldName In xCustomFieldNames
            xItem37.Fields(xFieldName).ValueString(xT99RecordNr) = GetDefaultFrequency(xTableFormat)
        Next

        'copy frequency table to secondary table
        For Each xFieldName In xStandardFieldNames
            xItem37.Fields(xFieldName).ValueString(xT99RecordNr) = GetDefaultFrequency(xTableFormat)
        Next

    End Sub
#End Region

#Region "GetDefaultFrequency"
    ''' <summary>
    ''' get default frequency for a table format
    ''' </summary>
    ''' <param name="eformat">table format</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDefaultFrequency(ByVal eformat As pcapps_t99tableformat_t) As String
        ' Both supported formats default to the localized "0". Any other format throws
        ' ArgumentException.
        Select Case eformat
            Case pcapps_t99tableformat_t.PCAPPS_T99_MOTOROLA
                Return CommonGlobals.LocalizeString("0")
            Case pcapps_t99tableformat_t.PCAPPS_T99_COMNET
                Return CommonGlobals.LocalizeString("0")
            Case Else
                Throw New ArgumentException("Unsupported format " & eformat.ToString())
        End Select
    End Function
#End Region

#Region "SetDefaultValues"
    ''' <summary>
    ''' set defaults for Fields
    ''' </summary>
    ''' <param name="objTier">TM8000 Tier</param>
    ''' <param name="Format">pcapps_t99tableformat_t enum format type</param>
    ''' <param name="RecordNr">Record Index in Item37</param>
    ''' <remarks></remarks>
    Private Sub SetDefaultValues(ByVal objTier As Itier, ByVal Format As pcapps_t99tableformat_t, ByVal RecordNr As Integer)
        ' Field names come from GetFrequencyFields and GetCustomFrequencyFields and are resolved
        ' through the provider. RecordNr must be a record of item 37.
        Dim xFieldName As String = Nothing
        Dim xProvider As Iprovider
        Dim xCustomFieldNames() As String
        Dim xStandardFieldNames() As String

        xProvider = objTier.CurrentProvider

        With xProvider

            'get custom set pointers
            If xProvider.Field("37.T99CustomSet").ValueLong(RecordNr) = 1 Then
                xCustomFieldNames = GetCustomFrequencyFields()
                xStandardFieldNames = GetFrequencyFields()
            Else
                xCustomFieldNames = GetFrequencyFields()
                xStandardFieldNames = GetCustomFrequencyFields()
            End If

            'make default Rx Table
            For Each xFieldName In xCustomFieldNames
                xProvider.Field(xFieldName).ValueString(RecordNr) = GetDefaultFrequency(Format)
            Next

            'copy frequency table to secondary table
            For Each xFieldName In xStandardFieldNames
                xProvider.Field(xFieldName).ValueString(RecordNr) = GetDefaultFrequency(Format)
            Next

        End With
    End Sub
#End Region


#Region "GetCustomFrequencyFields"
    ''' <summary>
    ''' get custom frequency configuration elements
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCustomFrequencyFields() As String()
        Return cCUSTOM_TONE_FREQ_FIELD
    End Function
#End Region

#End Region


End Class
