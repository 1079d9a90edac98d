Imports XpaCore
Imports Resources = TerminalSupportSoftwareResources.Properties.Resources

' The radio: 006's interrogation on the serial port of the CommPort setting (at the safe baud rate
' in safe mode), and what the feature licences and trunking keys of the radio allow.
Partial Public Class clsTransformer

    Private mobjInterrogation As DataProvider.Interrogation

    ''' <summary>
    ''' The radio link, on the port and baud rate the settings give now, its flags cleared.
    ''' </summary>
    Private ReadOnly Property Interrogation As DataProvider.Interrogation
        Get
            If mobjInterrogation Is Nothing Then
                mobjInterrogation = New DataProvider.Interrogation(AddressOf FeatureDescription) With {.TransMessage = Me}
            End If
            mobjInterrogation.CommPort = GetSetting("CommPort")
            Dim safeMode As Boolean
            Boolean.TryParse(GetSetting("SafeBaudRate"), safeMode)
            mobjInterrogation.BaudRate = If(safeMode, CInt(GetSetting("SafeBaudRateValue")), 0)
            mobjInterrogation.ResetRadioCommsFlags()
            Return mobjInterrogation
        End Get
    End Property

    ''' <summary>
    ''' The description the manifest gives the tier's feature code.
    ''' </summary>
    Private Function FeatureDescription(featureCode As Integer) As String
        Dim feature = TierFeatures().FirstOrDefault(Function(f) f.FeatureCode = featureCode)
        Return If(feature Is Nothing, featureCode.ToString(), feature.Description)
    End Function

    Private Function TierFeatures() As IEnumerable(Of SoftwareFeatureEnabler)
        If CurrentTierInfo Is Nothing OrElse CurrentTierInfo.SoftwareFeatures Is Nothing Then
            Return Enumerable.Empty(Of SoftwareFeatureEnabler)()
        End If
        Return CurrentTierInfo.SoftwareFeatures
    End Function

#Region "Interrogate, read, program"

    ''' <summary>
    ''' Interrogates the radio (reported by ReportRadioInfo). With RadioChecked, a radio of another
    ''' tier is offered as the engine's tier (ChangeToTier). Nothing when the radio does not answer.
    ''' </summary>
    Private Function InterrogateRadio(Optional RadioChecked As Boolean = False) As IRadioInfo Implements Itransformer.InterrogateRadio
        Dim info = Interrogation.RequestInterrogateRadio()
        If Not info.InterrogationSuccessful Then
            Return Nothing
        End If
        Return Interrogated(info, RadioChecked)
    End Function

    Private Function InterrogateRadioForDevices(Optional RadioChecked As Boolean = False) As IEnumerable(Of IRadioInfo) Implements Itransformer.InterrogateRadioForDevices
        Dim devices = Interrogation.RequestInterrogateRadioForDevices()
        If devices Is Nothing OrElse Not devices.Any() Then
            Return Nothing
        End If
        For Each device In devices
            device.RectifyConfigData(IsProgTier())
        Next
        Interrogated(devices.First(), RadioChecked)
        Return devices
    End Function

    Private Function Interrogated(info As IRadioInfo, offerTier As Boolean) As IRadioInfo
        info.RectifyConfigData(IsProgTier())
        RaiseEvent ReportRadioInfo(Me, New EventArgs(Of IRadioInfo)(info))
        If offerTier AndAlso info.TierName <> TierName Then
            Dim change As New ChangeTierEventArgs(info.TierName)
            RaiseEvent ChangeToTier(Me, change)
            If change.Result Then
                RequestTierChange(info.TierName, True, True)
            End If
        End If
        Return info
    End Function

    ''' <summary>
    ''' Interrogates the radio and leaves it in programming mode, for a read or a program; Nothing
    ''' when it does not answer.
    ''' </summary>
    Private Function Connect(programming As Boolean) As IRadioInfo
        Dim comms = Interrogation
        comms.StayConnected = True
        Dim info As IRadioInfo
        Try
            info = comms.RequestInterrogateRadio(programming, Not programming)
        Finally
            comms.StayConnected = False
        End Try
        If Not info.InterrogationSuccessful Then
            Return Nothing
        End If
        info.RectifyConfigData(True)
        Return info
    End Function

    ''' <summary>
    ''' Whether the radio is of the engine's tier; when not, the user is asked whether to change
    ''' to the radio's tier (readable only then).
    ''' </summary>
    Private Function RadioMatchesTier(info As IRadioInfo) As Boolean
        If info.TierName = TierName Then
            Return True
        End If
        Dim answer = RaiseDialog(String.Format(Resources.TheRadioConnectedDoesNotMatchTheRadioModelCurrentlySelectedInTheProgrammingApplication_Tk0_DoYouWa, info.TierName),
                                 MsgBoxStyle.YesNo Or MsgBoxStyle.Question, MsgBoxResult.No)
        Return answer = MsgBoxResult.Yes AndAlso RequestTierChange(info.TierName, True, True)
    End Function

    ''' <summary>
    ''' The radio's data at its database version, read into a provider of the engine's tier. The
    ''' items the radio does not hold (the derived ones, which the read empties) start with their
    ''' initial records, as those a data file does not hold do.
    ''' </summary>
    Private Function ReadRadioData(radioVersion As String, reset As Boolean) As Iprovider
        Dim version As IversionInfo
        Try
            version = CurrentTierInfo.Version(radioVersion)
        Catch ex As Garteno.XpaPublicInterface.UnsupportedDBVersionException
            ITransMessage_MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
        Dim provider = NewProvider(TierName, version, String.Empty, String.Empty)
        Dim read = provider IsNot Nothing AndAlso Interrogation.RequestReadRadio(provider, reset)
        CurrentProvider.Initialise(Me)
        If Not read Then
            Return Nothing
        End If
        For Each partition As IdbPartition In provider.colPartitions
            For Each item As IdbItem In partition.Items
                Do While item.Derived AndAlso item.RecordCount < item.InitialRecords
                    item.AddRecord()
                Loop
            Next
        Next
        Return provider
    End Function

    Private mstrRadioVersion As String = String.Empty

    ''' <summary>
    ''' Reads the radio into the engine's data, brought to the tier's version.
    ''' </summary>
    Private Function RequestReadRadio(Optional reset As Boolean = True, Optional UpdateRadioInfo As Boolean = True) As Boolean Implements Itransformer.RequestReadRadio
        Dim info = Connect(False)
        If info Is Nothing Then
            Return False
        End If
        If UpdateRadioInfo Then
            RaiseEvent ReportRadioInfo(Me, New EventArgs(Of IRadioInfo)(info))
        End If
        If mobjTier Is Nothing OrElse Not RadioMatchesTier(info) Then
            Interrogation.ResetRadio(True)
            Return False
        End If
        mstrRadioVersion = NormaliseVersion(info.SingleProgrammingVersion)
        Dim radioData = ReadRadioData(mstrRadioVersion, reset)
        Dim provider = If(radioData Is Nothing, Nothing, ConvertProvider(radioData, mstrRadioVersion, TierVersion))
        If provider Is Nothing Then
            Return False
        End If
        SetTier(mobjTier, provider)
        CurrentTierInfo.TierHasDefaults = False
        Return True
    End Function

    ''' <summary>
    ''' Programs the radio: it must be of the engine's tier, the tier must allow it (AllowedToProgram,
    ''' then the pre-program checks against the radio's data read first); the data is brought to the
    ''' radio's database version and written.
    ''' </summary>
    Private Function RequestProgramRadio(parameters As ProgrammingParameters) As Boolean Implements Itransformer.RequestProgramRadio
        If mobjTier Is Nothing Then
            Return False
        End If
        Dim info = Connect(True)
        If info Is Nothing Then
            Return False
        End If
        RaiseEvent ReportRadioInfo(Me, New EventArgs(Of IRadioInfo)(info))
        If info.TierName <> TierName Then
            RaiseDialog(String.Format(Resources.TheRadioConnectedDoesNotMatchTheRadioModelCurrentlySelectedInTheProgrammingApplication_Tk0_DoYouWa, info.TierName),
                        MsgBoxStyle.YesNo Or MsgBoxStyle.Question, MsgBoxResult.No)
            Interrogation.ResetRadio(True)
            Return False
        End If
        Dim onlyProtected As Boolean
        Boolean.TryParse(GetSetting("OnlyProgramProtectedRadios"), onlyProtected)
        If onlyProtected AndAlso Not info.ReadWriteProtectionEnabled Then
            ITransMessage_MsgBox(Resources.ReadWriteProtectionNotEnabled, MsgBoxStyle.Exclamation)
            Interrogation.ResetRadio(True)
            Return False
        End If
        Dim radioVersion = NormaliseVersion(info.SingleProgrammingVersion)
        Dim radioData = ReadRadioData(radioVersion, False)
        If radioData Is Nothing OrElse
           Not mobjTier.Validator.AllowedToProgram(mobjTier, Function() radioData, AddressOf RadioItems) OrElse
           Not mobjValidator.PreProgramValidation(DirectCast(radioData, IProviderReader(Of IPartitionReader)), info) Then
            Interrogation.ResetRadio(True)
            Return False
        End If
        Dim data = ConvertProvider(CurrentProvider, TierVersion, radioVersion)
        If data Is Nothing Then
            Interrogation.ResetRadio(True)
            Return False
        End If
        Dim shown = PrepareWrite(data)
        Dim programmed = Interrogation.RequestProgramRadio(data, radioData, parameters)
        RestoreAfterWrite(shown)
        Return programmed
    End Function

    ''' <summary>
    ''' The items of the radio with these numbers, read into provider.
    ''' </summary>
    Private Function RadioItems(provider As Iprovider, itemNumbers As IEnumerable(Of Integer)) As Dictionary(Of Integer, IdbItem)
        Dim items As New Dictionary(Of Integer, IdbItem)
        For Each number In itemNumbers
            If provider.Items.Exists(number) AndAlso Interrogation.ReadItem(provider, provider.Items(number)) Then
                items.Add(number, provider.Items(number))
            End If
        Next
        Return items
    End Function

    ''' <summary>
    ''' Interrogates the radio and makes its tier the engine's, with the radio's band.
    ''' </summary>
    Private Function ReadRadioTierAndBand(reset As Boolean) As Boolean Implements Itransformer.ReadRadioTierAndBand
        Dim info = Interrogation.RequestInterrogateRadio()
        If Not info.InterrogationSuccessful Then
            Return False
        End If
        info.RectifyConfigData(True)
        RaiseEvent ReportRadioInfo(Me, New EventArgs(Of IRadioInfo)(info))
        If info.TierName <> TierName AndAlso Not RequestTierChange(info.TierName, True, True) Then
            Return False
        End If
        If reset Then
            Interrogation.ResetRadio(True)
        End If
        Return Not DoesFieldExist("Band_t9k") OrElse SetValueByUIID("Band_t9k", info.BandValue, 1, True, False, True)
    End Function

    ''' <summary>
    ''' Reads the radio, then saves its data at the radio's own database version.
    ''' </summary>
    Private Function ReadRadioAndSaveAtRadioVersion(reset As Boolean, filePath As String) As Boolean Implements Itransformer.ReadRadioAndSaveAtRadioVersion
        Return RequestReadRadio(reset, True) AndAlso SaveData(filePath, String.Empty, mstrRadioVersion, String.Empty, True)
    End Function

    Private Function ResetRadio(force As Boolean) As Boolean Implements Itransformer.ResetRadio
        Return Interrogation.ResetRadio(force)
    End Function

    Private Function GetFrequencyBandName() As String Implements Itransformer.GetFrequencyBandName
        Return If(mobjTier Is Nothing, String.Empty, mobjTier.ProviderOwner.GetBandDesc(CurrentProvider))
    End Function

    Private Sub CancelAsyncCmd() Implements Itransformer.CancelAsyncCmd
        If mobjInterrogation IsNot Nothing Then
            mobjInterrogation.CancelAsyncCmd()
        End If
    End Sub

#End Region

#Region "Feature licences"

    Private ReadOnly Property SfeProcessor As SfeProcessor Implements Itransformer.SfeProcessor
        Get
            Return mobjSfeProcessor
        End Get
    End Property

    ''' <summary>
    ''' The codes of the tier's features, as the radio's licence read takes them ("10,11").
    ''' </summary>
    Private Function FeatureCodes() As String
        Return String.Join(",", TierFeatures().Select(Function(f) f.FeatureCode.ToString()))
    End Function

    ''' <summary>
    ''' Reads the licence codes of the tier's features from the radio ("code,licence,x" each);
    ''' the radio's model and serial number come back too. -1 when the radio does not answer.
    ''' </summary>
    Private Function ReadFLC(ByRef radioModel As String, ByRef serialNumber As String, ByRef featureCodeResults As String) As Integer Implements Itransformer.ReadFLC
        Dim info = InterrogateRadio(False)
        If info Is Nothing Then
            Return -1
        End If
        radioModel = info.RadioModel
        Return Interrogation.ReadFLC(FeatureCodes(), featureCodeResults, False, False, CurrentProvider, serialNumber)
    End Function

    ''' <summary>
    ''' The tier's features that the radio holds an enabling licence for (a licence code with an
    ''' odd sequence number). The licence code's format is not known to this program, so a code
    ''' read is never taken as enabling; Nothing when the radio does not answer.
    ''' </summary>
    Friend Function EnabledFeatures(ByRef serialNumber As Integer) As IEnumerable(Of SoftwareFeatureEnabler)
        Dim model = String.Empty, serial = String.Empty, results = String.Empty
        If Not TierFeatures().Any() Then
            ' A tier without features has no licence to read: the radio only tells its serial number.
            Dim info = InterrogateRadio(False)
            If info Is Nothing Then
                Return Nothing
            End If
            serialNumber = info.SerialNumber
            Return New SoftwareFeatureEnabler() {}
        End If
        If ReadFLC(model, serial, results) < 0 Then
            Return Nothing
        End If
        Integer.TryParse(serial, serialNumber)
        Dim values = If(results, String.Empty).Split(","c)
        Dim enabled As New List(Of SoftwareFeatureEnabler)
        For index = 0 To values.Length - 3 Step 3
            Dim code As Integer
            If Integer.TryParse(values(index), code) AndAlso LicenceEnables(values(index + 1)) Then
                enabled.AddRange(TierFeatures().Where(Function(f) f.FeatureCode = code))
            End If
        Next
        Return enabled
    End Function

    Private Shared Function LicenceEnables(licence As String) As Boolean
        If String.IsNullOrEmpty(licence) Then
            Return False
        End If
        Try
            Return SoftwareFeatureEnabler.SFESequenceNumberOf(licence) Mod 2 = 1
        Catch ex As NotSupportedException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends the licence to the radio's device of serialNumber (its first device for 0).
    ''' </summary>
    Private Function EnableFeature(featureLicenceCodeBinary As String, serialNumber As Integer, ByRef deviceId As Integer) As ValidationResult Implements Itransformer.EnableFeature
        If serialNumber <> 0 AndAlso CurrentProvider IsNot Nothing Then
            deviceId = Interrogation.FindDeviceIdForSerialNumber(CurrentProvider, serialNumber)
            If deviceId < 0 Then
                Return ValidationResult.Failure(Resources.SFE_SerialNumberFailure)
            End If
        End If
        Return SfeResult(Interrogation.EnableFeature(featureLicenceCodeBinary, deviceId, True), Resources.SFE_ActivateSuccess)
    End Function

    Private Function DisableFeature(hexFeatureCode As String, ByRef featureLicenceCode As String, deviceId As Integer) As ValidationResult Implements Itransformer.DisableFeature
        Return SfeResult(Interrogation.DisableFeature(hexFeatureCode, featureLicenceCode, deviceId), Resources.SFE_FeatureDeactivated)
    End Function

    ''' <summary>
    ''' The radio's answer to a licence: 0 done, -1 no answer (the link has told the user why).
    ''' </summary>
    Private Shared Function SfeResult(status As Integer, success As String) As ValidationResult
        Select Case status
            Case 0
                Return New ValidationResult(True, success)
            Case -1
                Return ValidationResult.Failure(Resources.SFE_UnknownError)
            Case Else
                Return ValidationResult.Failure(Resources.SFE_InvalidLicenceKey)
        End Select
    End Function

    Private Function GetEnableFeatureCommand(featureLicenceCode As String) As String Implements Itransformer.GetEnableFeatureCommand
        Return Interrogation.GetEnableFeatureCommand(featureLicenceCode)
    End Function

#End Region

#Region "Trunking keys"

    ' No trunking key (the hardware key that unlocks trunked profiles) can be attached here: none
    ' is connected, none matches, nothing is allowed by one and no count can be taken from one.

    Private Function GetConnectedTrunkingKeysInformation() As DataTable Implements Itransformer.GetConnectedTrunkingKeysInformation
        Dim keys As New DataTable()
        keys.Columns.Add(Resources.KeyName)
        keys.Columns.Add(Resources.Serial)
        Return keys
    End Function

    Private Function HaveDuplicateKeysBeenDetected() As Boolean Implements Itransformer.HaveDuplicateKeysBeenDetected
        Return False
    End Function

    Private Function IsLockedOutTrunkingKeyAttached() As Boolean Implements Itransformer.IsLockedOutTrunkingKeyAttached
        Return False
    End Function

    Private Function GetTrunkingKeyRestrictions(keySerialNumber As Long, uiid As String) As DataTable Implements Itransformer.GetTrunkingKeyRestrictions
        Dim restrictions As New DataTable()
        restrictions.Columns.Add(GetFieldLabel(uiid))
        Return restrictions
    End Function

    Private Function IsValidTrunkingKeyConnected(systemId As String, wacn As String, Optional keyType As Integer = 0) As Boolean Implements ITransMessage.IsValidTrunkingKeyConnected
        Return False
    End Function

    Private Function GetTypeOfMatchingTrunkingKey(systemId As String, wacn As String) As Integer Implements ITransMessage.GetTypeOfMatchingTrunkingKey
        Return 0
    End Function

    Private Function GetTrunkedSystemIds() As IEnumerable(Of String) Implements ITransMessage.GetTrunkedSystemIds
        Return Enumerable.Empty(Of String)()
    End Function

    Private Function GetTrunkedWacns(systemId As String) As IEnumerable(Of String) Implements ITransMessage.GetTrunkedWacns
        Return Enumerable.Empty(Of String)()
    End Function

    Private Function GetKeySerialNumberBySystemIDAndWacn(systemId As String, wacn As String) As UInteger Implements ITransMessage.GetKeySerialNumberBySystemIDAndWacn
        Return 0
    End Function

    Private Function GetValuesInRestrictedRange(uiid As String, systemId As String, wacn As String) As IEnumerable(Of Integer) Implements ITransMessage.GetValuesInRestrictedRange
        Return Enumerable.Empty(Of Integer)()
    End Function

    Private Function IsValueAllowedByTrunkingRestrictions(uiid As String, value As Integer, systemId As String, wacn As String) As Boolean Implements ITransMessage.IsValueAllowedByTrunkingRestrictions
        Return False
    End Function

    Private Function GetKeyNamesAndRemainingPrograms(keySerials As IEnumerable(Of UInteger)) As IEnumerable(Of KeyValuePair(Of String, Integer)) Implements ITransMessage.GetKeyNamesAndRemainingPrograms
        Return Enumerable.Empty(Of KeyValuePair(Of String, Integer))()
    End Function

    Private Function GetKeyNamesAndRemainingDays(keySerials As IEnumerable(Of UInteger)) As IEnumerable(Of KeyValuePair(Of String, Integer)) Implements ITransMessage.GetKeyNamesAndRemainingDays
        Return Enumerable.Empty(Of KeyValuePair(Of String, Integer))()
    End Function

    Private Function TryDecrementKeyCounts(keySerials As IEnumerable(Of UInteger), ByRef errorMessage As String) As Boolean Implements ITransMessage.TryDecrementKeyCounts
        errorMessage = Resources.PleaseMakeSureAValidTrunkingKeyIsConnectedAndTheValueForTheP25RadioIDIsWithinTheRanges
        Return False
    End Function

#End Region

End Class
