Option Strict On
Option Explicit On
Imports System.Collections.Generic
Imports Types
Imports XpaCore.CommonGlobals

Namespace ProviderInfo
Class clsFormCategory
	Private mstrFormType As String = String.Empty
	Private mstrTooltip As String = String.Empty

	Public Property Category() As String
		Get
			Return mstrFormType
		End Get
		Set(ByVal Value As String)
			mstrFormType = Value
		End Set
	End Property

	Public Property ToolTip() As String
		Get
            ' The getter translates every time. Spaces and slashes become underscores, so
            ' "Setup/Config Tools" looks up "FormCategory_Setup_Config_Tools". Reading it throws
            ' when no translation exists.
            Dim strToolTip As String = TerminalSupportSoftwareResources.Properties.Resources.ResourceManager.GetString("FormCategory_" & mstrTooltip.Replace(" ", "_").Replace("/", "_"))
            If String.IsNullOrEmpty(strToolTip) Then
                Throw New InvalidOperationException(String.Format(TerminalSupportSoftwareResources.NotTranslated.Exception_NoFormCategoryTranslation, mstrTooltip))
            Else
                Return strToolTip
            End If
        End Get

		Set(ByVal Value As String)
			' Stores the raw text, which the getter uses as a resource key.
			mstrTooltip = Value
		End Set
	End Property
End Class

Public Class clsTierInfo
    Implements ItierInfo

    Protected Friend Sub New()

    End Sub

#Region "private members"

    Private mstrChangedForms As String = String.Empty

    Private mcolForms As Types.FormsCollection
    ''' <summary>
    ''' Starts at "0" so the first positive version replaces it. If no version is ever added,
    ''' CurrentVersion looks up key "0".
    ''' </summary>
    Private mstrMaxVer As String = "0"
    Private mcolVersions As New Dictionary(Of String, Types.IversionInfo)
    Private mstrDataFile As String = String.Empty
    Private mstrDescription As String = String.Empty
    Private mstrExtension As String = String.Empty
    Private mcolFormCategories As Microsoft.VisualBasic.Collection
    Private mstrLastSavedVer As String = String.Empty
    Private mcolFeatures As List(Of SoftwareFeatureEnabler)
    Private _parameterFiles As List(Of String)
    Private _schemaName As string = String.Empty

#End Region
#Region " public properties "
    Friend Property FormsCollection() As Types.FormsCollection
        Get
            Return mcolForms
        End Get
        Set(ByVal value As Types.FormsCollection)
            mcolForms = value
        End Set
    End Property
    Friend Sub AddVersion(ByVal objVersion As clsVersionInfo)

        Dim strVer As String = objVersion.Version
        ' A row with no version is silently dropped. It gets no entry and cannot become the
        ' current version.
        If strVer = vbNullString Then
            Exit Sub
        End If
        ' Versions compare as integers, so "10" beats "9". A version that isn't numeric makes
        ' Integer.Parse throw before the version is stored.
        If Integer.Parse(strVer) > Integer.Parse(mstrMaxVer) Then
            mstrMaxVer = strVer
        End If
        ' A duplicate version number throws ArgumentException.
        mcolVersions.Add(objVersion.Version, objVersion)

    End Sub

    Friend Property Description() As String
        Get
            Return mstrDescription
        End Get
        Set(ByVal Value As String)
            mstrDescription = Value
        End Set
    End Property

    Friend Property Extension() As String
        Get
            Return mstrExtension
        End Get
        Set(ByVal Value As String)
            mstrExtension = Value
        End Set
    End Property

    Friend Property TierName() As String
		Get
			Return mstrTierName
		End Get
		Set(ByVal Value As String)
			mstrTierName = Value
		End Set
	End Property

    Friend Property SchemaName() As String
        Get
            Return _schemaName
        End Get
        Set(ByVal Value As String)
            _schemaName = Value
        End Set
    End Property

    Friend ReadOnly Property Versions() As Dictionary(Of String, Types.IversionInfo)
        Get
            Return mcolVersions
        End Get
    End Property

    Property ChangedForms As String Implements ItierInfo.ChangedForms
        Get
            Return mstrChangedForms
        End Get
        Set(ByVal Value As String)
            mstrChangedForms = Value
        End Set
    End Property

    Property CurrentControlID As String Implements ItierInfo.CurrentControlID
        Get
            Return mstrControlId
        End Get
        Set(value As String)
            mstrControlId = value
        End Set
    End Property

    Private mstrControlId As String = String.Empty

    Public ReadOnly Property CurrentForm() As String Implements ItierInfo.CurrentForm
        Get
            If Not String.IsNullOrEmpty(mstrControlId) Then
                ' Throws if the stored control id is not a key produced by ProcessFormsTable.
                Return mcolForms(mstrControlId).MenuItem
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property CurrentVersion() As Types.IversionInfo Implements ItierInfo.CurrentVersion
        Get
            ' This throws KeyNotFoundException when no loaded version matches mstrMaxVer, for
            ' example when the data had no version rows.
            Return mcolVersions(mstrMaxVer)
        End Get
    End Property

    Public Property DataFile() As String Implements ItierInfo.DataFile
        Get
            Return mstrDataFile
        End Get
        Set(ByVal Value As String)
            mstrDataFile = Value
        End Set
    End Property

    Public ReadOnly Property Description_tier() As String Implements ItierInfo.Description
        Get
            Return mstrDescription
        End Get
    End Property

    Public ReadOnly Property Extension_tier() As String Implements ItierInfo.Extension
        Get
            Return mstrExtension
        End Get
    End Property

    Public ReadOnly Property FormCategories() As Microsoft.VisualBasic.Collection Implements ItierInfo.FormCategories
        Get
            ' A new collection is built on every read. It is empty when the data had no CATEGORIES
            ' section.
            Dim colItems As New Microsoft.VisualBasic.Collection
            If Not mcolFormCategories Is Nothing Then
                For Each oItem As clsFormCategory In mcolFormCategories
                    colItems.Add(oItem.Category)
                Next
            End If
            FormCategories = colItems
            colItems = Nothing
        End Get
    End Property

    Public ReadOnly Property FormCategoryTooltips() As Microsoft.VisualBasic.Collection Implements ItierInfo.FormCategoryTooltips
        Get
            Dim colItems As New Microsoft.VisualBasic.Collection
            If Not mcolFormCategories Is Nothing Then
                For Each oItem As clsFormCategory In mcolFormCategories
                    ' Items are keyed by category. A duplicate category, or any untranslated
                    ' tooltip, makes this property throw.
                    colItems.Add(oItem.ToolTip, oItem.Category)
                Next
            End If
            FormCategoryTooltips = colItems
            colItems = Nothing
        End Get
    End Property

    Public ReadOnly Property FormsCollection_tier() As Types.FormsCollection Implements ItierInfo.FormsCollection
        Get
            Return mcolForms
        End Get
    End Property

	Public Property LastSavedVersion() As String Implements ItierInfo.LastSavedVersion
		Get
			Return mstrLastSavedVer
		End Get
		Set(ByVal Value As String)
			mstrLastSavedVer = Value
		End Set
	End Property

	Public Function GetEnumerator() As System.Collections.IEnumerator
		Return mcolVersions.Values.GetEnumerator
	End Function

    Public ReadOnly Property ParameterFiles() As IEnumerable(Of String) Implements ItierInfo.ParameterFiles
        Get
            Return _parameterFiles
        End Get
    End Property

    Public Sub ResetChangeHistory() Implements ItierInfo.ResetChangeHistory
        TierHasDefaults = True
        TierHasChanges = False
        TierHasPendingChanges = False
        ChangedForms = String.Empty
        ' DataFile is cleared along with the change flags.
        DataFile = String.Empty
    End Sub

    Public ReadOnly Property SoftwareFeatures() As IEnumerable(Of SoftwareFeatureEnabler) Implements ItierInfo.SoftwareFeatures
        Get
            Return mcolFeatures
        End Get
    End Property

    Public Property TierHasChanges() As Boolean Implements ItierInfo.TierHasChanges
        Get
            Return mblnTierHasChanges
        End Get
        Set(ByVal Value As Boolean)
            mblnTierHasChanges = Value
        End Set
    End Property

    Public Property TierHasDefaults() As Boolean Implements ItierInfo.TierHasDefaults
        Get
            Return mblnTierHasDefaults
        End Get
        Set(ByVal Value As Boolean)
            mblnTierHasDefaults = Value
        End Set
    End Property

    Public Property TierHasPendingChanges() As Boolean Implements ItierInfo.TierHasPendingChanges
        Get
            Return mblnTierHasPendingChanges
        End Get
        Set(ByVal Value As Boolean)
            mblnTierHasPendingChanges = Value
        End Set
    End Property

	Private mblnTierHasChanges As Boolean
	Private mblnTierHasPendingChanges As Boolean
	Private mblnTierHasDefaults As Boolean

	Private mstrTierName As String = String.Empty

	 Public ReadOnly Property TierName_tier() As String Implements ItierInfo.TierName
		Get
			Return mstrTierName
		End Get
	End Property

    Public ReadOnly Property Version(ByVal strVersion As String) As Types.IversionInfo Implements ItierInfo.Version
        Get
            ' An unknown version raises the factory's unsupported-version exception instead of
            ' KeyNotFoundException.
            If mcolVersions.Keys.Contains(strVersion) Then
                Return mcolVersions.Item(strVersion)
            Else
                Throw XPAExceptionFactory.CreateUnsupportedDBVersionException(strVersion)
            End If
        End Get
    End Property


#End Region
#Region " public functions / subs"

    ''' <summary>
    ''' Sections must appear in this order. VERSIONS is required. The others are each skipped, with
    ''' lngPos left unchanged, when their header line is missing. TierName must already be set,
    ''' because schema file names and form translations use it.
    ''' </summary>
    Friend Sub Initialise(ByVal arrData() As String, ByRef lngPos As Integer, ByVal lngMax As Integer, ByVal strProductDataPath As String)
        processVersionsTable(arrData, lngPos, lngMax, strProductDataPath)
        processSoftwareFeatures(arrData, lngPos, lngMax)
        processParameters(arrData, lngPos, lngMax)
        ProcessFormsTable(arrData, lngPos, lngMax)
        processFormCategoriesTable(arrData, lngPos, lngMax)
    End Sub

    Private Sub processVersionsTable(ByVal arrData() As String, ByRef lngPos As Integer, ByVal lngMax As Integer, ByVal strProductDataPath As String)
        Dim strTemp As String
        Dim arrColumns() As String
        Dim arrVals() As String
        Dim lngCol As Integer
        Dim objVersion As clsVersionInfo

        strTemp = arrData(lngPos)
        ' This header check ignores case. The FEATURES, PARAMETERS, FORMS and CATEGORIES checks
        ' are exact-case matches.
        If UCase(strTemp) <> "VERSIONS" Then
            Err.Raise(0, "", "data corrupt: expecting list of versions for tier")
        End If
        lngPos = lngPos + 1
        strTemp = Replace(arrData(lngPos), """", "")

        ' The first line after the header names the columns, and each later row is read by those
        ' positions. Unknown columns are ignored. A row with fewer values than columns throws
        ' IndexOutOfRangeException.
        arrColumns = SplitString(strTemp, ControlChars.Tab, -1, CompareMethod.Binary)
        Do
            lngPos = lngPos + 1
            strTemp = Replace(arrData(lngPos), """", "")
            If strTemp <> vbNullString Then
                arrVals = SplitString(strTemp, ControlChars.Tab, -1, CompareMethod.Binary)
                objVersion = New clsVersionInfo()
                For lngCol = 0 To arrColumns.Length - 1
                    Select Case UCase(arrColumns(lngCol))
                        Case "VERSION"
                            objVersion.Version = arrVals(lngCol)
                        Case "NEXT"
                            objVersion.ParentVersion = arrVals(lngCol)
                    End Select
                Next
                ' For example, tier "TMA STD", version "5" and path P give P\TMA_STD_5.dat.
                objVersion.SchemaFile = IO.Path.Combine(strProductDataPath, Replace(mstrTierName, " ", "_") & "_" & objVersion.Version & ".dat")
                AddVersion(objVersion)
            End If
        Loop Until strTemp = vbNullString Or lngPos >= lngMax
        ' This steps past the blank line that ends the section, so the next section starts on its
        ' header.
        lngPos = lngPos + 1
    End Sub

    Private Sub processSoftwareFeatures(ByVal arrData() As String, ByRef lngPos As Integer, ByVal lngMax As Integer)
        Dim strTemp As String = arrData(lngPos)
        Dim strFeature As String = String.Empty
        Dim strCode As String = String.Empty
        Dim strDescription As String = String.Empty
        If strTemp = "FEATURES" Then
            ' The list is created only when the section exists. Otherwise SoftwareFeatures returns
            ' Nothing. ParameterFiles behaves the same way.
            mcolFeatures = New List(Of SoftwareFeatureEnabler)()

            lngPos = lngPos + 1
            Dim arrColumns = SplitString(Replace(arrData(lngPos), """", ""), ControlChars.Tab, -1, CompareMethod.Binary)
            Do
                lngPos = lngPos + 1
                strTemp = Replace(arrData(lngPos), """", "")
                If strTemp <> vbNullString Then
                    Dim arrVals = SplitString(strTemp, ControlChars.Tab, -1, CompareMethod.Binary)
                    For lngCol As Integer = 0 To arrColumns.Length - 1
                        Select Case UCase(arrColumns(lngCol))
                            Case "CODE"
                                strCode = arrVals(lngCol)
                            Case "FEATURE"
                                strFeature = arrVals(lngCol)
                            Case "DESCRIPTION"
                                strDescription = arrVals(lngCol)
                        End Select
                    Next
                    ' strCode, strFeature and strDescription live outside the row loop. A row
                    ' without one of these columns therefore reuses the previous row's value. CInt
                    ' throws if the code is empty or not numeric.
                    mcolFeatures.Add(New SoftwareFeatureEnabler(strDescription, strFeature, CInt(strCode)))
                End If
            Loop Until strTemp = vbNullString Or lngPos >= lngMax
            lngPos = lngPos + 1
        End If
    End Sub


    Private Sub processParameters(ByVal arrData() As String, ByRef lngPos As Integer, ByVal lngMax As Integer)
        Dim strTemp As String
        Dim strName As String = String.Empty
        strTemp = arrData(lngPos)
        If strTemp = "PARAMETERS" Then
            _parameterFiles = New List(Of String)
            lngPos = lngPos + 1
            Dim arrColumns() As String
            arrColumns = SplitString(Replace(arrData(lngPos), """", ""), ControlChars.Tab, -1, CompareMethod.Binary)
            Do
                lngPos = lngPos + 1
                strTemp = Replace(arrData(lngPos), """", "")
                If strTemp <> vbNullString Then
                    Dim arrVals() As String
                    arrVals = SplitString(strTemp, ControlChars.Tab, -1, CompareMethod.Binary)
                    For lngCol As Integer = 0 To arrColumns.Length - 1
                        Select Case UCase(arrColumns(lngCol))
                            Case "NAME"
                                ' strName is declared outside the loop, so a row without a NAME
                                ' column adds the previous row's name again.
                                strName = arrVals(lngCol)
                        End Select
                    Next
                    _parameterFiles.Add(strName)
                End If
            Loop Until strTemp = vbNullString Or lngPos >= lngMax
            lngPos = lngPos + 1
        End If
    End Sub

    Private Sub ProcessFormsTable(ByVal data() As String, ByRef position As Integer, ByVal max As Integer)
        Dim temp As String = data(position)
        If temp = "FORMS" Then

            mcolForms = New Types.FormsCollection()
            position = position + 1
            Dim arrColumns() As String = SplitString(Replace(data(position), """", ""), ControlChars.Tab, -1, CompareMethod.Binary)
            Do
                position = position + 1
                temp = Replace(data(position), """", "")
                If temp <> vbNullString Then
                    Dim arrVals() As String
                    Dim oForm As clsForm
                    arrVals = SplitString(temp, ControlChars.Tab, -1, CompareMethod.Binary)
                    oForm = New clsForm()
                    For index As Integer = 0 To arrColumns.Length - 1
                        Select Case arrColumns(index).ToUpper()
                            Case "TEXT"
                                oForm.MenuItem = arrVals(index)
                            Case "CATEGORY"
                                oForm.Category = arrVals(index)
                            Case "CONTROLID"
                                oForm.ControlID = arrVals(index)
                            Case "ISCHILD"
                                ' CBool accepts "True"/"False" or numbers, where nonzero means
                                ' True. Other text throws InvalidCastException.
                                oForm.Child = CBool(arrVals(index))
                            Case "ISPRINTABLE"
                                oForm.Printable = CBool(arrVals(index))
                            ' The column name is matched exactly as spelled in the data. A
                            ' non-numeric value leaves the form's existing access level.
                            Case "ACCESSLEVL"
                                If IsNumeric(arrVals(index)) Then oForm.AccessLevel = CInt(arrVals(index))
                        End Select
                    Next
                    ' Forms are keyed by ControlID with every "->" removed, or by the TEXT value
                    ' when ControlID is Nothing. For example, "Main->Setup" becomes "MainSetup".
                    ' CurrentControlID must use this key form.
                    Dim strKey As String = If(oForm.ControlID IsNot Nothing, Replace(oForm.ControlID, "->", Nothing), oForm.MenuItem)
                    ' The TEXT value is replaced by its translation, so it only counts as a key
                    ' fallback. A missing translation throws and stops the whole tier load.
                    oForm.MenuItem = GetFormNameByUserControlName(strKey)
                    ' A second row with the same key throws, which stops the load.
                    mcolForms.Add(strKey, oForm)
                End If
            Loop Until temp = vbNullString Or position >= max
            position = position + 1
        End If
    End Sub

    Public Function GetFormNameByUserControlName(ByVal userControlName As String) As String
        Dim resourceKey As String = String.Format("FormName_" & userControlName.Replace("-", "_").Replace(" ", "_"))
        Dim formName As String
        ' The tier-specific resource is tried first and the generic one second. The tier name
        ' keeps its spaces. For example, control "Main-Setup" in tier "TMA STD" gives
        ' "FormName_Main_Setup_tier_TMA STD" and then "FormName_Main_Setup".
        Dim formNameTierKey As String = String.Format("{0}_tier_{1}", resourceKey, TierName)
        formName = TerminalSupportSoftwareResources.Properties.Resources.ResourceManager.GetString(formNameTierKey)
        If String.IsNullOrEmpty(formName) Then
            formName = TerminalSupportSoftwareResources.Properties.Resources.ResourceManager.GetString(resourceKey)
            If String.IsNullOrEmpty(formName) Then
                Throw New InvalidOperationException(String.Format(TerminalSupportSoftwareResources.NotTranslated.Exception_NoFormTranslation, userControlName))
            End If
        End If
        Return formName
    End Function

    Private Sub processFormCategoriesTable(ByVal arrData() As String, ByRef lngPos As Integer, ByVal lngMax As Integer)
        Dim strTemp As String
        Dim arrColumns() As String
        Dim arrVals() As String
        Dim lngCol As Integer
        Dim objCategory As clsFormCategory

        strTemp = arrData(lngPos)
        If strTemp = "CATEGORIES" Then
            mcolFormCategories = New Microsoft.VisualBasic.Collection
            lngPos = lngPos + 1
            arrColumns = SplitString(Replace(arrData(lngPos), """", ""), ControlChars.Tab, -1, CompareMethod.Binary)
            Do
                lngPos = lngPos + 1
                strTemp = Replace(arrData(lngPos), """", "")
                If strTemp <> vbNullString Then
                    arrVals = SplitString(strTemp, ControlChars.Tab, -1, CompareMethod.Binary)
                    objCategory = New clsFormCategory
                    For lngCol = 0 To arrColumns.Length - 1
                        Select Case UCase(arrColumns(lngCol))
                            Case "ID"
                                objCategory.Category = arrVals(lngCol)
                            Case "TEXT"
                                objCategory.ToolTip = arrVals(lngCol)
                        End Select
                    Next
                    mcolFormCategories.Add(objCategory)
                End If
            Loop Until strTemp = vbNullString Or lngPos >= lngMax
        End If
    End Sub

    Public Function GetDefaultHardwareId() As String
        ' This is an exact string match on the tier name. Unlisted tiers get an empty string.
        Select Case TierName
            Case "TPA"
                Return "TPAB1"
            Case "TMA STD"
                Return "TMAB32"
            Case "TMA HP"
                Return "TMAB34"
            Case "TMA TB"
                Return "TMAB23"
            Case "TMA HP TB"
                Return "TMAB25"
            Case "TMB"
                Return "TMBB12"
            Case "TMB HP"
                Return "TMBB14"
            Case "TMB TB"
                Return "TMBB13"
            Case "TPD"
                Return "TPDB"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Returns a shallow copy. The forms, features, parameter files and form categories stay shared
    ''' with this instance, so a change to them through the clone also shows here. Only the version
    ''' table is rebuilt.
    ''' </summary>
    Public Function Clone() As Types.ItierInfo Implements IClonable(Of Types.ItierInfo).Clone
        Dim cloned As New clsTierInfo()
        cloned = CType(MemberwiseClone(), clsTierInfo)

        ' MemberwiseClone copied the reference to this instance's dictionary. Without a new one,
        ' the AddVersion calls below would hit keys that already exist and Dictionary.Add would
        ' throw. mstrMaxVer is copied as is, and the re-added versions never exceed it.
        cloned.mcolVersions = New Dictionary(Of String, Types.IversionInfo)()

        ' These flags reset so the copy starts unmodified. ChangedForms and DataFile are still
        ' copied from this instance.
        cloned.TierHasChanges = False
        cloned.TierHasDefaults = True
        cloned.TierHasPendingChanges = False

        For Each key In Me.Versions.Keys
            Dim cloned_version = CType(Me.Versions(key).Clone(), Types.IversionInfo)
            cloned_version.ProviderLoaded = False
            cloned_version.Provider = Nothing
            ' These cannot be cloned since they contain Iprovider object

            cloned.AddVersion(CType(cloned_version, clsVersionInfo))
        Next

        Return cloned
    End Function

    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
                For Each objVersion As Types.IversionInfo In mcolVersions.Values
                    ' Every stored version must implement IDisposable, or the cast throws
                    ' InvalidCastException. Disposing a clone disposes only the clone's own
                    ' version copies.
                    CType(objVersion, IDisposable).Dispose()
                Next
            End If
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region
#Region " private functions/subs "

#End Region

End Class
End Namespace
