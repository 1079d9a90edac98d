Option Explicit On
Option Strict On
Option Infer On

Imports T8200
Imports TM9000.modTierSupport
Imports Garteno.XpaPublicInterface
Imports TerminalSupportSoftwareResources

Imports Types
Imports XpaCore

'============================================================================
''' <summary>
''' Class for Tm9000 Tier functionality
''' </summary>
Public Class clsTM9000Tier
    Implements Itier, IDisposable

     '--------------------------------------------------------------------
#Region "Construction And Destruction"
    ''' <summary>
    ''' Holds Me after Activate, or the owning tier after InitializeAsDelegate. It is Nothing
    ''' before either runs, and PostTransferProcessing hands it on.
    ''' </summary>
    Private _activeTier As Itier

    Private _delegateTier As Itier
    ''' <summary>
    ''' Replacing the delegate does not re-initialize the subcomponents. The tier validator
    ''' keeps the earlier delegate until Activate or InitializeAsDelegate runs again.
    ''' </summary>
    Friend Sub SetDelegateTier(delegateTier As Itier)
        _delegateTier = delegateTier
    End Sub

    ''' <summary>
    ''' A default instance exists from construction, so post-transfer calls work even if
    ''' SetPostTransferProcessing is never called.
    ''' </summary>
    Private _postTransferProcessing As TM9000PostTransferProcessing = New TM9000PostTransferProcessing()
    Friend Sub SetPostTransferProcessing(postTransferProccessing As TM9000PostTransferProcessing)
        _postTransferProcessing = postTransferProccessing
    End Sub


    Public Function Activate() As Boolean Implements Itier.Activate

        ' InitBandLimits has already run in Initialize. This only narrows the limits to the
        ' active tier's name, and it needs mobjTierInfo to be set.
        Call T9000.mod9000BandLimits.UpdateBandLimits(mobjTierInfo.TierName)

        ' Both subcomponents get this tier as primary and the delegate as fallback. They are
        ' set up before the delegate is told to act for this tier.
        mobjProvOwner.Initialize(Me, _delegateTier)
        mobjTierValidator.Initialize(Me, _delegateTier, mobjValidator)

        ' The delegate receives this tier's base validator, so the whole chain validates
        ' against the same Ivalidator.
        _delegateTier.InitializeAsDelegate(Me, mobjValidator)

        'If the tier has also a custom repeater name implemented, then
        'this needs to be reset from the defaults of fields to custom
        'names
        gobjLocalTier.ResetOnTierChange(Me)

        ' Set the active tier
        _activeTier = Me
        Return True
    End Function

    Public ReadOnly Property CurrentProvider() As Iprovider Implements Itier.CurrentProvider
        Get
            ' This throws NullReferenceException while CurrentTierInfo is Nothing, for example
            ' on a delegate whose tier info was never assigned.
            Return CurrentTierInfo.CurrentVersion.Provider
        End Get
    End Property

    Public Property CurrentTierInfo() As ItierInfo Implements Itier.CurrentTierInfo
        Get
            Return mobjTierInfo
        End Get
        Set(objNew As ItierInfo)
            mobjTierInfo = objNew
        End Set
    End Property

    Public Function Initialize(ByVal tierName As String, _
                               ByVal validator As Ivalidator, _
                               ByVal messenger As ITransMessage, _
                               ByVal tierRepository As ITierRepository, _
                               ByVal isDelegate As Boolean, _
                               ByVal primaryTier As String) As Boolean Implements Itier.Initialize

        mstrTierName = tierName
        mobjMsg = messenger
        T9000.mod9000BandLimits.InitBandLimits()

        ' Instantiate the subcomponents
        mobjProvOwner = New TM9000.clsTM9000ProvOwn
        mobjUserInterface = New XpaCore.TierUI(tierRepository.SourceDatPath)
        mobjTierValidator = New TM9000.clsTM9000TierValidator

        Dim tierToDelegate As String
        ' TM9480 delegates to TM9300 and every other primary tier name delegates to TM8200.
        ' The name is compared exactly, so "tm9480" would still get TM8200.
        tierToDelegate = If(primaryTier = "TM9480", "TM9300", "TM8200")

        _delegateTier = mobjMsg.CreateTier(tierToDelegate)
        ' The delegate is initialized with isDelegate True. In this class that flag skips
        ' reading providers, loading tier info, building the UI and activating.
        If Not _delegateTier.Initialize(tierToDelegate, validator, messenger, tierRepository, True, primaryTier) Then
            ' On failure the delegate is cleared before anything else is stored. mobjValidator
            ' and mobjTierInfo stay unset, and ProgIODefinitions stays Nothing.
            _delegateTier = Nothing
            Return False
        End If

        'Store the baseclass tier validator
        mobjValidator = validator

        'If we are being called as a Delegate then we do not have any of the remaining items to process
        If Not isDelegate Then
            ' Only the primary tier reads providers. If this fails, Initialize returns False
            ' before the UI or Activate runs.
            If Not tierRepository.ReadProviders() Then
                'If we failed to read the Providers we cannot continue
                Return False
            End If
            ' A delegate never sets its tier info here. Its CurrentTierInfo stays Nothing
            ' until the property is assigned, so CurrentProvider would throw for it.
            mobjTierInfo = tierRepository.TierInfo(mstrTierName)
        End If

        'Initialise the UI before any provider changes
        If Not isDelegate AndAlso Not mobjUserInterface.InitialiseUserInterface(Me) Then
            Return False
        End If


        ' Activate must run after mobjValidator and mobjTierInfo are set, because it passes
        ' the validator on and reads TierName. The ProgIO definitions are only created after
        ' this point, so they are still Nothing during Activate.
        If Not isDelegate Then
            ' Activate always returns True, so a primary tier that gets this far reports
            ' success.
            Initialize = Activate()
        Else
            Initialize = True
        End If
        'Prepare a new ProgIO for encoding the ProgIO string.
        mobjCurrentProgIO = New clsProgIODefs
    End Function

#End Region

    '--------------------------------------------------------------------
#Region "Public Interface"


    ''' <summary>
    ''' A new array is built on every read, so callers can change it without affecting other
    ''' callers.
    ''' </summary>
    Public ReadOnly Property UserInterfaceDatFiles As String() Implements Itier.UserInterfaceDatFiles
        Get
            Return New String() {"TM9000_UI_U.dat", "TP9000_UI_U.dat"}
        End Get
    End Property

    ''' <summary>
    '''  Initialize this Tier as a "Delegate"
    ''' </summary>
    Public Sub InitializeAsDelegate(ByVal objTier As Itier, _
                            ByVal objValidator As Ivalidator) _
                            Implements Itier.InitializeAsDelegate

        ' The owning tier is passed down unchanged, so every tier in the delegate chain works
        ' for the same primary tier. This tier's own stored validator is used, not
        ' objValidator.
        mobjProvOwner.Initialize(objTier, _delegateTier)
        mobjTierValidator.Initialize(objTier, _delegateTier, mobjValidator)
        ' The chain is walked one level at a time. Each delegate then forwards the call to its
        ' own delegate.
        _delegateTier.InitializeAsDelegate(objTier, mobjValidator)

        'If the tier has also a custom repeater name implemented, then
        'this needs to be reset from the defaults of fields to custom
        'names
        gobjLocalTier.ResetOnTierChange(objTier)

        ' Set the active tier
        _activeTier = objTier
    End Sub
    '--------------------------------------------------------------------
    Public ReadOnly Property Messenger() As ITransMessage Implements Itier.Messenger
        Get
            Return mobjMsg
        End Get
    End Property
    '--------------------------------------------------------------------
    Public ReadOnly Property ProgIODefinitions() As clsProgIODefs Implements Itier.ProgIODefinitions
        Get
            Return mobjCurrentProgIO
        End Get
    End Property
    '--------------------------------------------------------------------
    Public ReadOnly Property ProviderOwner() As IproviderOwner Implements Itier.ProviderOwner
        Get
            Return mobjProvOwner
        End Get
    End Property

    Public Sub PreparePostTransferProcessing(sourceTierInfo As ItierInfo, destTierInfo As ItierInfo) Implements Itier.PreparePostTransferProcessing
        ' The delegate prepares first, then this tier's own post-transfer step.
        _delegateTier.PreparePostTransferProcessing(sourceTierInfo, destTierInfo)
        _postTransferProcessing.PreparePostTransferProcessing(sourceTierInfo, destTierInfo)
    End Sub

    Public Function PostTransferProcessing(ByVal objSrcTierInfo As ItierInfo, _
                               ByVal objDestTierInfo As ItierInfo) As Boolean _
                               Implements Itier.PostTransferProcessing

        'Delegate the call to the assoicated TM8200 Tier
        If _delegateTier.PostTransferProcessing(objSrcTierInfo, objDestTierInfo) Then
            ' The TM9000 post-processing runs only after the delegate succeeds. If the
            ' delegate fails, this step is skipped and False is returned.
            _postTransferProcessing.PostProcessTransferredTier(objSrcTierInfo, objDestTierInfo, _activeTier)
            Return True
        Else
            Return False
        End If
    End Function
    '--------------------------------------------------------------------
    Public ReadOnly Property UserInterface() As ItierUserInterface Implements Itier.UserInterface
        Get
            Return mobjUserInterface
        End Get
    End Property
    '--------------------------------------------------------------------
    Public ReadOnly Property Validator() As ItierValidator Implements Itier.Validator
        Get
            Return mobjTierValidator
        End Get
    End Property
    '--------------------------------------------------------------------
    Public Property TierName() As String Implements Itier.TierName
        Get
            Return mstrTierName
        End Get
        Set(ByVal strNew As String)
            mstrTierName = strNew
        End Set
    End Property
    '--------------------------------------------------------------------


    Public Function GenerateQuickRefCard(ByVal strPath As String, _
        Optional ByVal lngTierDeviceID As Integer = 0) As Boolean Implements Itier.GenerateQuickRefCard

        'Wrapper function for generating the quick reference card
        'by calling the relevant Generate function from the correct
        'module

        Dim qrc As New TM9000QuickReferenceCard()
        ' This passes the zero value of the PortableType enumeration.
        Dim pType As PortableType = CType(0, PortableType)
        ' The default lngTierDeviceID of 0 is passed through as DeviceId 0.
        Return qrc.Generate(Me, strPath, CType(lngTierDeviceID, DeviceId), pType)
    End Function

    Public Function TierByMappingID(lngDataType As Integer) _
        As Itier _
        Implements Itier.TierByMappingID

        ' This tier answers for mapping IDs 700 to 799 inclusive. For example, 750 returns Me,
        ' while 699 or 800 go to the delegate, which resolves them further down the chain.
        Select Case lngDataType
            'TM9000 Tier owns range 700 - 799 in Data.Mapping file
            Case 700 To 799
                Return Me
            Case Else
                Return _delegateTier.TierByMappingID(lngDataType)
        End Select
    End Function

    Public Sub ResetProgIOStrings()
        ' This invalidates the shared ProgIO state on gobjLocalTier, not mobjCurrentProgIO.
        gobjLocalTier.ProgIO.InvalidateState()
    End Sub

    '--------------------------------------------------------------------
#End Region

    '--------------------------------------------------------------------
#Region "Private Constructs"

    Private mobjProvOwner As IproviderOwner ' Provider Management object

    Private mobjUserInterface As ItierUserInterface ' The user interface for this tier
    Private mobjTierValidator As ItierValidator ' Tier specific validation.
    Private mstrTierName As String = String.Empty
    Private mobjMsg As ITransMessage ' Messaging between the different layers of XPA.
    Private mobjValidator As Ivalidator
    '--------------------------------------------------------------------
    Private mobjTierInfo As ItierInfo

    Private mobjCurrentProgIO As clsProgIODefs


#End Region

    '==========================================================================
#Region "IDisposable Support"

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)

        ' A second Dispose call does nothing.
        If Not disposedValue Then

            If disposing Then
                ' The delegate is disposed before the band limits are released. DirectCast
                ' throws InvalidCastException if the delegate does not implement IDisposable.
                If Not _delegateTier Is Nothing Then
                    DirectCast(_delegateTier, IDisposable).Dispose()
                    _delegateTier = Nothing
                End If

                'Release the band limits
                T9000.mod9000BandLimits.DisposeBandLimits()

                ' Shared local tier support is reset only on an explicit Dispose, not when
                ' disposing is False.
                ResetLocalTierSupport()
            End If

        End If
        ' The flag is set even when disposing is False, so a later Dispose(True) will not
        ' release anything.
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    Private disposedValue As Boolean = False ' To detect redundant calls

#End Region

End Class

'==========================================================================
''' <summary>
''' Class used to Implement the Itiervalidator Interface.
''' </summary>
Public Class clsTM9000TierValidator
    Implements Types.ItierValidator

    '----------------------------------------------------------------------
#Region "Interface"

    Private _validator As Ivalidator
    Private _primaryTier As Itier
    Private _delegateTier As Itier

    ''' <summary>
    ''' This is called again on every Activate or InitializeAsDelegate. Each time it replaces
    ''' the cached tiers and validator.
    ''' </summary>
    Public Sub Initialize(ByVal tier As Itier, _
                          ByVal delegateTier As Types.Itier, _
                          ByVal validator As Ivalidator) Implements Types.ItierValidator.Initialize
        _primaryTier = tier
        _delegateTier = delegateTier
        _validator = validator      'We cache this for access by all child validation methods
    End Sub

#Region "Validation Interface to Classic code"

    ''' <summary>
    ''' For tri-mode tiers, the delegate's final validation runs first. If it fails, the TM9000
    ''' rules are not run.
    ''' </summary>
    Public Function RunFinalValidation() As Boolean Implements Types.ItierValidator.RunFinalValidation
        'Refer Tier Validation Design
        If XpaCore.CommonGlobals.IsTriModeProgTier(_primaryTier.CurrentTierInfo.TierName) Then
            If _delegateTier.Validator.RunFinalValidation = False Then Return False
        End If

        Return modvalTM9000FinalValidation.RunFinalValidation(_primaryTier)
    End Function

    Public Function PermissionToOpenFormByFormName(ByVal formName As String) As Boolean Implements Types.ItierValidator.PermissionToOpenFormByFormName
        Return modvalTM9000PermitOpenForm.PermissionToOpenFormByFormName(formName, _primaryTier)
    End Function

    Public Function ExecuteByTriggerID(ByVal triggerID As String, ByVal recordNumber As Integer, ParamArray arguments As Object()) As Boolean Implements Types.ItierValidator.ExecuteByTriggerID
        Return modvalTM9000Trigger.ExecuteByTriggerID(triggerID, recordNumber, _primaryTier, _delegateTier, arguments)
    End Function

    ''' <summary>
    ''' Forces the passed in uiField to refresh by writing its current value over the top of itself
    ''' </summary>
    ''' <param name="uiField">The UI Field to refresh</param>
    ''' <param name="recordNumber">The record to refresh</param>
    Private Sub ForceUpdateUiField(ByVal uiField As IdbField, ByVal recordNumber As Integer)
        ' Calling ValueLong setter to trigger the FieldValidations.
        uiField.ValueLong(recordNumber) = uiField.ValueLong(recordNumber)
    End Sub

    Public Sub FieldValidated(ByVal uiid As String, ByVal oldValue As Object, ByVal recordNumber As Integer) Implements ItierValidator.FieldValidated
        ' IDs are compared upper-case, so matching ignores case. A Nothing uiid throws here.
        Select Case uiid.ToUpper()
            ' Only Case Else and the explicit forwarding cases reach the delegate. A new case
            ' added here stops the delegate's validation for that ID unless it forwards the
            ' call too.
            Case "DSDBM_VIRTUAL_TG_FAILSOFT_ZONE"
                gobjLocalTier.TalkGroups.OnFailsoftZoneChanged(_primaryTier, recordNumber)

            Case "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"
                gobjLocalTier.TrunkedNetwork.OnDynamicRegroupingZoneChanged(_primaryTier, CStr(oldValue), recordNumber)

            Case "EMERGENCYENABLED", "EMCHANNELTYPE"
                ' The zone is refreshed before the channel number, because the channel number
                ' is revalidated against the zone. If the setter raises FieldValidated, the
                ' zone write also reaches the DSDBM_53_ZONE_ID case below.
                ForceUpdateUiField(_primaryTier.CurrentProvider.Items.Item(53).Fields.Item("DSDBM_53_ZONE_ID"), recordNumber)
                ForceUpdateUiField(_primaryTier.CurrentProvider.Items.Item(53).Fields.Item("DSDBM_53_CHANNEL_NUMBER"), recordNumber)

            Case "DSDBM_53_ZONE_ID"
                ForceUpdateUiField(_primaryTier.CurrentProvider.Items.Item(53).Fields.Item("DSDBM_53_CHANNEL_NUMBER"), recordNumber)

            Case "DSDBM_3WAY_SCANNING_ZONEID"
                gobjLocalTier.ThreeWaySelectors.OnChange3WayScanningZone(_primaryTier.CurrentProvider, recordNumber)

            Case "SCANTYPE_T9K"
                gobjLocalTier.ScanGroups.ScanTypeValidated(_primaryTier, CInt(oldValue), recordNumber)

            Case "DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID", _
                 "DSDBM_PRIORITY_1CHANNEL_ZONE_ID", _
                 "DSDBM_PRIORITY_2CHANNEL_ZONE_ID"
                gobjLocalTier.ScanGroups.UpdateGroupMemberRefsOnZoneChange(_primaryTier, uiid, recordNumber)

            Case "DSDBM_NETWORK_MODULATION_TYPE"
                gobjLocalTier.ChannelProfile.UpdateProceedToTalkTone(_primaryTier, recordNumber)
                gobjLocalTier.ChannelProfile.ResetReportingFormatIfRequired(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumber)
                gobjLocalTier.ChannelProfile.ResetSquelchDetectTypeIfRequired(_primaryTier, recordNumber)

            Case "DSDBM_APCO_DUAL_TX_MODE", "DSDBM_NETWORK_PACKET_DATA_SERVICES"
                gobjLocalTier.ChannelProfile.ResetReportingFormatIfRequired(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumber)

            Case "DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION"
                gobjLocalTier.Encryption.ClearApplyProperKeyDetectWhenEncryptionDisabledIfRequired(_primaryTier.CurrentProvider, recordNumber)

            Case "DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER"
                gobjLocalTier.ScanGroups.InZoneScanMemberChanged(_primaryTier, CType(oldValue, pcapps_controlStatus_t), recordNumber)

            Case "DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL"
                gobjLocalTier.MenuEdit.SetCustomRepeaterToggleMenuString(_primaryTier)

            Case "DSDBM_CUSTOM_REPEATER_LABEL"
                gobjLocalTier.MenuEdit.SetCustomRepeaterMenuStrings(_primaryTier)
                ' Local menu strings are updated before the delegate's handling of the same
                ' field.
                _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber)

            Case "DSDBM_NETWORK_REPEATER_DCA_MODE"
                gobjLocalTier.RepeaterNetwork.DcaModeValidated(_primaryTier.CurrentProvider, recordNumber)

            Case "DSDBM_GROUP_CHANNEL_ZONE_ID", "DSDBM_GROUP_CHANNEL_NR"
                gobjLocalTier.ScanGroups.UpdateMemberType(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumber)

                'Update ALL 9K Group/Member TabbedView child channel sent to Current Scan Group #
                Dim currScanGroup As Integer = _primaryTier.CurrentProvider.Items(1107).Fields("CurrentScanGroup").ValueLong(1)
                ForceUpdateUiField(_primaryTier.CurrentProvider.Items(16).Fields("Priority1ChannelUI"), currScanGroup)
                ForceUpdateUiField(_primaryTier.CurrentProvider.Items(16).Fields("DSDBM_PRIORITY_1CHANNEL_ZONE_ID"), currScanGroup)

                ForceUpdateUiField(_primaryTier.CurrentProvider.Items(16).Fields("Priority2ChannelUI"), currScanGroup)
                ForceUpdateUiField(_primaryTier.CurrentProvider.Items(16).Fields("DSDBM_PRIORITY_2CHANNEL_ZONE_ID"), currScanGroup)

                ForceUpdateUiField(_primaryTier.CurrentProvider.Items(16).Fields("ScanPresetTxChannelUI"), currScanGroup)
                ForceUpdateUiField(_primaryTier.CurrentProvider.Items(16).Fields("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID"), currScanGroup)

            Case "DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI"
                gobjLocalTier.RepeaterNetwork.FormatRepeaterChannelFrequencies(_primaryTier.CurrentProvider, recordNumber)

            Case "CHANNELNETWORKID_T9K"
                gobjLocalTier.ScanGroups.OnChangeChannelProfileId(_primaryTier.CurrentProvider, recordNumber)

            Case "SIGNALLINGTYPE"
                ' The delegate validates the signalling type before the TM9000 channel profile
                ' reacts to it.
                _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber)
                gobjLocalTier.ChannelProfile.OnSignallingTypeValidated(_primaryTier, recordNumber)

            Case "FUNCTIONKEY1", "FUNCTIONKEY2", "FUNCTIONKEY3", "FUNCTIONKEY4", "FUNCTIONKEY5", "FUNCTIONKEY6"
                ' Function keys are not per record, so recordNumber is not passed on.
                gobjLocalTier.KeySettings.OnFunctionKeyActionValidated(_primaryTier, _delegateTier, uiid, CInt(oldValue))

            Case "DSDBM_APCO_MENU_ENABLED"
                ' The delegate handles the menu flag first, then the TM9000 menu update uses
                ' the old value.
                _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber)
                gobjLocalTier.MenuEdit.OnMenuItemValidatedByRecordNumber(_primaryTier, recordNumber, CType(oldValue, dsdbm_enable_t))

            Case "DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX"
                Dim alternatenac = _primaryTier.CurrentProvider.Items(230).Fields("DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX")
                ' The value is left-padded to three characters, so "A" becomes "00A". Strings
                ' of three or more characters are unchanged, so repeated validation leaves the
                ' value stable.
                alternatenac.ValueString(recordNumber) = alternatenac.ValueString(recordNumber).PadLeft(3, "0"c)

            Case "DSDBM_NETWORK_GPS_REPORTING_FORMAT"
                gobjLocalTier.ChannelProfile.OnGpsReportingFormatValidated(_primaryTier.CurrentProvider, _primaryTier.Messenger)

            Case "DSDBM_GPS_SEND_NMEA_OVER_UDP_IP"
                gobjLocalTier.ChannelProfile.ResetAllProfilesReportingFormatIfRequired(_primaryTier.CurrentProvider, _primaryTier.Messenger)

            Case "DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED"
                gobjLocalTier.Emergency.OnManualResponseValidated(_primaryTier, recordNumber)

            Case "DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI"
                gobjLocalTier.Channels.FormatFrequencykHz(_primaryTier.CurrentProvider, uiid, recordNumber)

            Case "DSDBM_CURRENT_CONTROL_CHANNEL_LIST_RECORD"
                gobjLocalTier.ControlChannelLists.OnControlChannelListChanged(_primaryTier)

            Case "DSDBM_APCO_CC_CHANNEL_TYPE_UI"
                gobjLocalTier.ControlChannelLists.OnControlChannelTypeChanged(_primaryTier, recordNumber)

            Case Else
                'Call delegate to run primary assoicated validation
                _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber)
        End Select

    End Sub


    ''' <summary>
    ''' The validator is created on first use and reused by both pre-program validation and
    ''' GetRequiredFeatures.
    ''' </summary>
    Private ReadOnly Property TM9000PreProgramValidator As TM9000PreProgramValidation
        Get
            If _tm9000PreProgramValidation Is Nothing Then
                _tm9000PreProgramValidation = New TM9000PreProgramValidation()
            End If
            Return _tm9000PreProgramValidation
        End Get
    End Property
    Private _tm9000PreProgramValidation As TM9000PreProgramValidation

    ''' <summary>
    ''' Tri-mode tiers run the delegate's pre-program checks first. If those fail, the TM9000
    ''' checks are skipped.
    ''' </summary>
    Public Function RunPreProgramValidation(ByVal targetProvider As IProviderReader(Of IPartitionReader), ByVal targetRadioInfo As IRadioInfo) As Boolean Implements ItierValidator.RunPreProgramValidation
        ' For TP Tiers, also all non-TP specific things for TM Tiers must be validated
        If XpaCore.CommonGlobals.IsTriModeProgTier(_primaryTier.CurrentTierInfo.TierName) AndAlso
           Not _delegateTier.Validator.RunPreProgramValidation(targetProvider, targetRadioInfo) Then
            Return False
        End If

        Return TM9000PreProgramValidator.RunPreProgramValidation(_primaryTier, targetProvider, targetRadioInfo)
    End Function

    Public Function GetRequiredFeatures() As IEnumerable(Of Garteno.XpaPublicInterface.IFeature) Implements Types.ItierValidator.GetRequiredFeatures
        Return TM9000PreProgramValidator.GetRequiredFeatures(_primaryTier)
    End Function

    Public Function ValidatingByUIID(ByVal uiid As String, ByRef value As Object, ByVal recordNr As Integer) As Boolean Implements Types.ItierValidator.ValidatingByUIID
        Return modvalTM9000FieldValidation.ValidatingByUIID(uiid, value, recordNr, _primaryTier, _delegateTier)
    End Function

    Public Function AddRecord(ByVal itemNumber As Integer, ByVal recordCount As Integer) As Boolean Implements Types.ItierValidator.AddRecord
        Return modvalTM9000AddRecord.AddRecord(itemNumber, recordCount, _primaryTier, _delegateTier)
    End Function

    Public Function DeleteRecords(ByVal itemNumber As Integer, ByVal recordNumbers As System.Collections.Generic.IEnumerable(Of Integer)) As Boolean Implements Types.ItierValidator.DeleteRecords
        Return modvalTM9000DeleteRecord.DeleteRecords(itemNumber, recordNumbers, _primaryTier, _delegateTier)
    End Function

    Public Function GetEnabledStatebyUIID(ByVal uiid As String, Optional ByVal recordNumber As Integer = 1) As Boolean Implements Types.ItierValidator.GetEnabledStatebyUIID
        Return modvalTM9000FieldEnabled.GetEnabledStateByUIID(_primaryTier, _delegateTier, uiid, recordNumber)
    End Function

    ''' <summary>
    ''' Focus handling is left entirely to the delegate.
    ''' </summary>
    Public Function EnterFocusByUIID(ByVal uiid As String, ByVal value As Object, ByVal recordNumber As Integer) As Boolean Implements Types.ItierValidator.EnterFocusByUIID
        Return _delegateTier.Validator.EnterFocusByUIID(uiid, value, recordNumber)
    End Function

    Public Function ExitFocusByUIID(ByVal uiid As String, ByVal value As Object, ByVal recordNumber As Integer) As Boolean Implements Types.ItierValidator.ExitFocusByUIID
        Return _delegateTier.Validator.ExitFocusByUIID(uiid, value, recordNumber)
    End Function

    Public Property Validator() As Ivalidator Implements Types.ItierValidator.Validator
        Get
            Return _validator
        End Get
        Set(ByVal objNewValidator As Ivalidator)
            _validator = objNewValidator
        End Set
    End Property

    ''' <summary>
    ''' The screens' grids take their room from the delegate.
    ''' </summary>
    Public Function HowManyRowsCanBeAddedToGrid(ByVal gridId As String) As Integer Implements ItierValidator.HowManyRowsCanBeAddedToGrid
        Return _delegateTier.Validator.HowManyRowsCanBeAddedToGrid(gridId)
    End Function

    Public Sub AddSideEffect(ByVal sideEffect As Action) Implements ItierValidator.AddSideEffect
        _validator.AddSideEffect(sideEffect)
    End Sub

#End Region

#Region "Implements the Tier Application Interface"

    Public Function FormValidationByFormName(ByVal formName As String, _
                            Optional ByVal closingForm As Boolean = True, _
                            Optional ByVal isParentNavigatorChange As Boolean = False) As Boolean Implements Types.ItierValidator.FormValidationByFormName
        Return modvalTM9000FormValidation.FormValidationByFormName(formName, _primaryTier, _delegateTier, closingForm, isParentNavigatorChange)
    End Function

    ''' <summary>
    ''' This works on the tier argument, not the cached primary tier. If every trunking profile
    ''' already has a valid key, the radio is never read.
    ''' </summary>
    Public Function AllowedToProgram(tier As Itier, providerFunc As Func(Of Iprovider), getRadioItemsByItemNumbers As Func(Of Iprovider, IEnumerable(Of Integer), Dictionary(Of Integer, IdbItem))) As Boolean _
            Implements ItierValidator.AllowedToProgram
        If Not gobjLocalTier.ChannelProfile.CheckTrunkingProfilesHaveValidKey(tier) Then
            Dim gobjRadioProvider As Iprovider = Nothing

            Try
                ' Only UnsupportedDBVersionException and ArgumentException are treated as an
                ' unreadable radio. Any other exception reaches the caller.
                gobjRadioProvider = providerFunc.Invoke
                ' Cannot check for Trunking Profile validity in TM9000 with Unsupported DB Version
            Catch exFail As UnsupportedDBVersionException
                gobjRadioProvider = Nothing
            Catch exFail As System.ArgumentException
                gobjRadioProvider = Nothing
            End Try

            ' Task restricted to program channel profiles in this scenario
            If gobjRadioProvider Is Nothing Then
                ' With no radio provider, the profiles cannot be compared with the radio, so
                ' programming is refused after the message.
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotProgramRadioDueToTaskRestrictions, MsgBoxStyle.Exclamation)
                Return False
            End If
            ' These are the radio items needed to compare trunking profiles. They are looked
            ' up by number, so their order in the array does not matter.
            Const MAX_RADIO_ITEMS_COUNT As Integer = 7
            Dim RADIO_ITEM_NUMBERS(MAX_RADIO_ITEMS_COUNT - 1) As Integer
            RADIO_ITEM_NUMBERS(0) = 21
            RADIO_ITEM_NUMBERS(1) = 200
            RADIO_ITEM_NUMBERS(2) = 230
            RADIO_ITEM_NUMBERS(3) = 202
            RADIO_ITEM_NUMBERS(4) = 231
            RADIO_ITEM_NUMBERS(5) = 232
            RADIO_ITEM_NUMBERS(6) = 229

            Dim radioItemsMapByNumber As Dictionary(Of Integer, IdbItem) = getRadioItemsByItemNumbers.Invoke(gobjRadioProvider, RADIO_ITEM_NUMBERS)
            If radioItemsMapByNumber Is Nothing Then
                Return False    ' errors in GetDbItemOrDbTemplate message can be displayed inside the callback
            End If
            ' Each of the seven numbers must be a key in the returned map, or the indexer
            ' throws KeyNotFoundException.
            Dim radioChanProfileItemTemplate As IdbItem = radioItemsMapByNumber(21)
            Dim radioNetworkReceiveItemTemplate As IdbItem = radioItemsMapByNumber(200)
            Dim radioTrunkedNetItemTemplate As IdbItem = radioItemsMapByNumber(230)
            Dim radioNetworkSendItemTemplate As IdbItem = radioItemsMapByNumber(202)
            Dim radioPscAdjItemTemplate As IdbItem = radioItemsMapByNumber(231)
            Dim radioPscFailItemTemplate As IdbItem = radioItemsMapByNumber(232)
            Dim radioSystemBaseItemTemplate As IdbItem = radioItemsMapByNumber(229)

            ' Programming is allowed only if each profile without a valid key matches the
            ' radio's existing data.
            If Not gobjLocalTier.ChannelProfile.CheckTrunkingProfilesHaveValidKeyOrAreIdenticalToRadio(tier,
                gobjRadioProvider,
                radioChanProfileItemTemplate,
                radioNetworkReceiveItemTemplate,
                radioTrunkedNetItemTemplate,
                radioNetworkSendItemTemplate,
                radioPscAdjItemTemplate,
                radioPscFailItemTemplate,
                radioSystemBaseItemTemplate) Then
                Return False
            End If
        End If

        Return True
    End Function

#End Region

#End Region
End Class
