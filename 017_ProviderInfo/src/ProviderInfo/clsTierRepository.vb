#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

Imports System.IO

Imports TerminalSupportSoftwareResources
Imports XpaCore.CommonGlobals

Namespace ProviderInfo
    ''' <summary>
    ''' Information about the schemas this build of the shell supports.
    ''' </summary>
    Public Class clsTierRepository
        Implements Types.ITierRepository

#Region " Member Variables "

        ''' <summary>
        ''' Tiers keyed by tier name, with underscores already turned into spaces, kept in
        ''' tiers-table order. Collection keys are compared without regard to case, and adding the
        ''' same key twice throws.
        ''' </summary>
        Private mcolTiers As New Collection

        Private mstrPIMSManifestFile As String = String.Empty

        Private _productKey As String

#End Region

#Region " Programmer's Interface (ITierInfo interface)"


        Private _datPath As String

        ''' <summary>
        ''' The supported tiers as "description|name" pairs separated by "~".
        ''' </summary>
        Private ReadOnly Property ActiveTierList As String Implements Types.ITierRepository.ActiveTierList
            Get
                ' Built in tiers-table order, and empty when there are no tiers. For example,
                ' tiers ("Live", "A") and ("Test", "B") give "Live|A~Test|B".
                Dim objTier As clsTierInfo
                Dim strList As String = String.Empty

                For Each objTier In mcolTiers
                    ' The separator goes before every entry except the first, so there is never a
                    ' leading or trailing "~".
                    If strList <> vbNullString Then
                        strList &= "~"
                    End If
                    With objTier
                        strList = strList & .Description & "|" & .TierName
                    End With
                Next

                objTier = Nothing
                Return strList
            End Get
        End Property

        Private Function ITierRepository_GetDBVersionPathForTier(tierName As String) As IEnumerable(Of String) Implements Types.ITierRepository.GetDBVersionPathForTier

            ' The key is the tier name with spaces, as stored by processTiersTable, not the raw
            ' name from the file.
            Dim tier As clsTierInfo = DirectCast(mcolTiers(tierName), clsTierInfo)
            If tier Is Nothing Then
                Return Nothing
            End If

            ' Versions are ordered as integers, so "10" comes before "9" and "2". A version
            ' Convert.ToInt32 cannot parse throws when the result is enumerated, not here, because
            ' the query is deferred and rereads tier.Versions on each enumeration.
            Dim strings As IEnumerable(Of String) = From versionInfo In tier.Versions.Values
                                                    Let version = Convert.ToInt32(versionInfo.Version)
                                                    Order By version Descending
                                                    Select versionInfo.Version

            Return strings


        End Function

        Private Function ITierRepository_GetDBVersionPathForTier(tierName As String, startVersion As String, stopVersion As String) As IEnumerable(Of String) Implements Types.ITierRepository.GetDBVersionPathForTier

            ' This sequence is enumerated three times below, by two Contains checks and the range
            ' query, and each pass re-runs the query. Contains compares strings exactly, so "07"
            ' is rejected even when "7" exists.
            Dim allVersionStrings As IEnumerable(Of String) = ITierRepository_GetDBVersionPathForTier(tierName)
            'check start and stop versions are valid values from the database (i.e. they are not just any old string).
            If Not allVersionStrings.Contains(startVersion) Then
                Throw New ArgumentException( _
                    String.Format(TerminalSupportSoftwareResources.Properties.Resources.Tk0_is_an_invalid_version_for_this_tier, startVersion))
            End If
            If Not allVersionStrings.Contains(stopVersion) Then
                Throw New ArgumentException( _
                    String.Format(TerminalSupportSoftwareResources.Properties.Resources.Tk0_is_an_invalid_version_for_this_tier, stopVersion))
            End If

            'we'll filter on intValues to get the requested range, so parse the start and stop versions:
            Dim startInt = Convert.ToInt32(startVersion)
            Dim stopInt = Convert.ToInt32(stopVersion)
            ' Taking min and max lets one range query serve both upgrades and downgrades. Both
            ' ends are inclusive.
            Dim minVersion As Integer = Math.Min(startInt, stopInt)
            Dim maxVersion As Integer = Math.Max(startInt, stopInt)

            Dim allVersionsInRange As IEnumerable(Of String) = _
                    From versionString In allVersionStrings
                    Let versionInt = Convert.ToInt32(versionString)
                    Where versionInt >= minVersion AndAlso versionInt <= maxVersion
                    Order By versionInt
                    Select versionString


            ' For example, with versions 1 to 5, start "4" and stop "2" select 2,3,4, which is
            ' reversed to 4,3,2. Start "2" and stop "4" give 2,3,4. Equal start and stop give just
            ' that version.
            If startInt <= stopInt Then
                Return allVersionsInRange
            Else
                Return allVersionsInRange.Reverse()
            End If

        End Function

        ''' <summary>
        ''' Enumerates the tiers.
        ''' </summary>
        ''' <returns></returns>
        Public Function GetEnumerator() As Collections.IEnumerator Implements Types.ITierRepository.GetEnumerator

            ' Yields the clsTierInfo objects in tiers-table order, not their keys.
            Return mcolTiers.GetEnumerator
        End Function

        Private ReadOnly Property Item(ByVal strTierName As String) As Types.ItierInfo Implements Types.ITierRepository.Item
            Get

                ' Checked first so an unknown name raises the tier-not-recognised exception rather
                ' than the Collection's own exception.
                If mcolTiers.Contains(strTierName) = False Then

                    Throw Types.XPAExceptionFactory.CreateTierNotRecognisedException(strTierName)
                End If

                Return DirectCast(mcolTiers.Item(strTierName), Types.ItierInfo)
            End Get
        End Property

        Public Function TierInfoBySchemaName(schemaName As String) As Types.ItierInfo

            ' A blank or whitespace name returns Nothing without searching.
            If String.IsNullOrWhiteSpace(schemaName) Then
                Return Nothing
            End If

            ' The comparison is exact and case-sensitive. If two tiers share a schema name the
            ' first in table order wins, and no match returns Nothing.
            Return mcolTiers.Cast(Of clsTierInfo)().FirstOrDefault(Function(tier) tier.SchemaName = schemaName)
        End Function


        ''' <summary>
        ''' Contains the path where the manifest.dat file may be found. 
        ''' </summary>
        ''' <value>Passed to this class by the shell.</value>
        ''' <remarks></remarks>
        Private Property SourceDatPath As String Implements Types.ITierRepository.SourceDatPath
            Get
                Return _datPath
            End Get
            Set(ByVal value As String)
                _datPath = value
            End Set
        End Property

        ''' <summary>
        ''' The product key, taken from the top of the manifest file
        ''' </summary>
        ''' <remarks>Implemented because it avoids having to read the file twice in clsDBAccess.
        ''' That is slow because the installer creates a separate ZIP file for the manifest
        ''' *******************************************************************************
        ''' *******************************************************************************
        ''' warning!! This will break if the file contains more than one product - which means
        ''' a DB name other than PIMS. In XPA that could have been extremely dicey with parent/child
        ''' tables. However in TKS the only schemas we currenly support are the restricted packages
        ''' so we are safe
        ''' *******************************************************************************
        ''' *******************************************************************************
        ''' </remarks>
        Private ReadOnly Property ProductKey As String Implements Types.ITierRepository.ProductKey
            Get
                ' Cached after the first read. An empty key is never cached, so the file is read
                ' again on every call. This reads manifest.dat on its own and does not need
                ' ReadProviders to have run.
                If String.IsNullOrEmpty(_productKey) Then
                    'it's the first time - set the key from the file

                    Dim strFileName As String = "manifest.dat"
                    strFileName = GetDataPath(_datPath, strFileName)
                    Dim strContents As String = ReadTextFile(strFileName)
                    'Split the contents into lines
                    Dim strFields() As String = strContents.Split(New String() {vbCrLf}, StringSplitOptions.None)

                    ' Lines must be separated by CRLF, the first line must be exactly "PRODUCT
                    ' KEY", and the key is the second line. A file split only by LF reads as one
                    ' line and fails this check.
                    If Not strFields(0) = "PRODUCT KEY" Then
                        Throw New NotSupportedException("The manifest appears to be of the old format which is not supported.")
                    End If

                    ' Throws IndexOutOfRangeException when no CRLF follows the "PRODUCT KEY" line.
                    _productKey = strFields(1)
                End If

                Return _productKey
            End Get
        End Property

        ''' <summary>
        ''' Read the manifest.dat file, extract PIMS data and populate tiers
        ''' </summary>
        ''' <returns>True if all is well</returns>
        ''' <remarks>
        ''' Presupposes that the manifest data is in a file called "manifest.dat" in the data path
        ''' </remarks>
        Private Function ReadProviders() As Boolean Implements Types.ITierRepository.ReadProviders

            'Build manifest file name
            Dim strManifestFile As String = String.Empty
            Dim strManifestContents As String = String.Empty

            strManifestFile = "manifest.dat"

            strManifestFile = GetDataPath(_datPath, strManifestFile)
            strManifestContents = ReadTextFile(strManifestFile)

            Dim arrLines() As String = SplitString(strManifestContents, vbCrLf)

            ' LoadData replaces the whole tier collection and raises an exception on a malformed
            ' file, so this method never returns False.
            LoadData(arrLines)

            ' Set only after LoadData succeeds, so a failed read leaves the previous value.
            mstrPIMSManifestFile = GetDataPath(_datPath, "form_index_manifest.dat")

            Return True
        End Function

        Public ReadOnly Property PIMSManifestFile() As String
            Get
                Return mstrPIMSManifestFile
            End Get
        End Property

        ''' <summary>
        ''' Allows the creation of test objects
        ''' </summary>
        ''' <param name="tierInfo"></param>
        ''' <remarks></remarks>
        Friend Sub AddTierInfo(tierInfo As Types.ItierInfo)
            ' The key is TierName exactly as given, with no underscore replacement, so test tiers
            ' must already use spaces to be found by name. A duplicate name throws.
            mcolTiers.Add(tierInfo, tierInfo.TierName)
        End Sub

#End Region

#Region " Private methods "

        ''' <summary>
        ''' Populates the tiers collection and each tier's details from the manifest lines
        ''' </summary>
        ''' <param name="strLines">An array to populate the collection from</param>
        ''' <remarks></remarks>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)>
        Private Sub LoadData(ByVal strLines() As String)

            ' Expected layout is a "TIERS TABLE" line, a tab-separated header line, tier rows up
            ' to a blank line, then "TIER:name" blocks read by clsTierInfo.Initialise. NoInlining
            ' and NoOptimization keep this method as its own unoptimized stack frame.
            Dim strFileLine As String = String.Empty
            Dim strTierName As String = String.Empty
            Dim objTier As clsTierInfo
            ' The detail loop stops before this index, so the last element is never examined. With
            ' a trailing CRLF that element is the empty string after it.
            Dim intFileUBound As Integer = strLines.Length - 1

            'Find the tiers table
            Dim intLineCount As Integer = Array.IndexOf(strLines, "TIERS TABLE")

            'if the lookup failed to find the line, it's a mal-formed file. Use VBs error 
            'handling to tell the caller about this exception.
            If intLineCount = -1 Then
                ' "TIERS TABLE" must be a whole line on its own, matched exactly.
                Err.Raise(0)
            End If

            ' The cursor is now on the header line, which processTiersTable expects to find at the
            ' cursor.
            intLineCount += 1

            'Populate the tiers collection
            processTiersTable(strLines, intLineCount, intFileUBound)

            'Oops
            If intLineCount >= intFileUBound Then
                ' processTiersTable leaves the cursor just past the blank line that ends the
                ' table. At or beyond the last index there is no room for a TIER block.
                Throw New Exception("data corrupt: no tier details for supported tiers")
            End If

            'Must have at least one tier
            If mcolTiers.Count = 0 Then
                Throw New Exception("data corrupt: no tiers supported by product")
            End If

            ' Do...Loop While runs once before testing, which the check above makes safe.
            Do
                strFileLine = strLines(intLineCount)

                ' The "TIER:" prefix is case-sensitive, and any other line is skipped one at a
                ' time.
                If Microsoft.VisualBasic.Left(strFileLine, 5) = "TIER:" Then
                    ' Underscores become spaces to match the keys made from the NAME column.
                    strTierName = Replace(Mid(strFileLine, 6), "_", " ")
                    Try
                        objTier = DirectCast(mcolTiers.Item(strTierName), clsTierInfo)
                    Catch ex As Exception
                        ' A TIER block whose name is missing from the tiers table is reported as
                        ' corrupt, with the Collection's exception as the inner exception.
                        Throw New Exception(String.Format("data corrupt: details provided for " & _
                                                "tier {0}, which is not found in the tiers table", strTierName), ex)
                    End Try

                    intLineCount += 1
                    ' Tier details start on the line after the "TIER:" line.
                    objTier.Initialise(strLines, intLineCount, intFileUBound, GetDataPath(_datPath))
                End If

                intLineCount += 1
            Loop While intLineCount < intFileUBound

        End Sub

        ''' <summary>
        ''' Reads the tiers table into the tiers collection
        ''' </summary>
        ''' <param name="arrData">The array</param>
        ''' <param name="lngCursorRow">In/out. Initial value: current row, final value: first unread row</param>
        ''' <param name="lngArrayUBound">Used as a Do or For loop control variable</param>
        ''' <remarks></remarks>
        Private Sub processTiersTable( _
                                        ByVal arrData() As String, _
                                ByRef lngCursorRow As Integer, _
                                ByVal lngArrayUBound As Integer)

            ' Quotes are stripped from every line before splitting on tabs. On entry the header is
            ' at the cursor, and the collection is rebuilt from scratch, dropping tiers from any
            ' earlier read.
            Dim strData As String = Replace(arrData(lngCursorRow), """", "")
            Dim objTier As clsTierInfo
            Dim arrHeader() As String
            Dim arrFields() As String


            'initialise the tiers collection
            mcolTiers = New Collection

            'Get the header record
            arrHeader = SplitString(strData, vbTab)

            Do

                lngCursorRow += 1
                strData = Replace(arrData(lngCursorRow), """", "")

                If strData <> vbNullString Then
                    objTier = New clsTierInfo
                    arrFields = SplitString(strData, vbTab)

                    ' Columns are matched by header name without regard to case, in any order, and
                    ' unknown columns are ignored. A row with more fields than the header throws
                    ' IndexOutOfRangeException.
                    For intCounter As Integer = 0 To arrFields.Length - 1
                        Select Case UCase(arrHeader(intCounter))
                            Case "EXTENSION"
                                objTier.Extension = arrFields(intCounter)
                            Case "DESCRIPTION"
                                objTier.Description = arrFields(intCounter)
                            Case "NAME"
                                objTier.TierName = Replace(arrFields(intCounter), "_", " ")
                            Case "SCHEMANAME"
                                objTier.SchemaName = arrFields(intCounter)
                        End Select
                    Next

                    ' A tier name repeated in the table throws from Collection.Add.
                    mcolTiers.Add(objTier, objTier.TierName)

                End If
            Loop Until (strData = vbNullString) Or lngCursorRow >= lngArrayUBound

            'we have to advance the line pointer to avoid this table being rescanned as a
            'TIER block later on.
            lngCursorRow += 1

        End Sub

#End Region 'Private methods

    End Class 'clsTierRepository

End Namespace
