Imports System.Globalization
Imports System.IO
Imports ProviderInfo
Imports Resources = TerminalSupportSoftwareResources.Properties.Resources

''' <summary>
''' The configuration engine. It holds the tier (created by name from the manifest's tiers table),
''' the tier's data (006's provider, read from and saved to data files), the radio link (006's
''' interrogation) and the settings, and it is the messenger (ITransMessage) the tier and the
''' provider talk to the host through: each message, question, progress step and UI refresh
''' becomes one of its events.
''' </summary>
Partial Public Class clsTransformer
    Implements Itransformer, ITransMessage, IDisposable

#Region "Events"

    ''' <summary>A message box or question; the handler sets Answer.</summary>
    Public Event GeneralDialog As EventHandler(Of UserNotificationEventArgs)
    ''' <summary>A message the host's own code asked the engine to show (OnMsgBox).</summary>
    Public Event NotifyUser As EventHandler(Of UserNotificationEventArgs)
    ''' <summary>A text the user must type (a file's password).</summary>
    Public Event RequestInput As EventHandler(Of InputRequiredEventArgs)
    Public Event ProgressBarStart As EventHandler(Of ProgressEventArgs)
    Public Event ProgressPing As EventHandler(Of ProgressEventArgs)
    Public Event ProgressBarEnd As EventHandler(Of EventArgs(Of Boolean))
    Public Event TodoList As EventHandler(Of TodoEventArgs)
    ''' <summary>Asks whether the engine may change to another tier; the handler sets Result.</summary>
    Public Event ChangeToTier As EventHandler(Of ChangeTierEventArgs)
    Public Event GetSelectedDevices As EventHandler(Of GetSelectedDevicesEventArgs)
    Public Event ReportRadioInfo As EventHandler(Of EventArgs(Of IRadioInfo))
    Public Event MsgBox(Prompt As String, Buttons As MsgBoxStyle, ByRef Answer As MsgBoxResult) Implements Itransformer.MsgBox

    ''' <summary>The details of the field that has got the focus.</summary>
    Public Event FieldDetails As EventHandler(Of FieldDetailsEventArgs)
    ''' <summary>A field's value changed (Uiid, RecordNumber, Value).</summary>
    Public Event UpdateUIField As EventHandler(Of UIFieldEventArgs)
    ''' <summary>A grid's records changed (Uiid).</summary>
    Public Event RefreshGrid As EventHandler(Of UIFieldEventArgs)
    ''' <summary>A navigator's records changed (GridId).</summary>
    Public Event UpdateNavigator As EventHandler(Of UIFieldEventArgs)
    Public Event RecordAdded As EventHandler(Of UIFieldEventArgs)
    Public Event RecordDeleted As EventHandler(Of UIFieldEventArgs)
    Public Event UserEventsDisabled As EventHandler(Of EventArgs(Of Boolean))
    Public Event ChangeToSpecificationsForm As EventHandler
    Public Event FieldHasChanged As EventHandler
    Public Event MouseHourglass As EventHandler
    Public Event MouseDefault As EventHandler
    ''' <summary>The messages of a validation; the handler may cancel what follows.</summary>
    Public Event ValidationLog As EventHandler(Of ValidationLogEventArgs)

#End Region

    Private ReadOnly mstrDatSourcePath As String
    Private ReadOnly mstrUIVersion As String
    Private ReadOnly mobjSettings As New Settings()
    Private ReadOnly mobjRepository As TierRepository
    Private mobjTier As Itier
    Private mobjValidator As Validator.clsValidator
    Private mblnDisplayMessages As Boolean = True
    Private mblnFactoryMode As Boolean
    Private mshtFactoryLevel As Short
    Private ReadOnly mobjFleetPro As FleetPro
    Private ReadOnly mobjSfeProcessor As SfeProcessor

    ''' <summary>
    ''' An engine without a tier, on the data files (manifest.dat, the schemas, the label files) in
    ''' datSourcePath, or in Data/ beside the program where it is empty. version is the program's,
    ''' which saved files carry.
    ''' </summary>
    Public Sub New(datSourcePath As String, version As String)
        mstrDatSourcePath = If(datSourcePath, String.Empty)
        mstrUIVersion = version
        mobjRepository = New TierRepository() With {.SourceDatPath = mstrDatSourcePath}
        mobjRepository.ReadProviders()
        mobjFleetPro = New FleetPro(Me)
        mobjSfeProcessor = New SfeProcessor(Me)
    End Sub

#Region "Tier"

    ''' <summary>The tier's data; Nothing without a tier.</summary>
    Friend ReadOnly Property CurrentProvider As Iprovider
        Get
            Return If(mobjTier Is Nothing, Nothing, mobjTier.CurrentProvider)
        End Get
    End Property

    Private ReadOnly Property CurrentTierInfo As ItierInfo
        Get
            Return If(mobjTier Is Nothing, Nothing, mobjTier.CurrentTierInfo)
        End Get
    End Property

    ''' <summary>The two-letter language of the schemas' texts, from the ISOLanguage setting.</summary>
    Private ReadOnly Property Language As String
        Get
            Dim name = mobjSettings.GetValue("ISOLanguage", CultureInfo.CurrentUICulture.Name)
            Try
                Return CultureInfo.GetCultureInfo(name).TwoLetterISOLanguageName
            Catch ex As CultureNotFoundException
                Return "en"
            End Try
        End Get
    End Property

    ''' <summary>
    ''' A new, uninitialised tier of the class the manifest's tiers table gives tierName; Nothing
    ''' for a tier the manifest does not list or gives no class.
    ''' </summary>
    Public Function CreateTier(tierName As String) As Itier Implements ITransMessage.CreateTier
        Dim info = mobjRepository.FirstOrDefault(Function(t) t.TierName = tierName)
        Dim className = If(info Is Nothing, Nothing, DirectCast(info, TierInfo).TierClass)
        If String.IsNullOrEmpty(className) Then
            Return Nothing
        End If
        Return DirectCast(Activator.CreateInstance(Type.GetType(className, True)), Itier)
    End Function

    Private Function RequestTierChange(tierName As String, Optional confirmChange As Boolean = True, Optional loadDefaults As Boolean = True) As Boolean Implements Itransformer.RequestTierChange
        If String.IsNullOrEmpty(tierName) Then
            Return True
        End If
        If confirmChange AndAlso TierHasChanges AndAlso
           RaiseDialog(Resources.Confirmation_FileUnsavedChanges, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, MsgBoxResult.Cancel) <> MsgBoxResult.Ok Then
            Return False
        End If
        Dim tier = StartTier(tierName)
        If tier Is Nothing Then
            Return False
        End If
        Dim version = tier.CurrentTierInfo.CurrentVersion
        Dim provider = NewProvider(tierName, version, String.Empty, String.Empty, Not loadDefaults)
        If provider Is Nothing Then
            tier.Dispose()
            Return False
        End If
        SetTier(tier, provider)
        Return True
    End Function

    ''' <summary>
    ''' A tier created and initialised as the primary one, with 011's validator; Nothing when the
    ''' manifest does not know it or it does not initialise.
    ''' </summary>
    Private Function StartTier(tierName As String) As Itier
        Dim tier As Itier
        Try
            tier = CreateTier(tierName)
        Catch ex As TypeLoadException
            Return Nothing
        Catch ex As FileNotFoundException
            Return Nothing
        End Try
        If tier Is Nothing Then
            Return Nothing
        End If
        Dim validator As New Validator.clsValidator()
        If Not tier.Initialize(tierName, validator, Me, mobjRepository, False, tierName) Then
            tier.Dispose()
            Return Nothing
        End If
        validator.Tier = tier
        mobjValidator = validator
        Return tier
    End Function

    ''' <summary>
    ''' Makes tier the engine's, on provider (at the tier's current version). The tier's info is read
    ''' anew by its Initialize, so the provider is set on it here.
    ''' </summary>
    Private Sub SetTier(tier As Itier, provider As Iprovider)
        If mobjTier IsNot Nothing AndAlso mobjTier IsNot tier Then
            mobjTier.Dispose()
        End If
        mobjTier = tier
        Dim version = tier.CurrentTierInfo.CurrentVersion
        version.Provider = provider
        version.ProviderLoaded = True
        ' The provider's messenger is process-wide; another provider's disposal clears it.
        provider.Initialise(Me)
        tier.CurrentTierInfo.ResetChangeHistory()
        provider.DbState = DbState.DbStateReady
        tier.ProviderOwner.PostReadProcessing(provider, tier.CurrentTierInfo.TierName)
        DeriveMappedFields()
        provider.Commit()
    End Sub

    ''' <summary>
    ''' Fills every mapped field of the data from the fields it is derived from (its tier's
    ''' TransformToUI), as the tier's checks read them.
    ''' </summary>
    Private Sub DeriveMappedFields()
        ForEachMappedField(CurrentProvider, False, Sub(owner, field, record) owner.TransformToUI(CurrentProvider, field, record))
    End Sub

    ''' <summary>
    ''' Calls transform with the field's tier's provider owner for every record of every mapped field
    ''' of provider (with derivedOnly, only the fields of its derived items).
    ''' </summary>
    Private Sub ForEachMappedField(provider As Iprovider, derivedOnly As Boolean, transform As Action(Of IproviderOwner, IdbField, Integer))
        For Each partition As IdbPartition In provider.colPartitions
            For Each item As IdbItem In partition.Items
                If derivedOnly AndAlso Not item.Derived Then
                    Continue For
                End If
                For Each field As IdbField In item.Fields
                    If field.MappingID <> 0 Then
                        Dim owner = OwnerTier(field).ProviderOwner
                        For record = 1 To item.RecordCount
                            transform(owner, field, record)
                        Next
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' A provider of tierName at version: the schema, then the data file (the records' initial
    ''' values where fileName is empty); Nothing when either cannot be read. With schemaOnly, every
    ''' item starts empty, as for data read from a radio.
    ''' </summary>
    Private Function NewProvider(tierName As String, version As IversionInfo, fileName As String, password As String, Optional schemaOnly As Boolean = False) As Iprovider
        Dim provider As New DataProvider.clsProvider() With {.TierKey = TierKey(tierName, version.Version)}
        provider.Initialise(Me)
        If schemaOnly Then
            If Not provider.ReadSchema(version, Language) Then
                Return Nothing
            End If
        ElseIf Not provider.ReadFile(version, fileName, Language, password) Then
            Return Nothing
        End If
        Return provider
    End Function

    Private Shared Function TierKey(tierName As String, version As String) As String
        Return tierName & "." & version
    End Function

    ''' <summary>
    ''' A database version in the four digits of the manifest ("7" becomes "0007").
    ''' </summary>
    Private Shared Function NormaliseVersion(version As String) As String
        Dim number As Integer
        If Integer.TryParse(version, NumberStyles.None, CultureInfo.InvariantCulture, number) Then
            Return number.ToString("0000", CultureInfo.InvariantCulture)
        End If
        Return version
    End Function

    ''' <summary>
    ''' source (at fromVersion) brought to toVersion one version at a time: each step copies the
    ''' data into a provider of the next version and lets the tier's provider owner mend what the
    ''' versions do differently. Nothing when a step fails.
    ''' </summary>
    Private Function ConvertProvider(source As Iprovider, fromVersion As String, toVersion As String) As Iprovider
        If fromVersion = toVersion Then
            Return source
        End If
        Dim tierName = Me.TierName
        Dim path = mobjRepository.GetDBVersionPathForTier(tierName, fromVersion, toVersion).ToList()
        Dim current = source
        For i = 1 To path.Count - 1
            Dim destination = NewProvider(tierName, mobjTier.CurrentTierInfo.Version(path(i)), String.Empty, String.Empty)
            If destination Is Nothing Then
                Return Nothing
            End If
            current.CopyToProvider(destination)
            If Not mobjTier.ProviderOwner.RunBackwardsCompatibility(mobjTier, TierKey(tierName, path(i - 1)), current, TierKey(tierName, path(i)), destination, i = path.Count - 1) Then
                Return Nothing
            End If
            current = destination
        Next
        Return current
    End Function

    Private Function TransferToTier(tierKey As String) As Boolean Implements Itransformer.TransferToTier
        If mobjTier Is Nothing OrElse String.IsNullOrEmpty(tierKey) Then
            Return False
        End If
        Dim dot = tierKey.IndexOf("."c)
        Dim tierName = If(dot < 0, tierKey, tierKey.Substring(0, dot))
        Dim source = CurrentProvider
        Dim sourceInfo = CurrentTierInfo.Clone()
        ' The clone leaves its versions without providers; the tier's transfer steps read the source's.
        sourceInfo.CurrentVersion.Provider = source
        Dim tier = StartTier(tierName)
        If tier Is Nothing Then
            Return False
        End If
        Dim version = If(dot < 0, tier.CurrentTierInfo.CurrentVersion, tier.CurrentTierInfo.Version(NormaliseVersion(tierKey.Substring(dot + 1))))
        Dim destination = NewProvider(tierName, version, String.Empty, String.Empty)
        If destination Is Nothing Then
            tier.Dispose()
            Return False
        End If
        ' The data goes over as it is saved (a zone tier's every zone and scan group chain), not as shown.
        Dim shown = PrepareWrite(source)
        source.CopyToProvider(destination, False)
        RestoreAfterWrite(shown)
        ' The tier's preparation works on the destination before SetTier makes it the tier's.
        tier.CurrentTierInfo.CurrentVersion.Provider = destination
        tier.PreparePostTransferProcessing(sourceInfo, tier.CurrentTierInfo)
        If version.Version <> tier.CurrentTierInfo.CurrentVersion.Version Then
            Dim previous = mobjTier
            mobjTier = tier
            destination = ConvertProvider(destination, version.Version, tier.CurrentTierInfo.CurrentVersion.Version)
            mobjTier = previous
            If destination Is Nothing Then
                tier.Dispose()
                Return False
            End If
        End If
        SetTier(tier, destination)
        If Not tier.PostTransferProcessing(sourceInfo, tier.CurrentTierInfo) Then
            Return False
        End If
        tier.CurrentTierInfo.TierHasChanges = True
        Return True
    End Function

    Private ReadOnly Property TierName As String Implements Itransformer.TierName
        Get
            Return If(CurrentTierInfo Is Nothing, String.Empty, CurrentTierInfo.TierName)
        End Get
    End Property

    Private ReadOnly Property TierVersion As String Implements Itransformer.TierVersion
        Get
            Return If(CurrentTierInfo Is Nothing, String.Empty, CurrentTierInfo.CurrentVersion.Version)
        End Get
    End Property

    Private ReadOnly Property TierDataFile As String Implements Itransformer.TierDataFile
        Get
            Return If(CurrentTierInfo Is Nothing, String.Empty, CurrentTierInfo.DataFile)
        End Get
    End Property

    Private Property TierHasChanges As Boolean Implements Itransformer.TierHasChanges
        Get
            Return CurrentTierInfo IsNot Nothing AndAlso CurrentTierInfo.TierHasChanges
        End Get
        Set(value As Boolean)
            If CurrentTierInfo IsNot Nothing Then
                CurrentTierInfo.TierHasChanges = value
            End If
        End Set
    End Property

    Private ReadOnly Property TierVersions As IEnumerable(Of String) Implements Itransformer.TierVersions
        Get
            If mobjTier Is Nothing Then
                Return Enumerable.Empty(Of String)()
            End If
            Return mobjRepository.GetDBVersionPathForTier(TierName).Reverse().ToList()
        End Get
    End Property

    Private ReadOnly Property FormsCollection As FormsCollection Implements Itransformer.FormsCollection
        Get
            Return If(CurrentTierInfo Is Nothing, Nothing, CurrentTierInfo.FormsCollection)
        End Get
    End Property

    Private ReadOnly Property SupportedDataFileExtensions As IEnumerable(Of String) Implements Itransformer.SupportedDataFileExtensions
        Get
            Return mobjRepository.Select(Function(t) t.Extension).Where(Function(e) Not String.IsNullOrEmpty(e)).Distinct().ToList()
        End Get
    End Property

    Private Function DataFileExtension() As String Implements Itransformer.DataFileExtension
        Return If(CurrentTierInfo Is Nothing, String.Empty, CurrentTierInfo.Extension)
    End Function

    Private Function IsProgTier() As Boolean Implements Itransformer.IsProgTier
        Return mobjTier Is Nothing OrElse XpaCore.CommonGlobals.IsProgTier(TierName)
    End Function

    Private Property FactoryMode As Boolean Implements Itransformer.FactoryMode
        Get
            Return mblnFactoryMode
        End Get
        Set(value As Boolean)
            mblnFactoryMode = value
            If CurrentProvider IsNot Nothing Then
                CurrentProvider.SetFactoryMode(value)
            End If
        End Set
    End Property

    Private Property FactoryLevel As Short Implements Itransformer.FactoryLevel
        Get
            Return mshtFactoryLevel
        End Get
        Set(value As Short)
            mshtFactoryLevel = value
        End Set
    End Property

    Private Property UpdateUIOnFieldChange As Boolean Implements Itransformer.UpdateUIOnFieldChange
        Get
            Return CurrentProvider Is Nothing OrElse CurrentProvider.UpdateUIOnFieldChange
        End Get
        Set(value As Boolean)
            If CurrentProvider IsNot Nothing Then
                CurrentProvider.UpdateUIOnFieldChange = value
            End If
        End Set
    End Property

    ''' <summary>The serial number the data holds for its radio.</summary>
    Private ReadOnly Property CurrentRadioSerialNumber As Integer Implements Itransformer.CurrentRadioSerialNumber
        Get
            Return If(CurrentProvider Is Nothing, 0, CurrentProvider.SerialNumber)
        End Get
    End Property

    ''' <summary>The version of a calibration tier's parameters; empty for other tiers.</summary>
    Private ReadOnly Property CalibrationParametersVersion As String Implements Itransformer.CalibrationParametersVersion
        Get
            Dim calTier = TryCast(mobjTier, ICalTier)
            If calTier Is Nothing OrElse calTier.CalParameters Is Nothing Then
                Return String.Empty
            End If
            Return calTier.CalParameters.Version
        End Get
    End Property

    Private Property SysKeyFileDirectory As String Implements Itransformer.SysKeyFileDirectory
        Get
            Return GetSetting("SysKeyFileDirectory")
        End Get
        Set(value As String)
            SaveSetting("SysKeyFileDirectory", If(value, String.Empty))
        End Set
    End Property

    Private ReadOnly Property FleetPro As IFleetPro Implements Itransformer.FleetPro
        Get
            Return mobjFleetPro
        End Get
    End Property

#End Region

#Region "Data files"

    Private Function GetFileHeader(fileName As String, ByRef radioName As String, ByRef tierName As String, ByRef databaseVersion As String,
                                   ByRef calibrationVersion As String, ByRef schemaName As String, ByRef errorText As String,
                                   ByRef passwordProtected As Boolean, ignoreFleetPro As Boolean) As Boolean Implements Itransformer.GetFileHeader
        If Not File.Exists(fileName) Then
            errorText = String.Format(Resources.Info_FileDoesNotExist, fileName)
            Return False
        End If
        Dim header = DataProvider.clsProvider.ReadFileHeader(fileName)
        If header Is Nothing Then
            errorText = Resources.Info_NotValidGartenoDataFile
            Return False
        End If
        radioName = HeaderValue(header, "Radio")
        tierName = HeaderValue(header, "Tier")
        databaseVersion = NormaliseVersion(HeaderValue(header, "DBVer"))
        calibrationVersion = HeaderValue(header, "CalVer")
        passwordProtected = Not String.IsNullOrEmpty(HeaderValue(header, "Password"))
        Dim name = tierName
        Dim info = mobjRepository.FirstOrDefault(Function(t) t.TierName = name)
        If info Is Nothing Then
            errorText = Resources.Info_NotValidGartenoDataFile
            Return False
        End If
        schemaName = info.SchemaName
        If Not ignoreFleetPro AndAlso Not mobjFleetPro.CanRead(fileName) Then
            errorText = String.Format(Resources.Info_FleetConfigurationDataInvalidFileWillNotBeLoaded, Environment.NewLine, fileName)
            Return False
        End If
        errorText = String.Empty
        Return True
    End Function

    Private Shared Function HeaderValue(header As IDictionary(Of String, String), label As String) As String
        Dim value As String = Nothing
        Return If(header.TryGetValue(label, value), value, String.Empty)
    End Function

    ''' <summary>
    ''' Loads the data file: the tier changes to tierName first (asking the host, where there is a
    ''' tier already), the file is read at its version and brought to the tier's.
    ''' </summary>
    Private Function RequestReadFile(fileName As String, tierName As String, databaseVersion As String, password As String) As Boolean Implements Itransformer.RequestReadFile
        If mobjTier IsNot Nothing AndAlso tierName <> Me.TierName Then
            Dim change As New ChangeTierEventArgs(tierName)
            RaiseEvent ChangeToTier(Me, change)
            If Not change.Result Then
                Return False
            End If
        End If
        Dim header = DataProvider.clsProvider.ReadFileHeader(fileName)
        If header IsNot Nothing AndAlso Not String.IsNullOrEmpty(HeaderValue(header, "Password")) AndAlso String.IsNullOrEmpty(password) Then
            Dim input As New InputRequiredEventArgs(Resources.EnterPasswordForFile, True)
            RaiseEvent RequestInput(Me, input)
            If input.Cancel Then
                Return False
            End If
            password = input.Response
        End If
        Dim previous = mobjTier
        Dim previousValidator = mobjValidator
        Dim tier = StartTier(tierName)
        If tier Is Nothing Then
            Return False
        End If
        Dim version = NormaliseVersion(databaseVersion)
        Dim currentVersion = tier.CurrentTierInfo.CurrentVersion.Version
        Dim provider As Iprovider = Nothing
        Try
            provider = NewProvider(tierName, tier.CurrentTierInfo.Version(version), fileName, password)
            If provider IsNot Nothing AndAlso version <> currentVersion Then
                mobjTier = tier
                provider = ConvertProvider(provider, version, currentVersion)
            End If
        Catch ex As Garteno.XpaPublicInterface.UnsupportedDBVersionException
            ITransMessage_MsgBox(ex.Message, MsgBoxStyle.Critical)
            provider = Nothing
        Finally
            mobjTier = previous
        End Try
        If provider Is Nothing Then
            tier.Dispose()
            mobjValidator = previousValidator
            If CurrentProvider IsNot Nothing Then
                CurrentProvider.Initialise(Me)
            End If
            Return False
        End If
        SetTier(tier, provider)
        tier.CurrentTierInfo.DataFile = fileName
        tier.CurrentTierInfo.TierHasDefaults = False
        tier.CurrentTierInfo.LastSavedVersion = version
        mobjFleetPro.Read(fileName)
        Return True
    End Function

    Private Function SaveFile(fileName As String, comments As String, databaseVersion As String, password As String,
                              generateFleetFiles As Boolean, overwrite As Boolean) As Boolean Implements Itransformer.SaveFile
        If mobjTier Is Nothing Then
            Return False
        End If
        Dim version = If(String.IsNullOrEmpty(databaseVersion), TierVersion, NormaliseVersion(databaseVersion))
        If generateFleetFiles Then
            Return mobjFleetPro.GenerateFiles(fileName, Function(path) SaveData(path, comments, version, password, overwrite))
        End If
        If Not SaveData(fileName, comments, version, password, True) Then
            Return False
        End If
        With CurrentTierInfo
            .DataFile = fileName
            .LastSavedVersion = version
            .TierHasChanges = False
            .TierHasPendingChanges = False
            .TierHasDefaults = False
        End With
        Return True
    End Function

    ''' <summary>
    ''' Writes the data at version to fileName (refusing an existing file unless overwrite).
    ''' </summary>
    Friend Function SaveData(fileName As String, comments As String, version As String, password As String, overwrite As Boolean) As Boolean
        If Not overwrite AndAlso File.Exists(fileName) Then
            Return False
        End If
        Dim provider As Iprovider
        Try
            provider = ConvertProvider(CurrentProvider, TierVersion, version)
        Catch ex As ArgumentException
            ITransMessage_MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
        If provider Is Nothing Then
            Return False
        End If
        Dim shown = PrepareWrite(provider)
        Dim band = mobjTier.ProviderOwner.GetBandDesc(provider)
        Dim saved = provider.SaveFile(fileName, TierName, version, String.Empty, mobjFleetPro.Serialise(), band, comments, password)
        RestoreAfterWrite(shown)
        Return saved
    End Function

    Private Sub Commit(Optional formName As String = "", Optional sender As Object = Nothing) Implements Itransformer.Commit
        If CurrentProvider Is Nothing Then
            Return
        End If
        If CurrentProvider.DbState = DbState.DbStateModified Then
            CurrentTierInfo.TierHasChanges = True
        End If
        CurrentTierInfo.TierHasPendingChanges = False
        CurrentProvider.Commit()
        mobjValidator.ClearSideEffects()
    End Sub

    Private Sub Rollback(formName As String) Implements Itransformer.Rollback
        If CurrentProvider Is Nothing Then
            Return
        End If
        CurrentProvider.Rollback()
        CurrentTierInfo.TierHasPendingChanges = False
        mobjValidator.ClearSideEffects()
    End Sub

#End Region

#Region "Settings"

    Private Sub SaveSetting(name As String, value As Object) Implements Itransformer.SaveSetting
        mobjSettings.SetValue(name, value)
    End Sub

    Public Function GetSetting(name As String, Optional defaultValue As String = "") As String Implements Itransformer.GetSetting, ITransMessage.GetSetting
        Return mobjSettings.GetValue(name, defaultValue)
    End Function

#End Region

#Region "IDisposable"

    Private mblnDisposed As Boolean

    Public Sub Dispose() Implements IDisposable.Dispose
        If mblnDisposed Then
            Return
        End If
        mblnDisposed = True
        If mobjInterrogation IsNot Nothing Then
            mobjInterrogation.Dispose()
            mobjInterrogation = Nothing
        End If
        If mobjTier IsNot Nothing Then
            mobjTier.Dispose()
            mobjTier = Nothing
        End If
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class

''' <summary>
''' A field, grid or navigator of the screens whose data changed.
''' </summary>
Public Class UIFieldEventArgs
    Inherits EventArgs

    Public Sub New(uiid As String, gridId As String, recordNumber As Integer, value As Object)
        Me.Uiid = uiid
        Me.GridId = gridId
        Me.RecordNumber = recordNumber
        Me.Value = value
    End Sub

    Public ReadOnly Property Uiid As String
    Public ReadOnly Property GridId As String
    Public ReadOnly Property RecordNumber As Integer
    Public ReadOnly Property Value As Object
End Class

''' <summary>
''' The messages a validation gives (errors and warnings); a handler may set Cancel.
''' </summary>
Public Class ValidationLogEventArgs
    Inherits EventArgs

    Public Sub New(messages As String, hasErrors As Boolean, hasWarnings As Boolean)
        Me.Messages = messages
        Me.HasErrors = hasErrors
        Me.HasWarnings = hasWarnings
    End Sub

    Public ReadOnly Property Messages As String
    Public ReadOnly Property HasErrors As Boolean
    Public ReadOnly Property HasWarnings As Boolean
    Public Property Cancel As Boolean
End Class
