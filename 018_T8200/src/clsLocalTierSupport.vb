Option Explicit On
Option Strict On

''' <summary>
''' Holds one instance of each configuration area for the current radio. Every field is created by
''' its declaration, so each property returns a live object until a setter assigns a different one
''' or Nothing.
''' </summary>
Friend Class clsLocalTierSupport
    ''' <summary>
    ''' Only the function-key combo labels are reset here. Every other area keeps its current
    ''' instance and contents when the tier changes.
    ''' </summary>
    Public Sub ResetOnTierChange()
        ' This goes through the KeySettings property rather than the field, so it resets whichever
        ' instance was last assigned. If KeySettings has been set to Nothing, this line throws a
        ' NullReferenceException.
        Me.KeySettings.ResetFunctionKeyComboLabels()
    End Sub

    ''' <summary>
    ''' These properties sit above the field region but read and write the same backing fields
    ''' declared below.
    ''' </summary>
    Public Property NoiseBlanker() As XpaCore.CommonTier.NoiseBlanker
        Get
            ' The getter hands back the reference held in _noiseBlanker, not a copy, so changes a
            ' caller makes through it are seen by every later reader of NoiseBlanker until the
            ' setter stores another object.
            Return _noiseBlanker
        End Get
        Set(value As XpaCore.CommonTier.NoiseBlanker)
            ' The incoming value is stored without any check, so the property then returns exactly
            ' what was passed, including Nothing.
            _noiseBlanker = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing else in this class reads _loneWorker, so replacing it only affects callers that read
    ''' LoneWorker after the assignment.
    ''' </summary>
    Public Property LoneWorker() As XpaCore.CommonTier.LoneWorker
        Get
            Return _loneWorker
        End Get
        Set(value As XpaCore.CommonTier.LoneWorker)
            _loneWorker = value
        End Set
    End Property
    ''' <summary>
    ''' This idle-display object is separate from the one behind ConvP25IdleDisplay; replacing
    ''' either leaves the other in place.
    ''' </summary>
    Public Property MptDmrIdleDisplay() As XpaCore.CommonTier.UserInterface.MptDmrIdleDisplay
        Get
            Return _mptDmrIdleDisplay
        End Get
        Set(value As XpaCore.CommonTier.UserInterface.MptDmrIdleDisplay)
            _mptDmrIdleDisplay = value
        End Set
    End Property

    Public Property DialStrings() As XpaCore.CommonTier.DialStrings
        Get
            Return _dialStrings
        End Get
        Set(value As XpaCore.CommonTier.DialStrings)
            _dialStrings = value
        End Set
    End Property

    ''' <summary>
    ''' The property is named RadioSpecifications, but its backing field is the shorter _radioSpecs
    ''' declared in the Private Members region, so a search on the property name will not find the
    ''' field.
    ''' </summary>
    Public Property RadioSpecifications() As XpaCore.CommonTier.RadioSpecifications
        Get
            Return _radioSpecs
        End Get
        Set(value As XpaCore.CommonTier.RadioSpecifications)
            _radioSpecs = value
        End Set
    End Property

    ''' <summary>
    ''' The setter replaces the stored object without copying it. Any caller still holding the
    ''' previous instance keeps editing that one, not the new one.
    ''' </summary>
    Public Property SecurityPinCode() As XpaCore.CommonTier.SecurityPinCode
        Get
            Return _securityPinCode
        End Get
        Set(value As XpaCore.CommonTier.SecurityPinCode)
            _securityPinCode = value
        End Set
    End Property

#Region "Private Members"
    ''' <summary>
    ''' Each field gets a fresh instance when this class is constructed, in declaration order.
    ''' Creating a second holder therefore gives a second, independent set of configuration areas.
    ''' </summary>
    Private mobjAcquisition As New clsAcquisition
    ''' <summary>
    ''' mobjAlphaLabels sits above the GPS and Clock fields because both constructors take it as an
    ''' argument. Visual Basic runs field initializers top to bottom, and a reference field read
    ''' before its own initializer runs is still Nothing. Moving this line below either of them
    ''' would therefore hand that constructor Nothing.
    ''' </summary>
    Private mobjAlphaLabels As New clsAlphaLabelUtil
    Private _audio As New XpaCore.CommonTier.UserInterface.Audio
    Private mobjChanUtils As New clsChannelUtils
    Private _channelProfiles As New ChannelProfilesBase
    Private _convP25IdleDisplay As New XpaCore.CommonTier.UserInterface.ConvP25IdleDisplay
    Private mobjDtmf As New clsDTMF
    Private mobjMDC1200 As New clsMDC1200
    Private mobjTDMA As New clsTDMA
    Private mobjFleetId As New clsFleetIdentity
    Private mobjFleetParameters As New clsFleetParameters
    ''' <summary>
    ''' The GPS object is built with the alpha-label instance created above, so at construction GPS
    ''' and AlphaLabelUtil start from the same object. The GPS object is not rebuilt when
    ''' AlphaLabelUtil is assigned later, so it keeps whatever it was given here.
    ''' </summary>
    Private mobjGps As New clsGps(mobjAlphaLabels)
    ''' <summary>
    ''' This key-settings instance has to exist before _clock is built further down, because the
    ''' Clock constructor receives it. It is also the object ResetOnTierChange reaches through
    ''' KeySettings, until that property is reassigned.
    ''' </summary>
    Private mobjKeySettings As New clsKeySettings
    Private mobjMpt As New clsMPT
    Private mobjANN As New clsANN
    Private mobjANNInterfleet As New clsANNInterfleet
    Private mobjNetworks As New clsNetworks
    Private mobjProgIo As New clsProgIO
    Private mobjRadioUnitId As New clsRadioUnitID
    Private mobjScanGroups As New clsScanGroups
    Private mobjSelcallChanPreset As New clsSelcallChanPreset
    Private mobjSelcallNetPreset As New clsSelcallNetworkPreset
    Private mobjSelcallUtils As New clsSelcallUtils
    Private mobjTrunkChanBlock As New clsTrunkedChannelBlocks
    Private mobjTrunkNet As New clsTrunkedNetwork
    Private mobjZoneChannel As New clsZoneChannels
    Private mobjAudibleIndicators As New clsAudibleIndicators
    Private mobjData As New clsData
    Private mobjSerialPortSettings As New clsSerialPortSettings
    Private mobjPpp As New clsPointToPointProtocol
    Private mobjUI As New clsControlHead
    Private mobjStatuses As New clsStatuses
    Private mobjCib As New clsCIB
    Private mobjGlobalPresets As New clsGlobalPresets
    Private mobjPatch As New clsPatchCalls
    Private mobjExtAlerts As New clsExternalAlerts
    Private mobjSelcallId As New clsSelcallIdentity
    Private mobjMptConvChan As New clsMPTConvChannels
    Private mobjZoneUtils As New clsZones
    Private mobjMptPresets As New clsMptPresetCalls
    Private mobjMptStatusMsg As New clsMPTStatusMsg
    Private mobjMptHuntingParams As New clsMPTHuntingParams
    Private mobjSubAudSignalling As New clsSubAudSignalling
    Private mobjMPTNetworks As New clsMPTNetworks
    Private mobjAniLookup As New clsANILookup
    Private mobjFiveDigit As New clsFiveDigitLookup
    ''' <summary>
    ''' mobjMenu is declared just ahead of _clock for the same ordering reason as mobjAlphaLabels.
    ''' If this line moved below the Clock line, Nothing would be passed for the menu argument.
    ''' </summary>
    Private mobjMenu As New clsMenu
    ''' <summary>
    ''' All three arguments are fields initialised earlier in this list, at declarations 100, 134
    ''' and 89, so Clock receives live objects. Reassigning KeySettings, MenuEdit or AlphaLabelUtil
    ''' later only rebinds those fields and does not re-create this Clock. A Clock stored through
    ''' the Clock setter carries whatever arguments its creator passed.
    ''' </summary>
    Private _clock As New XpaCore.CommonTier.UserInterface.Clock(mobjKeySettings, mobjMenu, mobjAlphaLabels)
    Private mobjMPTGroups As New clsMPTGroups
    ''' <summary>
    ''' The field name and the property name differ here. Compliance is the read-only accessor that
    ''' returns this object.
    ''' </summary>
    Private mobjCompliance As New XpaCore.CommonTier.FccCompliance
    Private mobjCallQueuing As New clsCallQueuing
    Private mobjMDCANIList As New clsMDCANILists
    Private mobjNAT As New clsNetworkAddressTranslation
    Private mobjCustomStringUtil As New XpaCore.CommonTier.CustomStrings
    Private mobj16WaySelector As New cls16WaySelector
    Private mobj3WaySelector As New cls3WaySelector
    ''' <summary>
    ''' In this initializer, Startup names the type, even though the class also has a read-only
    ''' property called Startup that returns this field.
    ''' </summary>
    Private mobjStartup As New Startup
    ''' <summary>
    ''' _dialStrings, together with _loneWorker, _mptDmrIdleDisplay and _noiseBlanker below it,
    ''' backs a property declared at the top of the class rather than in the Public Members region.
    ''' </summary>
    Private _dialStrings As New XpaCore.CommonTier.DialStrings
    Private _dataParams As New clsMPTDataParams
    Private _emergency As New XpaCore.CommonTier.Emergency
    Private _loneWorker As New XpaCore.CommonTier.LoneWorker
    Private _mptDmrIdleDisplay As New XpaCore.CommonTier.UserInterface.MptDmrIdleDisplay
    Private _noiseBlanker As New XpaCore.CommonTier.NoiseBlanker
    ''' <summary>
    ''' The ZoneIdInvariant and ZoneImport fields can only be replaced from inside this assembly,
    ''' through the Friend setters further down.
    ''' </summary>
    Private _zoneId As New XpaCore.CommonTier.ZoneIdInvariant
    Private _zoneImport As New XpaCore.CommonTier.ZoneImport
    Private _scanLabels As New XpaCore.CommonTier.ScanLabels
    Private _tones As New XpaCore.CommonTier.UserInterface.Tones
    ''' <summary>
    ''' The general FCC restrictions object and the conventional-channel and MPT-channel restriction
    ''' objects on the next two lines are created independently. Nothing in this class links them,
    ''' so replacing one through its setter leaves the other two unchanged.
    ''' </summary>
    Private _fccRestrictions As New XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictions
    Private _fccRestrictedConventionalChannels As New XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictedConventionalChannels
    Private _fccRestrictedMptChannels As New XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictedMptChannels
    Private _addressBookEntry As New XpaCore.CommonTier.AddressBookEntry
    Private _callLists As New clsCallLists
    Private _messageLists As New clsMessageLists
    Private _statusLists As New clsStatusLists
    Private _talkgroups As New clsTalkgroups
    ''' <summary>
    ''' _radioSpecs and _securityPinCode back the RadioSpecifications and SecurityPinCode properties
    ''' near the top of the class.
    ''' </summary>
    Private _radioSpecs As New XpaCore.CommonTier.RadioSpecifications
    Private _securityPinCode As New XpaCore.CommonTier.SecurityPinCode
    Private _statusSendOptions As New XpaCore.CommonTier.StatusSendOptions
    Private _ipAddressUtils As New XpaCore.CommonTier.IPAddressUtil
#End Region

#Region "Public Members"
    ''' <summary>
    ''' Read-only accessors return the same instance for the whole life of this holder. Callers
    ''' change the area's contents in place; they cannot swap the object.
    ''' </summary>
    Public ReadOnly Property Acquisition() As clsAcquisition
        Get
            ' No member of this class assigns mobjAcquisition after its initializer, so
            ' Acquisition returns the object created with this holder.
            Return Me.mobjAcquisition
        End Get
    End Property
    ''' <summary>
    ''' Settable accessors let a caller swap in another instance. References obtained before the
    ''' swap still point at the old object.
    ''' </summary>
    Public Property AlphaLabelUtil() As clsAlphaLabelUtil
        Get
            Return Me.mobjAlphaLabels
        End Get
        Set(ByVal Value As clsAlphaLabelUtil)
            ' Rebinding mobjAlphaLabels does not reach the GPS or Clock objects built with the
            ' earlier instance. After this assignment, AlphaLabelUtil and those two may refer to
            ' different label objects.
            Me.mobjAlphaLabels = Value
        End Set
    End Property
    Public Property Audio() As XpaCore.CommonTier.UserInterface.Audio
        Get
            Return Me._audio
        End Get
        Set(ByVal Value As XpaCore.CommonTier.UserInterface.Audio)
            Me._audio = Value
        End Set
    End Property
    Public Property ChannelUtils() As clsChannelUtils
        Get
            Return Me.mobjChanUtils
        End Get
        Set(ByVal Value As clsChannelUtils)
            Me.mobjChanUtils = Value
        End Set
    End Property
    ''' <summary>
    ''' The declared type is ChannelProfilesBase, so the setter accepts an instance of any class
    ''' derived from it. Callers reading this property only see the members of the base type unless
    ''' they cast.
    ''' </summary>
    Public Property ChannelProfiles() As ChannelProfilesBase
        Get
            Return Me._channelProfiles
        End Get
        Set(ByVal Value As ChannelProfilesBase)
            Me._channelProfiles = Value
        End Set
    End Property
    Public Property Clock() As XpaCore.CommonTier.UserInterface.Clock
        Get
            Return Me._clock
        End Get
        Set(ByVal Value As XpaCore.CommonTier.UserInterface.Clock)
            ' A Clock assigned here replaces the one built in the field list. It is not
            ' automatically given the holder's current KeySettings, MenuEdit or AlphaLabelUtil
            ' instances.
            Me._clock = Value
        End Set
    End Property
    Public Property ConvP25IdleDisplay() As XpaCore.CommonTier.UserInterface.ConvP25IdleDisplay
        Get
            Return Me._convP25IdleDisplay
        End Get
        Set(ByVal Value As XpaCore.CommonTier.UserInterface.ConvP25IdleDisplay)
            Me._convP25IdleDisplay = Value
        End Set
    End Property
    ''' <summary>
    ''' The DTMF, MDC1200 and TDMA accessors below have no setters, so each returns the single
    ''' object made by its field initializer.
    ''' </summary>
    Public ReadOnly Property DTMF() As clsDTMF
        Get
            Return Me.mobjDtmf
        End Get
    End Property
    Public ReadOnly Property MDC1200() As clsMDC1200
        Get
            Return Me.mobjMDC1200
        End Get
    End Property
    Public ReadOnly Property TDMA() As clsTDMA
        Get
            Return Me.mobjTDMA
        End Get
    End Property
    Public ReadOnly Property FleetIdentity() As clsFleetIdentity
        Get
            Return Me.mobjFleetId
        End Get
    End Property
    Public Property FleetParameters() As clsFleetParameters
        Get
            Return Me.mobjFleetParameters
        End Get
        Set(ByVal Value As clsFleetParameters)
            Me.mobjFleetParameters = Value
        End Set
    End Property
    Public Property GPS() As clsGps
        Get
            Return Me.mobjGps
        End Get
        Set(ByVal Value As clsGps)
            ' A replacement GPS object has no tie to mobjAlphaLabels. Only the instance created in
            ' the field list was constructed with the holder's alpha-label object.
            Me.mobjGps = Value
        End Set
    End Property
    ''' <summary>
    ''' ResetOnTierChange acts on whatever instance this property holds at the moment it is called.
    ''' Assigning a new clsKeySettings here changes which labels that reset clears.
    ''' </summary>
    Public Property KeySettings() As clsKeySettings
        Get
            Return Me.mobjKeySettings
        End Get
        Set(ByVal Value As clsKeySettings)
            ' Changing the instance here moves ResetOnTierChange to the new object. The Clock
            ' built in the field list still received the original mobjKeySettings.
            Me.mobjKeySettings = Value
        End Set
    End Property
    Public Property MPT() As clsMPT
        Get
            Return Me.mobjMpt
        End Get
        Set(ByVal Value As clsMPT)
            Me.mobjMpt = Value
        End Set
    End Property
    Public ReadOnly Property Networks() As clsNetworks
        Get
            Return Me.mobjNetworks
        End Get
    End Property
    Public ReadOnly Property ProgIO() As clsProgIO
        Get
            Return Me.mobjProgIo
        End Get
    End Property
    Public ReadOnly Property RadioUnitId() As clsRadioUnitID
        Get
            Return Me.mobjRadioUnitId
        End Get
    End Property
    Public Property ScanGroups() As clsScanGroups
        Get
            Return Me.mobjScanGroups
        End Get
        Set(ByVal Value As clsScanGroups)
            Me.mobjScanGroups = Value
        End Set
    End Property
    Public ReadOnly Property SelcallChannelPresets() As clsSelcallChanPreset
        Get
            Return Me.mobjSelcallChanPreset
        End Get
    End Property
    Public ReadOnly Property SelcallNetworkPresets() As clsSelcallNetworkPreset
        Get
            Return Me.mobjSelcallNetPreset
        End Get
    End Property
    Public ReadOnly Property SelcallUtils() As clsSelcallUtils
        Get
            Return Me.mobjSelcallUtils
        End Get
    End Property
    Public ReadOnly Property TrunkedChannelBlocks() As clsTrunkedChannelBlocks
        Get
            Return Me.mobjTrunkChanBlock
        End Get
    End Property
    Public ReadOnly Property TrunkedNetwork() As clsTrunkedNetwork
        Get
            Return Me.mobjTrunkNet
        End Get
    End Property
    Public Property ZoneChannels() As clsZoneChannels
        Get
            Return Me.mobjZoneChannel
        End Get
        Set(ByVal Value As clsZoneChannels)
            Me.mobjZoneChannel = Value
        End Set
    End Property
    Public ReadOnly Property AudibleIndicators() As clsAudibleIndicators
        Get
            Return Me.mobjAudibleIndicators
        End Get
    End Property
    Public ReadOnly Property Data() As clsData
        Get
            Return Me.mobjData
        End Get
    End Property
    Public Property SerialPortSettings() As clsSerialPortSettings
        Get
            Return Me.mobjSerialPortSettings
        End Get
        Set(ByVal Value As clsSerialPortSettings)
            Me.mobjSerialPortSettings = Value
        End Set
    End Property
    Public ReadOnly Property Ppp() As clsPointToPointProtocol
        Get
            Return Me.mobjPpp
        End Get
    End Property
    Public ReadOnly Property UI() As clsControlHead
        Get
            Return Me.mobjUI
        End Get
    End Property
    ''' <summary>
    ''' ANN is settable while ANNInterfleet below is read-only. After an assignment here, the two no
    ''' longer come from the same construction of this holder.
    ''' </summary>
    Public Property ANN() As clsANN
        Get
            Return Me.mobjANN
        End Get
        Set(ByVal Value As clsANN)
            Me.mobjANN = Value
        End Set
    End Property
    Public ReadOnly Property ANNInterfleet() As clsANNInterfleet
        Get
            Return Me.mobjANNInterfleet
        End Get
    End Property
    ''' <summary>
    ''' Statuses returns mobjStatuses, a different object from the one behind StatusLists further
    ''' down; editing one does not change the other.
    ''' </summary>
    Public ReadOnly Property Statuses() As clsStatuses
        Get
            Return Me.mobjStatuses
        End Get
    End Property
    Public ReadOnly Property CibTable() As clsCIB
        Get
            Return Me.mobjCib
        End Get
    End Property
    Public ReadOnly Property GlobalPresets() As clsGlobalPresets
        Get
            Return Me.mobjGlobalPresets
        End Get
    End Property
    Public Property PatchCalls() As clsPatchCalls
        Get
            Return Me.mobjPatch
        End Get
        Set(ByVal Value As clsPatchCalls)
            Me.mobjPatch = Value
        End Set
    End Property
    Public Property ExternalAlerts() As clsExternalAlerts
        Get
            Return Me.mobjExtAlerts
        End Get
        Set(ByVal Value As clsExternalAlerts)
            Me.mobjExtAlerts = Value
        End Set
    End Property
    Public ReadOnly Property SelcallIdentity() As clsSelcallIdentity
        Get
            Return Me.mobjSelcallId
        End Get
    End Property
    Public ReadOnly Property MPTConventionalChannels() As clsMPTConvChannels
        Get
            Return Me.mobjMptConvChan
        End Get
    End Property
    Public ReadOnly Property ZoneUtilities() As clsZones
        Get
            Return Me.mobjZoneUtils
        End Get
    End Property
    Public ReadOnly Property MPTPresetCalls() As clsMptPresetCalls
        Get
            Return Me.mobjMptPresets
        End Get
    End Property
    Public ReadOnly Property MPTStatusMsg() As clsMPTStatusMsg
        Get
            Return Me.mobjMptStatusMsg
        End Get
    End Property
    Public Property DataParams() As clsMPTDataParams
        Get
            Return Me._dataParams
        End Get
        Set(ByVal Value As clsMPTDataParams)
            Me._dataParams = Value
        End Set
    End Property
    Public Property Emergency() As XpaCore.CommonTier.Emergency
        Get
            Return Me._emergency
        End Get
        Set(ByVal Value As XpaCore.CommonTier.Emergency)
            Me._emergency = Value
        End Set
    End Property
    Public ReadOnly Property SubAudSignalling() As clsSubAudSignalling
        Get
            Return Me.mobjSubAudSignalling
        End Get
    End Property
    Public ReadOnly Property MPTNetworks() As clsMPTNetworks
        Get
            Return Me.mobjMPTNetworks
        End Get
    End Property
    ''' <summary>
    ''' The property name differs from the type. AniDecode returns the clsANILookup instance, which
    ''' is distinct from the MDC lists exposed by MDCAniList.
    ''' </summary>
    Public Property AniDecode() As clsANILookup
        Get
            Return Me.mobjAniLookup
        End Get
        Set(ByVal Value As clsANILookup)
            Me.mobjAniLookup = Value
        End Set
    End Property
    Public ReadOnly Property MDCAniList() As clsMDCANILists
        Get
            Return Me.mobjMDCANIList
        End Get
    End Property
    Public ReadOnly Property FiveDigitLookup() As clsFiveDigitLookup
        Get
            Return Me.mobjFiveDigit
        End Get
    End Property
    Public Property MenuEdit() As clsMenu
        Get
            ' The property name MenuEdit differs from its field mobjMenu. The Clock built at
            ' construction holds the original menu object, not one assigned here later.
            Return Me.mobjMenu
        End Get
        Set(ByVal Value As clsMenu)
            ' Like the other setters, this stores the value unchecked, and it leaves _clock
            ' constructed with the previous menu object.
            Me.mobjMenu = Value
        End Set
    End Property
    Public ReadOnly Property MPTHuntingParams() As clsMPTHuntingParams
        Get
            Return Me.mobjMptHuntingParams
        End Get
    End Property
    Public ReadOnly Property MPTGroups() As clsMPTGroups
        Get
            Return Me.mobjMPTGroups
        End Get
    End Property
    Public ReadOnly Property CallQueuing() As clsCallQueuing
        Get
            Return Me.mobjCallQueuing
        End Get
    End Property
    Public ReadOnly Property Compliance() As XpaCore.CommonTier.FccCompliance
        Get
            Return Me.mobjCompliance
        End Get
    End Property
    Public ReadOnly Property NetworkAddressTranslation() As clsNetworkAddressTranslation
        Get
            Return Me.mobjNAT
        End Get
    End Property
    Public Property CustomStringUtil() As XpaCore.CommonTier.CustomStrings
        Get
            Return Me.mobjCustomStringUtil
        End Get
        Set(ByVal Value As XpaCore.CommonTier.CustomStrings)
            Me.mobjCustomStringUtil = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns only the 16-way selector. The three-way selector is a separate object reached
    ''' through ThreeWaySelector.
    ''' </summary>
    Public ReadOnly Property Selectors() As cls16WaySelector
        Get
            Return Me.mobj16WaySelector
        End Get
    End Property
    Public ReadOnly Property ThreeWaySelector() As cls3WaySelector
        Get
            Return Me.mobj3WaySelector
        End Get
    End Property
    ''' <summary>
    ''' The property and its type share the name Startup. The instance is fixed for the life of this
    ''' holder.
    ''' </summary>
    Public ReadOnly Property Startup() As Startup
        Get
            Return Me.mobjStartup
        End Get
    End Property
    ''' <summary>
    ''' Anyone can read this value, but only code in the same assembly can replace the instance.
    ''' </summary>
    Public Property ZoneIdInvariant() As XpaCore.CommonTier.ZoneIdInvariant
        Get
            Return Me._zoneId
        End Get
        Friend Set(ByVal Value As XpaCore.CommonTier.ZoneIdInvariant)
            ' Within this assembly, this Friend setter accepts any value, including Nothing, just
            ' as the public setters elsewhere in the class do.
            Me._zoneId = Value
        End Set
    End Property
    ''' <summary>
    ''' As with ZoneIdInvariant, reading is public and replacement is limited to this assembly.
    ''' </summary>
    Public Property ZoneImport() As XpaCore.CommonTier.ZoneImport
        Get
            Return Me._zoneImport
        End Get
        Friend Set(ByVal Value As XpaCore.CommonTier.ZoneImport)
            Me._zoneImport = Value
        End Set
    End Property
    Public ReadOnly Property ScanLabels() As XpaCore.CommonTier.ScanLabels
        Get
            Return Me._scanLabels
        End Get
    End Property
    Public Property Tones() As XpaCore.CommonTier.UserInterface.Tones
        Get
            Return Me._tones
        End Get
        Set(ByVal Value As XpaCore.CommonTier.UserInterface.Tones)
            Me._tones = Value
        End Set
    End Property
    ''' <summary>
    ''' The property name differs from the type. FccNarrowbanding returns the general
    ''' FccRestrictions object, while the conventional-channel and MPT-channel restrictions live in
    ''' the two properties that follow.
    ''' </summary>
    Public Property FccNarrowbanding() As XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictions
        Get
            Return Me._fccRestrictions
        End Get
        Set(ByVal Value As XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictions)
            Me._fccRestrictions = Value
        End Set
    End Property
    Public Property FccRestrictedConventionalChannels() As XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictedConventionalChannels
        Get
            Return Me._fccRestrictedConventionalChannels
        End Get
        Set(ByVal Value As XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictedConventionalChannels)
            Me._fccRestrictedConventionalChannels = Value
        End Set
    End Property
    Public Property FccRestrictedMptChannels() As XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictedMptChannels
        Get
            Return Me._fccRestrictedMptChannels
        End Get
        Set(ByVal Value As XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictedMptChannels)
            Me._fccRestrictedMptChannels = Value
        End Set
    End Property
    Public Property AddressBookEntry() As XpaCore.CommonTier.AddressBookEntry
        Get
            ' This property holds a single AddressBookEntry object. The class keeps no collection
            ' of entries, so assigning here replaces that one object.
            Return Me._addressBookEntry
        End Get
        Set(ByVal Value As XpaCore.CommonTier.AddressBookEntry)
            Me._addressBookEntry = Value
        End Set
    End Property
    Public Property CallLists() As clsCallLists
        Get
            Return Me._callLists
        End Get
        Set(ByVal Value As clsCallLists)
            Me._callLists = Value
        End Set
    End Property
    Public Property MessageLists() As clsMessageLists
        Get
            Return Me._messageLists
        End Get
        Set(ByVal Value As clsMessageLists)
            Me._messageLists = Value
        End Set
    End Property
    Public Property StatusLists() As clsStatusLists
        Get
            ' _statusLists is separate from both mobjStatuses and _statusSendOptions. Replacing
            ' StatusLists does not change what Statuses or StatusSendOptions return.
            Return Me._statusLists
        End Get
        Set(ByVal Value As clsStatusLists)
            Me._statusLists = Value
        End Set
    End Property
    Public Property Talkgroups() As clsTalkgroups
        Get
            ' Talkgroups, CallLists and MessageLists each have their own field and setter.
            ' Swapping one list object leaves the others as they were.
            Return Me._talkgroups
        End Get
        Set(ByVal Value As clsTalkgroups)
            Me._talkgroups = Value
        End Set
    End Property
    Public Property StatusSendOptions() As XpaCore.CommonTier.StatusSendOptions
        Get
            Return Me._statusSendOptions
        End Get
        Set(ByVal Value As XpaCore.CommonTier.StatusSendOptions)
            Me._statusSendOptions = Value
        End Set
    End Property
    ''' <summary>
    ''' Read-only, so every caller shares this single IPAddressUtil instance.
    ''' </summary>
    Public ReadOnly Property IPAddressUtil() As XpaCore.CommonTier.IPAddressUtil
        Get
            ' The field is named _ipAddressUtils, in the plural, while the property is
            ' IPAddressUtil. No member of this class reassigns the field after its initializer.
            Return Me._ipAddressUtils
        End Get
    End Property
#End Region
End Class
