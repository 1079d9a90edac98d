Option Strict On

Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports XpaCore
Imports XpaCore.CommonGlobals

Public Class ChannelProfilesBase
    Inherits XpaCore.CommonTier.ChannelProfile

    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Gives every record in table 21 that has an empty name a default label built from its
    ''' NetworkIdTracker. Records are handled in order, so earlier records claim the plain label
    ''' first.
    ''' </summary>
    Public Sub PopulateEmptyChannelProfileLabels(provider As Iprovider)
        Dim currentTab As IdbItem
        Dim recordNumber As Integer

        currentTab = provider.Items(21)

        For recordNumber = 1 To currentTab.RecordCount
            If currentTab.Fields("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT").ValueString(recordNumber).Length = 0 Then
                AssignNewProfileLabel(provider, recordNumber, currentTab.Fields("NetworkIdTracker").ValueLong(recordNumber))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Assigns a new profile lable based on ID, which is default:
    ''' P_NN (where NN is ID value)
    ''' If wizard has already been run, P_NN may already exist.
    ''' It adds a suffix to the name, until it is unique.
    ''' </summary>
    Protected Sub AssignNewProfileLabel(provider As Iprovider, profileRecordNumber As Integer, profileId As Integer)
        Dim field As IdbField
        Dim labelSuffix As Integer

        field = provider.Field("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT")
        field.ValueString(profileRecordNumber) = String.Format(Resources.Profile_Tk0_, profileId)
        labelSuffix = 1
        ' CountMatchesString also counts the label just written, so a count above 1 means
        ' another record already uses it. Suffixes start at 2. For example, if the plain label
        ' and its "-2" form are both taken, the loop settles on "-3".
        While field.CountMatchesString(field.ValueString(profileRecordNumber)) > 1
            labelSuffix += 1
            field.ValueString(profileRecordNumber) = String.Format(Resources.Profile_Tk0_, profileId) & "-" & labelSuffix
        End While

    End Sub

    ''' <summary>
    ''' Called after a network record's signalling system or type changes. oldSigId and
    ''' oldSigType hold the values from before the change, and recordNr is the network record.
    ''' </summary>
    Public Overridable Sub OnSignallingIdOrTypeChanged(tier As Itier, oldSigId As Integer, oldSigType As cpcvnw_networkType_t, recordNr As Integer)
        Dim newSigId As Integer
        Dim newSigType As Integer

        'If the Phoenix tier is loaded then, for now, don't
        'support the range of provider events at all.
        If IsApcoProgTier(tier.CurrentTierInfo.TierName) Then
            If Not IsApcoPhase2Tier(tier.CurrentTierInfo.TierName) Then
                Exit Sub
            End If
        End If

        'Deal with a change to the channel sig-sysem, as indicated by the value of the record number parameter.

        newSigId = tier.CurrentProvider.Field("NetworkSignallingID").ValueLong(recordNr)

        'The channel's sig. type gets set up before its sig-system
        newSigType = tier.CurrentProvider.Field("SignallingType").ValueLong(recordNr)

        'Delete any channel presets for old sig-system from the soft pin pool
        Select Case oldSigType

            Case cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK

                gobjLocalTier.SelcallChannelPresets.DeletePresetsForNetwork(tier, recordNr)  'Bug #4293. Selcall presets must now be removed when signalling type is changed from analog to digital.
                gobjLocalTier.SelcallNetworkPresets.DeletePresetsForNetwork(tier, recordNr, False, oldSigId)  'Mantis #4373. Selcall preset numbers must now be reset
                gobjLocalTier.GlobalPresets.DeleteOrClearPresetsForNetwork(tier, recordNr)   'Handling of global presets always must be done; NOT ignoring MAI even in the Global Presets Menu
                ' Leaving analog switches off the caller ID display and the incoming ANI
                ' display for this record.
                tier.CurrentProvider.Field("21.DSDBM_NETWORK_DISPLAY_CALLER_ID").ValueLong(recordNr) = 0    'Bug #4623
                tier.CurrentProvider.Field("21.DSDBM_NETWORK_DISPLAY_INCOMING_ANI").ValueLong(recordNr) = 0

                'Set the audible alerts' tones to the first entries
                'in the predefined tone sequence for the new sig. sys.
                'There is no need to consider the prospect of output
                'ACC2 as the alert tones don't work.
                gobjLocalTier.Networks.InitialiseChannelToneSettings(tier, recordNr)

            Case cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK

                'Delete all DTMF presets for the channel
                gobjLocalTier.DTMF.ClearChannelPresets(tier, recordNr)
                gobjLocalTier.GlobalPresets.DeleteOrClearPresetsForNetwork(tier, recordNr)   'Handling of global presets always must be done; NOT ignoring MAI even in the Global Presets Menu

            Case cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK

                gobjLocalTier.MDC1200.DeletePresetsForNetwork(tier, recordNr)

        End Select

        'Update any channel presets for new sig. sys.
        gobjLocalTier.Networks.UpdateChannelPresetsForNetworkSigTypeChange(tier, newSigId, newSigType, recordNr)

        'Reset the PTT signalling if not a phase 2 tier, or if the new signalling type is analog
        If (Not IsApcoPhase2Tier(tier.CurrentTierInfo.TierName)) OrElse (newSigType = cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK) Then
            gobjLocalTier.Networks.ResetPTTSignalling(tier, newSigId, newSigType, recordNr)
        End If

    End Sub

    ''' <summary>
    ''' When PTTPressCallSetup1 in table 1096 equals 1, turns audible side tones on for each
    ''' analog or DTMF network in table 21 that has them off. The user is asked once, before the
    ''' first change. Any answer other than Yes leaves every record unchanged.
    ''' </summary>
    Public Sub FinalValidateAudibleSideTones(ByVal tier As Itier, ByVal message As String)
        Dim networkTab As IdbItem
        Dim sigType As cpcvnw_networkType_t
        Dim recordNumber As Integer
        Dim userInformed As Boolean = False
        Dim bUpdateOnFieldChange As Boolean

        networkTab = tier.CurrentProvider.Items(21)
        'validate "PTTPressCallSetup1" (SPT2411 - 20): Full Duplex operation settings has special attributes here
        If tier.CurrentProvider.Items(1096).Fields("PTTPressCallSetup1").ValueLong(1) = 1 Then  'is profile 1 selected? (then: attribute of PTTPressCallSetup1 = 0)
            For recordNumber = 1 To networkTab.RecordCount
                sigType = GetSignallingType(tier.CurrentProvider, recordNumber)
                If networkTab.Fields("DSDBM_NETWORK_AUDIBLE_SIDETONES").ValueLong(recordNumber) <> 1 Then
                    If sigType = cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK OrElse
                       sigType = cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK Then
                        'The user will be informed once only
                        'irrespective of the number of audible alerts
                        'on offer for analog/ digital DTMF channels.
                        If userInformed = False Then
                            If tier.Messenger.MsgBox(message, MsgBoxStyle.Information Or MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                                Exit For
                            Else
                                userInformed = True
                            End If
                        End If
                        ' Forces UI updates on for this write, then restores the caller's
                        ' setting.
                        bUpdateOnFieldChange = tier.CurrentProvider.UpdateUIOnFieldChange
                        'set Audible Side Tones = yes
                        tier.CurrentProvider.UpdateUIOnFieldChange = True
                        networkTab.Fields("DSDBM_NETWORK_AUDIBLE_SIDETONES").ValueLong(recordNumber) = 1
                        tier.CurrentProvider.UpdateUIOnFieldChange = bUpdateOnFieldChange
                    End If
                End If
            Next
        End If


    End Sub


End Class
