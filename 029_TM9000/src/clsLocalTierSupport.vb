Imports Types

Imports XpaCore.CommonTier
Imports System.Collections.Generic
Imports ComVectorLib1
Imports TerminalSupportSoftwareResources.Properties

'Local support classes to be used by this tier.
'These should be functionally isolated i.e not used by other tiers
'if so then leave in CommonIPTier.

Friend Class clsLocalTierSupport

    ''' <summary>
    ''' Order matters here. Labels and state are cleared first, then the collections are rebuilt
    ''' for the new tier.
    ''' </summary>
    Public Sub ResetOnTierChange(ByVal tier As Types.Itier)
        KeySettings.ResetFunctionKeyComboLabels()
        ProgIO.InvalidateState()
        ProgIO.InitialiseProgIOCollections(tier)
    End Sub

    Public Property AniDecode() As T8200.clsANILookup = New T8200.clsANILookup()
    Public Property BackwardsCompatibility As New CommonBackwardsCompatibility

    Public Property ControlChannelLists As New ControlChannelLists

    Public Property NoiseBlanker As New NoiseBlanker
    Public Property LoneWorker As New LoneWorker

    Public Property PTT() As New T8200.Ptt
    Public Property Tones As New XpaCore.CommonTier.UserInterface.Tones

    Public Property Channels() As clsChannels = New clsChannels()
    Public ReadOnly Property MDC() As clsMDC = New clsMDC()
    Public ReadOnly Property Startup() As clsStartup = New clsStartup()
    Public Property TalkGroups() As clsTalkgroups = New clsTalkgroups()
    Public Property TrunkedNetwork() As clsP25Trunked = New clsP25Trunked()
    Public ReadOnly Property KMFProfiles As New clsKMFProfiles()
    Public ReadOnly Property SiteLists() As New clsSiteLists
    Public ReadOnly Property CallLists() As New T8200.clsCallLists()
    Public ReadOnly Property PhoneCallLists() As New clsPhoneCallLists()
    Public ReadOnly Property MessageLists() As New T8200.clsMessageLists()
    Public Property ChannelProfile() As clsChannelProfile = New clsChannelProfile()
    Public ReadOnly Property StatusLists() As New T8200.clsStatusLists()
    Public Property Emergency() As clsEmergency = New clsEmergency()
    Public Property DTMF() As clsDTMF = New clsDTMF()
    Public ReadOnly Property TwoToneSignalling() As New clsType99
    Public Property KeySettings() As clsKeySettings = New clsKeySettings()
    Public ReadOnly Property ControlHead() As New T8200.clsControlHeadBase()
    Public Property ProgIO() As clsProgIO = New clsProgIO()
    Public ReadOnly Property CibTable() As New T8200.clsCIB()
    Public ReadOnly Property SixteenWaySelector() As New T8200.cls16WaySelector()

    Public Property Zones() As clsZones = New clsZones()
    Public Property ScanGroups() As clsScanGroups = New clsScanGroups()
    Public Property Data() As clsData = New clsData()
    Public Property Encryption() As clsEncryption = New clsEncryption()
    Public Property MenuEdit() As clsMenu = New clsMenu()

    Public ReadOnly Property Compliance() As New FccCompliance()

    Public ReadOnly Property Ppp() As New T8200.clsPointToPointProtocol()
    Public ReadOnly Property SerialPortSettings() As New T8200.clsSerialPortSettings()
    Public ReadOnly Property NetworkAddressTranslation() As New T8200.clsNetworkAddressTranslation()
    Public Property AlphaLabelUtil() As T8200.clsAlphaLabelUtil = New T8200.clsAlphaLabelUtil()
    Public Property GPS() As T8200.clsGps = New T8200.clsGps(AlphaLabelUtil)
    Public Property CustomStringUtil() As CustomStrings = New CustomStrings
    Public Property RepeaterNetwork() As clsRepeaterNetwork = New clsRepeaterNetwork()
    Public ReadOnly Property DatabaseLog() As clsDatabaseLog = New clsDatabaseLog()
    Public ReadOnly Property Audio() As clsAudio = New clsAudio()
    Public ReadOnly Property PatchKeys() As PatchKeys = New PatchKeys()
    Public ReadOnly Property ThreeWaySelectors() As ThreeWaySelector = New ThreeWaySelector()
    Public Property ZoneIdInvariant As New XpaCore.CommonTier.ZoneIdInvariant
    Public Property FccNarrowbanding As New XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictions
    Public Property FccRestrictedConventionalChannels As New XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding.FccRestrictedConventionalChannels
    Public Property IPAddressUtil As New XpaCore.CommonTier.IPAddressUtil
    Public Property PASpeaker As New PASpeaker

    Public Property EsnBackwardsCompatibility As New EsnBackwardsCompatibility
    Public Property GlobalPresets As New T8200.clsGlobalPresets

    Public Property AddressBookEntry As New XpaCore.CommonTier.AddressBookEntry
End Class

Friend Class clsKMFProfiles

    ''' <summary>
    ''' Field reached through Field rather than through the profile items. It keeps a copy of
    ''' each record's profile ID and is the field the records are sorted by.
    ''' </summary>
    Const cKMFProfileIDTracker As String = "KMFProfileId"
    Const cKMFProfileID As String = "DSDBM_APCO_KMF_PROFILE_ID"

    Const cCurrentKMFProfileID As String = "CurrentKMFProfileNr"


    ''' <summary>
    ''' Fills the profile ID choices. Always returns True, and does nothing if the list is
    ''' Nothing. With no profiles the list holds just one blank entry.
    ''' </summary>
    Public Function GetKMFProfileIDComboItems(ByVal objProvider As Iprovider, ByVal strUIID As String, ByVal lngRecordNr As Integer, ByVal xarComboItems As List(Of String)) As Boolean

        If xarComboItems IsNot Nothing Then
            With objProvider
                If .Items(NoPartitionsource.KmfParticipantProfiles).RecordCount = 0 Then
                    xarComboItems.Clear()
                    xarComboItems.Add(String.Empty)
                Else
                    Dim llngProfileCount As Integer
                    For llngProfileCount = 1 To .Items(NoPartitionsource.KmfParticipantProfiles).RecordCount
                        ' Appends after any entries already in the list rather than replacing
                        ' them.
                        xarComboItems.Add(.Items(NoPartitionsource.KmfParticipantProfiles).Fields(cKMFProfileID).ValueLong(llngProfileCount).ToString())
                    Next

                    ' The first slot of the list is always made blank.
                    xarComboItems(0) = String.Empty
                End If

            End With
        End If
        Return True

    End Function

    ''' <summary>
    ''' Refuses to delete a profile that any zone basics record still refers to. The match is on
    ''' the ID as text, and FindString returns -1 when no record matches.
    ''' </summary>
    Public Function OnValidateDeleteKMFProfileID(ByVal lngItemNr As Integer, ByVal lngRecordNr As Integer, ByVal objTier As Types.Itier) As Boolean
        Dim strMessage As String = String.Empty
        Dim llngProfileID As Integer = objTier.CurrentProvider.Items(lngItemNr).Fields(cKMFProfileID).ValueLong(lngRecordNr)
        Dim llngNetworkRecord As Integer = objTier.CurrentProvider.Items(NoPartitionsource.ZoneBasics).Fields("DSDBM_VIRTUAL_KMF_PROFILE_ID").FindString(llngProfileID.ToString)

        If llngNetworkRecord <> -1 Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.KmfProfileId_Tk0_CannotBeDeletedAsItIsBeingUsedByOneOrMoreNetworks
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, llngProfileID.ToString)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Rejects an ID that another profile record already holds and returns False. Otherwise it
    ''' stores the ID in the tracker and makes this record the current one.
    ''' </summary>
    Public Function OnChangeKMFProfileID(ByVal objTier As Types.Itier, ByVal lngKMFProfileID As Integer, ByVal lngRecordNr As Integer) As Boolean
        Dim strMessage As String = String.Empty
        Dim llngReturn As Boolean = False
        With objTier.CurrentProvider
            Dim llngKMFProfileRecord As Integer = .Items(NoPartitionsource.KmfParticipantProfiles).Fields(cKMFProfileID).FindLong(lngKMFProfileID)
            If llngKMFProfileRecord <> -1 Then
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.KmfProfileId_Tk0_AlreadyExists
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, lngKMFProfileID.ToString)
            Else
                .Field(cKMFProfileIDTracker).ValueLong(lngRecordNr) = CInt(lngKMFProfileID)
                .Field(cCurrentKMFProfileID).ValueLong() = CInt(lngRecordNr)
                Return True
            End If

        End With
        Return llngReturn
    End Function

    ''' <summary>
    ''' Selects the record holding the given ID as the current one. FindLong gives -1 when no
    ''' record holds it, and that -1 is stored as is. Always returns True.
    ''' </summary>
    Public Function OnChangeCurrentKMFProfile(ByVal objTier As Types.Itier, ByVal lngKMFProfileID As Integer) As Boolean
        Dim llngReturn As Boolean = False
        With objTier.CurrentProvider
            Dim llngProfileID As Integer = .Items(NoPartitionsource.KmfParticipantProfiles).Fields(cKMFProfileID).FindLong(lngKMFProfileID)
            .Field(cCurrentKMFProfileID).ValueLong() = CInt(llngProfileID)
        End With
        Return True
    End Function

    ''' <summary>
    ''' Gives the record just added (the last, numbered by the record count) the lowest profile
    ''' ID from 1 upwards that no other record holds. There are count-1 other records and count
    ''' candidates, so a free ID is always found. Example: existing IDs 1, 2 and 4 plus the new
    ''' fourth record give 3; existing IDs 1, 2 and 3 give 4.
    ''' </summary>
    Private Function AddKMFProfileIDs(ByVal objTier As Types.Itier, ByVal Provider As Types.Iprovider) As Boolean
        Dim llngNewRecord As Integer
        Dim llngRecord As Integer
        Dim llngAddRecordNumber As Integer
        Dim larrSortFields(0) As Types.IdbField

        With objTier.CurrentProvider
            Dim lblnUpdateState As Boolean = .UpdateUIOnFieldChange
            ' Field writes below do not refresh the UI one by one; the caller's setting is put
            ' back at the end.
            .UpdateUIOnFieldChange = False

            Dim lobjProfileIdField As IdbField = .Items(NoPartitionsource.KmfParticipantProfiles).Fields(cKMFProfileID)
            Dim lobjProfileIdTracker As IdbField = .Field(cKMFProfileIDTracker)
            llngAddRecordNumber = lobjProfileIdField.RecordCount
            llngNewRecord = -1
            ' Marks the new record with -1 first so that whatever it holds is not counted as
            ' taken during the search.
            lobjProfileIdField.ValueLong(llngAddRecordNumber) = -1
            For llngRecord = 1 To llngAddRecordNumber
                If lobjProfileIdField.FindLong(llngRecord) = -1 Then
                    llngNewRecord = llngRecord
                    Exit For
                End If
            Next llngRecord
            lobjProfileIdField.ValueLong(llngAddRecordNumber) = llngNewRecord

            lobjProfileIdTracker.ValueLong(llngAddRecordNumber) = llngNewRecord

            .Field(cCurrentKMFProfileID).ValueLong() = CInt(llngAddRecordNumber)

            ' Re-sorts the profile records by the tracker ID, so the list stays in ascending
            ' ID order after the new ID is assigned.
            larrSortFields(0) = lobjProfileIdTracker
            .Items(NoPartitionsource.KmfParticipantProfiles).SortValuesByField(larrSortFields, -1)
            .UpdateUIOnFieldChange = True
            .UpdateUIOnFieldChange = lblnUpdateState
            Return True
        End With
    End Function

    Public Function PostAddProcessingKMFProfile(ByVal objTier As Types.Itier, ByVal objProvider As Types.Iprovider, ByVal strGridID As String) As Boolean

        Return AddKMFProfileIDs(objTier, objProvider)

    End Function

    ''' <summary>
    ''' Copies the stored profile ID of this record into the tracker field.
    ''' </summary>
    Public Sub GetVirtualKMFProfileID(ByVal Provider As Types.Iprovider, ByVal lngRecordNr As Integer)
        With Provider
            .Field(cKMFProfileIDTracker).ValueLong(lngRecordNr) = .Items(NoPartitionsource.KmfParticipantProfiles).Fields(cKMFProfileID).ValueLong(lngRecordNr)
        End With
    End Sub

    ''' <summary>
    ''' Joins the four separate address fields, in order, into the single list field that is
    ''' stored.
    ''' </summary>
    Public Sub SetKMFIPAddress(ByVal objProvider As Types.Iprovider, ByVal lngRecNr As Integer)
        Dim larrIPAddress As New VLong
        larrIPAddress.Capacity = 4

        With objProvider.Items(NoPartitionsource.KmfParticipantProfiles)
            larrIPAddress.Add(.Fields("DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM1").ValueLong(lngRecNr))
            larrIPAddress.Add(.Fields("DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM2").ValueLong(lngRecNr))
            larrIPAddress.Add(.Fields("DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM3").ValueLong(lngRecNr))
            larrIPAddress.Add(.Fields("DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM4").ValueLong(lngRecNr))

            .Fields("DSDBM_APCO_OTAR_KMF_IP_ADDRESS").ValueNumList(lngRecNr) = larrIPAddress
        End With

    End Sub

    Public Sub GetKMFIPAddress(ByVal objProvider As Types.Iprovider, ByVal lngRecNr As Integer)
        Dim larrIPAddress As VLong

        With objProvider.Items(NoPartitionsource.KmfParticipantProfiles)
            larrIPAddress = .Fields("DSDBM_APCO_OTAR_KMF_IP_ADDRESS").ValueNumList(lngRecNr)

            ' Only a list of exactly four values is split back into the four fields; any other
            ' length leaves them as they were.
            If larrIPAddress.Count = 4 Then
                .Fields("DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM1").ValueLong(lngRecNr) = larrIPAddress(0)
                .Fields("DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM2").ValueLong(lngRecNr) = larrIPAddress(1)
                .Fields("DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM3").ValueLong(lngRecNr) = larrIPAddress(2)
                .Fields("DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM4").ValueLong(lngRecNr) = larrIPAddress(3)
            End If
        End With
    End Sub

End Class
