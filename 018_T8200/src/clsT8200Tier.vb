Imports Types
Imports XpaCore
Imports Garteno.XpaPublicInterface

''' <summary>
''' Tier for the T8200. It handles its own data-type range and validation, and forwards everything
''' else to a "TM8100" tier that it creates and owns.
''' </summary>
Public Class clsT8200Tier
    Implements Types.Itier, IDisposable

    ''' <summary>
    ''' The tier all unhandled work is forwarded to. It is Nothing after a failed Initialize or
    ''' after Dispose.
    ''' </summary>
    Private _delegateTier As Itier

#Region " Local Variables "
    Private mobjProvOwner As IproviderOwner
    Private mobjUserInterface As ItierUserInterface
    Private mobjTierValidator As ItierValidator
    Private mstrTierName As String = String.Empty
    Private mobjMsg As ITransMessage
    Private mobjTierInfo As ItierInfo
    Private mobjValidator As Ivalidator
    Private mobjCurrentProgIO As clsProgIODefs
#End Region

#Region " Constructors "

#End Region

#Region " Authority Management "
    ''' <summary>
    ''' Order matters here. The provider owner and validator need the delegate, and the delegate is
    ''' then told that this tier is the primary. CurrentTierInfo must already be set, otherwise the
    ''' first line throws.
    ''' </summary>
    Public Function Activate() As Boolean Implements Itier.Activate
        UpdateBandLimits(mobjTierInfo.TierName)
        mobjProvOwner.Initialize(Me, _delegateTier)
        mobjTierValidator.Initialize(Me, _delegateTier, mobjValidator)
        _delegateTier.InitializeAsDelegate(Me, mobjValidator)
        gobjLocalTier.ResetOnTierChange()
        Return True
    End Function

    Public ReadOnly Property CurrentProvider() As Iprovider Implements Itier.CurrentProvider
        Get
            ' Throws if CurrentTierInfo has not been set, which Initialize does only for a primary
            ' tier.
            Return Me.CurrentTierInfo.CurrentVersion.Provider
        End Get
    End Property

    Public Property CurrentTierInfo() As ItierInfo Implements Itier.CurrentTierInfo
        Get
            Return mobjTierInfo
        End Get
        Set(ByVal objNew As ItierInfo)
            mobjTierInfo = objNew
        End Set
    End Property
#End Region

#Region " Initialise "
    ''' <summary>
    ''' When isDelegate is True, providers are not read, CurrentTierInfo is not set, no UI is built
    ''' and Activate is not run. The primary tier supplies these through InitializeAsDelegate. Any
    ''' False return leaves the tier unusable.
    ''' </summary>
    Public Function Initialize(ByVal tierName As String, ByVal validator As Ivalidator, ByVal messenger As ITransMessage, ByVal tierRepository As ITierRepository, ByVal isDelegate As Boolean, primaryTier As String) As Boolean Implements Itier.Initialize
        mstrTierName = tierName
        mobjMsg = messenger

        ' Band limits are set up before anything else. Dispose releases them through
        ' DisposeBandLimits.
        InitBandLimits()

        mobjProvOwner = New clsT8200ProvOwn()
        If Not isDelegate Then
            ' We are primary so we need to load our provider.
            ' Pass the load through to our delegate.
            If tierRepository.ReadProviders() = False Then
                Return False
            End If

            ' Only a primary tier looks up its info. A delegate's CurrentTierInfo stays Nothing
            ' unless someone assigns it.
            mobjTierInfo = tierRepository.TierInfo(mstrTierName)
        End If


        mobjUserInterface = New TierUI(tierRepository.SourceDatPath)
        mobjTierValidator = New clsT8200TierValidator

        ' Note. Ensure that the messenger's tier list contains the CP tier.
        ' This is done by the tier manager when it initializes the tiers at app startup
        ' DO NOT CLEAR THE TIER LIST. IT WILL AFFECT MESSAGES BEFOR AND AFTER THIS METHOD!!!!
        _delegateTier = mobjMsg.CreateTier("TM8100")
        ' The delegate tier is exactly like us except that its Tiername is "TM8100"
        ' Pass through in addition a reference to self so that the tm8100 tier can work.
        If Not _delegateTier.Initialize("TM8100", validator, messenger, tierRepository, True, primaryTier) Then
            ' Cleared so that Dispose skips a delegate that failed to initialize.
            _delegateTier = Nothing
            Return False
        End If

        ' Must be assigned before Activate, which passes mobjValidator to the validator and the
        ' delegate.
        mobjValidator = validator

        If (isDelegate = False) Then
            If (mobjUserInterface.InitialiseUserInterface(Me) = False) Then Return False
        End If

        ' Created before Activate so ProgIODefinitions is available while the tier activates.
        mobjCurrentProgIO = New clsProgIODefs

        If isDelegate = False Then
            If Activate() = False Then
                Return False
            End If
        End If
        Return True
    End Function
    Public ReadOnly Property UserInterfaceDatFiles() As String() Implements Types.Itier.UserInterfaceDatfiles
        Get
            Return New String() {"TM8200_UI_U.dat"}
        End Get
    End Property

    ''' <summary>
    ''' objTier is the primary tier. It is passed down the chain so that every provider owner and
    ''' validator works against the primary's data. Initialize must have run first, or the fields
    ''' used here are Nothing.
    ''' </summary>
    Public Sub InitializeAsDelegate(ByVal objTier As Itier, ByVal objValidator As Ivalidator) Implements Itier.InitializeAsDelegate
        mobjProvOwner.Initialize(objTier, _delegateTier)
        mobjTierValidator.Initialize(objTier, _delegateTier, mobjValidator)
        _delegateTier.InitializeAsDelegate(objTier, mobjValidator)
        gobjLocalTier.ResetOnTierChange()
    End Sub

#End Region

#Region " Properties "

    Public ReadOnly Property Messenger() As ITransMessage Implements Itier.Messenger
        Get
            Return mobjMsg
        End Get
    End Property

    Public ReadOnly Property ProgIODefinitions() As clsProgIODefs Implements Itier.ProgIODefinitions
        Get
            Return mobjCurrentProgIO
        End Get
    End Property

    Public ReadOnly Property ProviderOwner() As IproviderOwner Implements Itier.ProviderOwner
        Get
            Return Me.mobjProvOwner
        End Get
    End Property

#End Region

#Region " IO Management Support "

    Public Sub PreparePostTransferProcessing(ByVal sourceTierInfo As ItierInfo, ByVal destTierInfo As ItierInfo) Implements Itier.PreparePostTransferProcessing

        ' This tier does no preparation of its own. It only forwards to the delegate.
        _delegateTier.PreparePostTransferProcessing(sourceTierInfo, destTierInfo)

    End Sub

    Public Function PostTransferProcessing(ByVal objSrcTier As ItierInfo, ByVal objDestTier As ItierInfo) As Boolean Implements Itier.PostTransferProcessing

        ' Returns True without calling the delegate.
        Return True
    End Function

#End Region

    Public ReadOnly Property UserInterface() As ItierUserInterface Implements Itier.UserInterface
        Get
            Return mobjUserInterface
        End Get
    End Property

#Region " Validation and Data Extraction Methods "

    Public ReadOnly Property Validator() As ItierValidator Implements Itier.Validator
        Get
            Return Me.mobjTierValidator
        End Get
    End Property

#End Region

#Region " Static Data "

    Public Property TierName() As String Implements Itier.TierName
        Get
            Return mstrTierName
        End Get
        Set(ByVal strNew As String)
            mstrTierName = strNew
        End Set
    End Property

    Public Function GenerateQuickRefCard(strPath As String, Optional lngTierDeviceID As Integer = 0) As Boolean Implements Types.Itier.GenerateQuickRefCard
        ' This tier produces no quick reference card and always reports False.
        Return False
    End Function

    ''' <summary>
    ''' Mapping IDs 600 to 699 inclusive belong to this tier. Any other ID is resolved by the
    ''' delegate, and so on down the chain. For example, 650 returns this tier, while 700 goes to
    ''' the TM8100 tier.
    ''' </summary>
    Public Function TierByMappingID(lngDataType As Int32) As Types.Itier Implements Types.Itier.TierByMappingID
        Select Case lngDataType
            Case 600 To 699
                Return Me
            Case Else
                Return _delegateTier.TierByMappingID(lngDataType)
        End Select
    End Function

#End Region

#Region " Dispose "

    'IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' The delegate is disposed before the band limits and local tier support are reset. Once
        ' disposedValue is set, later calls do nothing.
        If Not Me.disposedValue Then
            If disposing Then
                If _delegateTier IsNot Nothing Then
                    _delegateTier.Dispose()
                    _delegateTier = Nothing
                End If
                DisposeBandLimits()
                ResetLocalTierSupport()
            End If
        End If
        ' This is set even when disposing is False, so a later Dispose(True) will not release the
        ' delegate.
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Private disposedValue As Boolean ' To detect redundant calls
#End Region

#End Region

End Class


''' <summary>
''' Validator for the T8200. Each check either defers to the delegate tier's validator, runs a T8200
''' module, or combines the two as described on each method.
''' </summary>
Public Class clsT8200TierValidator
    Implements ItierValidator

#Region " Local variables "
    Private _validator As Ivalidator
    Private _primaryTier As Itier

    Private _delegateTier As Itier
#End Region

#Region " T8200 functionality "
    Private _tm8200PreProgramValidator As T8200PreProgramValidation
    ''' <summary>
    ''' Created on first use, and the same instance is reused for every pre-program check and
    ''' feature query.
    ''' </summary>
    Private ReadOnly Property TM8200PreProgramValidator As T8200PreProgramValidation
        Get
            If _tm8200PreProgramValidator Is Nothing Then _tm8200PreProgramValidator = New T8200PreProgramValidation
            Return _tm8200PreProgramValidator
        End Get
    End Property
#End Region

#Region "ITierValidator Interface"
    Public Function AllowedToProgram(tier As Itier, providerFunc As Func(Of Iprovider), getRadioItemsByItemNumbers As Func(Of Iprovider, IEnumerable(Of Integer), Dictionary(Of Integer, IdbItem))) As Boolean Implements ItierValidator.AllowedToProgram
        ' No T8200 restriction applies, so programming is always allowed here.
        Return True
    End Function

    Public Function AddRecord(itemNumber As Integer, recordCount As Integer) As Boolean Implements ItierValidator.AddRecord
        ' The delegate is asked first. Because of AndAlso, the T8200 check runs only if the
        ' delegate allows the add, and both must agree.
        Return _delegateTier.Validator.AddRecord(itemNumber, recordCount) AndAlso modvalT8200AddRecord.AddRecord(itemNumber, recordCount, _primaryTier, _delegateTier)
    End Function

    Public Function DeleteRecords(itemNumber As Integer, recordNumbers As IEnumerable(Of Integer)) As Boolean Implements ItierValidator.DeleteRecords
        ' Deletion is decided by the T8200 module alone. The delegate's validator is not called
        ' first, although the module receives the delegate.
        Return modvalT8200DeleteRecord.DeleteRecords(itemNumber, recordNumbers, _primaryTier, _delegateTier)
    End Function

    Public Function EnterFocusByUIID(uiid As String, value As Object, recordNumber As Integer) As Boolean Implements ItierValidator.EnterFocusByUIID
        Return _delegateTier.Validator.EnterFocusByUIID(uiid, value, recordNumber)
    End Function

    ' Trigger functionality for the T8200
    Public Function ExecuteByTriggerID(triggerID As String, recordNumber As Integer, ParamArray arguments As Object()) As Boolean Implements ItierValidator.ExecuteByTriggerID
        ' Because of OrElse, the T8200 trigger runs only when the delegate's validator returns
        ' False for this trigger.
        Return _delegateTier.Validator.ExecuteByTriggerID(triggerID, recordNumber, arguments) OrElse modvalT8200Trigger.ExecuteByTriggerID(_primaryTier, triggerID)
    End Function

    Public Function ExitFocusByUIID(uiid As String, value As Object, recordNumber As Integer) As Boolean Implements ItierValidator.ExitFocusByUIID
        Return _delegateTier.Validator.ExitFocusByUIID(uiid, value, recordNumber)
    End Function

    Public Function FormValidationByFormName(formName As String, Optional closingForm As Boolean = True, Optional isParentNavigatorChange As Boolean = False) As Boolean Implements ItierValidator.FormValidationByFormName
        Return modvalT8200FormValidation.FormValidationByFormName(formName, _primaryTier, _delegateTier, closingForm, isParentNavigatorChange)
    End Function

    Public Function GetEnabledStatebyUIID(uiid As String, Optional recordNumber As Integer = 1) As Boolean Implements ItierValidator.GetEnabledStatebyUIID
        Return modvalT8200FieldEnabled.GetEnabledStateByUIID(_primaryTier, _delegateTier, uiid, recordNumber)
    End Function

    ''' <summary>
    ''' Must be called before any other member, because every check reads these fields.
    ''' </summary>
    Public Sub Initialize(tier As Itier, delegateTier As Itier, validator As Ivalidator) Implements ItierValidator.Initialize
        _primaryTier = tier
        _delegateTier = delegateTier
        _validator = validator
    End Sub

    Public Function PermissionToOpenFormByFormName(formName As String) As Boolean Implements ItierValidator.PermissionToOpenFormByFormName
        ' Both must grant permission. The T8200 check runs only if the delegate allows the form.
        Return _delegateTier.Validator.PermissionToOpenFormByFormName(formName) AndAlso modvalT8200PermitOpenForm.PermissionToOpenFormByFormName(formName)
    End Function

    Public Function RunFinalValidation() As Boolean Implements ItierValidator.RunFinalValidation
        ' The preset calls are filtered first so that final validation sees the filtered set.
        gobjLocalTier.SelcallNetworkPresets.SetFilteredPresetCalls(_primaryTier)

        Return modvalT8200FinalValidation.RunFinalValidation(_primaryTier)
    End Function

    Public Function RunPreProgramValidation(targetProvider As IProviderReader(Of IPartitionReader), targetRadioInfo As IRadioInfo) As Boolean Implements ItierValidator.RunPreProgramValidation
        ' The target provider and radio info are not used. The check runs against the primary
        ' tier's data.
        Return TM8200PreProgramValidator.RunPreProgramValidation(_primaryTier)
    End Function

    Public Function GetRequiredFeatures() As IEnumerable(Of IFeature) Implements ItierValidator.GetRequiredFeatures
        Return TM8200PreProgramValidator.GetRequiredFeatures(_primaryTier)
    End Function

    Public Function ValidatingByUIID(uiid As String, ByRef value As Object, recordNr As Integer) As Boolean Implements ItierValidator.ValidatingByUIID
        Return modvalT8200FieldValidation.ValidatingByUIID(uiid, value, recordNr, _primaryTier, _delegateTier)
    End Function

    Public Sub FieldValidated(uiid As String, oldValue As Object, recordNumber As Integer) Implements ItierValidator.FieldValidated
        ' The UIID is matched case-insensitively, and a Nothing UIID throws. Any UIID not listed
        ' here is passed to the delegate's FieldValidated.
        Select Case uiid.ToUpper()
            Case "DSDBM_STARTUP_ZONE_ID"
                gobjLocalTier.Startup.StartupZoneValidated(_primaryTier, recordNumber)
            Case "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"
                gobjLocalTier.Startup.StartupChanged(_primaryTier)

            Case "DSDBM_HOME_ZONE_ID", "DSDBM_PRESET_ZONE_ID", "DSDBM_GPSPOLL_RESPONSE_ZONE_ID"
                gobjLocalTier.ZoneUtilities.UpdateChannels(_primaryTier, uiid, recordNumber)

            Case "DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED"
                gobjLocalTier.GPS.LocationServicesBroadcastValidated(_primaryTier.CurrentProvider)
            Case "DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS"
                gobjLocalTier.GPS.LocationServicesDestAddressValidated(_primaryTier.CurrentProvider)
            Case "DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX"
                gobjLocalTier.GPS.LocationServicesDestAddressHexValidated(_primaryTier.CurrentProvider)
            Case "DSDBM_BCD_ZONE"
                gobjLocalTier.ProgIO.OnBcdZoneChanged(_primaryTier, recordNumber)
            Case "DSDBM_BCD_INDEX_TYPE"
                gobjLocalTier.ProgIO.BcdIndexValidated(_primaryTier, recordNumber)
            ' All twelve function keys share one handler, which is told which key changed through
            ' the UIID.
            Case "FUNCTIONKEY1", "FUNCTIONKEY2", "FUNCTIONKEY3", "FUNCTIONKEY4", "FUNCTIONKEY5", "FUNCTIONKEY6", "FUNCTIONKEY7", "FUNCTIONKEY8", "FUNCTIONKEY9", "FUNCTIONKEY10", "FUNCTIONKEY11", "FUNCTIONKEY12"
                gobjLocalTier.KeySettings.FunctionKeysValidated(_primaryTier.CurrentProvider, _primaryTier.Messenger, uiid, recordNumber)
            Case "FK1PARAMETER1", "FK2PARAMETER1", "FK3PARAMETER1", "FK4PARAMETER1", "FK5PARAMETER1", "FK6PARAMETER1", "FK7PARAMETER1", "FK8PARAMETER1", "FK9PARAMETER1", "FK10PARAMETER1", "FK11PARAMETER1", "FK12PARAMETER1"
                gobjLocalTier.KeySettings.FunctionKeyParameter1Validated(_primaryTier.CurrentProvider, uiid, recordNumber)
            Case "ZONEID"
                gobjLocalTier.ZoneIdInvariant.CheckSortOrderAndSequence(_primaryTier.CurrentProvider.Items(1119))
            Case "DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"
                ' For this UIID, oldValue holds the previous channel type.
                gobjLocalTier.GlobalPresets.ChannelTypeValidated(_primaryTier.CurrentProvider, CType(oldValue, pscmgp_globalPresetsChannelType_t), CInt(recordNumber))
            Case "SIGNALLINGTYPE"
                gobjLocalTier.AniDecode.OnSignallingTypeChanged(_primaryTier.CurrentProvider, recordNumber)
                ' The signalling ID is read before ChannelProfiles.OnSignallingTypeChanged runs,
                ' so the value passed on as the old ID is the one from before that call. For this
                ' UIID, oldValue holds the previous network type.
                Dim oldSignallingId As Integer
                oldSignallingId = gobjLocalTier.ChannelProfiles.GetSignallingId(_primaryTier.CurrentProvider, recordNumber)
                gobjLocalTier.ChannelProfiles.OnSignallingTypeChanged(_primaryTier.CurrentTierInfo.TierName, _primaryTier.CurrentProvider, recordNumber)
                gobjLocalTier.ChannelProfiles.OnSignallingIdOrTypeChanged(_primaryTier, oldSignallingId, CType(oldValue, cpcvnw_networkType_t), recordNumber)
            Case "NETWORKSIGNALLINGID"
                ' For this UIID, oldValue is the previous signalling ID, while the type is the
                ' current one read from the provider. This is the opposite pairing to
                ' SIGNALLINGTYPE above.
                Dim currentSignallingType As cpcvnw_networkType_t = gobjLocalTier.ChannelProfiles.GetSignallingType(_primaryTier.CurrentProvider, recordNumber)
                gobjLocalTier.ChannelProfiles.OnSignallingIdOrTypeChanged(_primaryTier, CType(oldValue, Integer), currentSignallingType, recordNumber)
            Case "DSDBM_CLOCK_ENABLED"
                ' For this UIID, oldValue holds the previous enable state of the clock.
                gobjLocalTier.Clock.OnEnableClockValidated(_primaryTier.CurrentProvider, _primaryTier.Messenger, CType(oldValue, dsdbm_enable_t))
            Case "DSDBM_APCO_MENU_ENABLED", "DSDBM_TRUNKED_MENU_ENABLED", "DSDBM_CONV_MENU_ENABLED"
                gobjLocalTier.MenuEdit.MenuItemValidated(_primaryTier, uiid, recordNumber)
            Case "DSDBM_ANN_PREFIX"
				' A change to the prefix runs both checks, in this order.
				gobjLocalTier.ANN.NokiaPrefixValidated(_primaryTier.CurrentProvider, recordNumber)
				gobjLocalTier.ANN.AnnPrefixDigitsValidated(_primaryTier.CurrentProvider, uiid, recordNumber)
            Case "DSDBM_ANN_FLEET", "DSDBM_ANN_UIID"
                ' Editing either the fleet or the UIID reformats the same fleet and prefix pair.
                ' The two ANN cases below follow the same pattern with their own field names.
                gobjLocalTier.ANN.FormatAnnFleet(_primaryTier, recordNumber, "DSDBM_ANN_FLEET", "DSDBM_ANN_PREFIX", CType(1216, dsdbm_items_main))
            Case "DSDBM_ANN_GRP_PREFIX", "DSDBM_MPT_ANN_PREFIX_UI"
                gobjLocalTier.ANN.AnnPrefixDigitsValidated(_primaryTier.CurrentProvider, uiid, recordNumber)
            Case "DSDBM_ANN_GRP_FLEET", "DSDBM_ANN_GRP_UIID"
                gobjLocalTier.ANN.FormatAnnFleet(_primaryTier, recordNumber, "DSDBM_ANN_GRP_FLEET", "DSDBM_ANN_GRP_PREFIX", CType(1216, dsdbm_items_main))
            Case "DSDBM_MPT_ANN_FLEET_UI", "DSDBM_MPT_ANN_UNIT_ID"
                gobjLocalTier.ANN.FormatAnnFleet(_primaryTier, recordNumber, "DSDBM_MPT_ANN_FLEET_UI", "DSDBM_MPT_ANN_PREFIX_UI", CType(1216, dsdbm_items_main))
            Case "DSDBM_INFO_STRINGS_CUSTOM_STRING"
                gobjLocalTier.CustomStringUtil.CustomInfoStringValidated(_primaryTier.CurrentProvider, recordNumber)
            Case "DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL", "DSDBM_CUSTOM_NEW_ZONE_WORKGROUP_SELECTED_INFO_STRING", "DSDBM_CUSTOM_IN_CURRENT_ZONE_INFO_STRING",
                "DSDBM_CUSTOM_NOT_IN_CURRENT_ZONE_INFO_STRING", "DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING", "DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING",
                "DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL", "DSDBM_CUSTOM_SCROLL_ZONE_MENU_LABEL", "DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL",
                "DSDBM_CUSTOM_SCROLL_ZONE_LABEL", "DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING", "DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING",
                "DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING", "DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING", "DSDBM_CUSTOM_NETWORK_ONLY_INFO_STRING",
                "DSDBM_CUSTOM_REPEATER_LABEL", "DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING", "DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING"
                gobjLocalTier.CustomStringUtil.CustomLegacyInfoStringValidated(_primaryTier.CurrentProvider, uiid)
            Case "DSDBM_MPT_IDLE_DISPLAY"
                gobjLocalTier.MptDmrIdleDisplay.IdleDisplayValidated(_primaryTier.CurrentProvider)
            Case "GPSSERIALPORT"
                gobjLocalTier.SerialPortSettings.EnsureBaudRateValidForPortableGps(_primaryTier.CurrentProvider)
            Case "CONFIDENCETONESLEVEL"
                gobjLocalTier.Tones.ConfidenceTonesLevelValidated(_primaryTier.CurrentProvider)
            Case "DSDBM_NETWORK_STATUSID_SET_ID"
                gobjLocalTier.StatusSendOptions.OnStatusListValidated(_primaryTier.CurrentProvider, recordNumber)
            Case "DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE"
                gobjLocalTier.StatusSendOptions.StatusUpdateTxChanged(_primaryTier.CurrentProvider, recordNumber)
            Case "DSDBM_NETWORK_TALKGROUP_SET_ID"
                gobjLocalTier.Talkgroups.OnNetworkTalkgroupSetChanged(_primaryTier.CurrentProvider, recordNumber)
            Case "DSDBM_DISPLAY_LAST_DIALLED_CALL"
                gobjLocalTier.ConvP25IdleDisplay.OnDisplayLastDialledCallValidated(_primaryTier.CurrentProvider)
            Case "DSDBM_CURRENT_REPORT_TRIGGER_PROFILE_RECORD"
                gobjLocalTier.GPS.OnCurrentProfileChanged(_primaryTier.CurrentProvider, _primaryTier.Messenger)
            Case "DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED"
                gobjLocalTier.RadioSpecifications.ResetUninhibitViaProgramIfRequired(_primaryTier.CurrentProvider)
            Case Else
                _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber)
        End Select
    End Sub

    Public Property Validator() As Ivalidator Implements ItierValidator.Validator
        Get
            Return _validator
        End Get
        Set(objNewValidator As Ivalidator)
            _validator = objNewValidator
        End Set
    End Property

    Public Function HowManyRowsCanBeAddedToGrid(gridId As String) As Integer Implements ItierValidator.HowManyRowsCanBeAddedToGrid
        Select Case gridId
            Case "Channels9000"
                Return _primaryTier.CurrentProvider.Items(5).MaxRecords - modvalT8200AddRecord.ChannelCount8200(_primaryTier)
            Case Else
                Return _delegateTier.Validator.HowManyRowsCanBeAddedToGrid(gridId)
        End Select
    End Function

    Public Sub AddSideEffect(sideEffect As Action) Implements ItierValidator.AddSideEffect
        _validator.AddSideEffect(sideEffect)
    End Sub
#End Region

End Class
