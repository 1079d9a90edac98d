Option Strict On
Option Explicit On

Imports Types
Imports XpaCore.CommonTier
Imports XpaCore
Imports ResourceEN = TerminalSupportSoftwareResources.Properties.Resources

''' <summary>
''' Adjusts P25 trunked records. A record number in DB200 refers to the same network's record in
''' DB230 and DB021.
''' </summary>
Public Class P25TrunkedBase
    Inherits XpaCore.CommonTier.P25Trunked

#Region "Append 0 to key type field to increment the length of the string."

#Region " AppendKeyTypeToAntiTamperField "
    ''' <summary>
    ''' Appends a "0" key-type digit to each P25 trunked network's 9-character tamper token, for
    ''' example "123456789" becomes "1234567890". Returns False on the first record whose token
    ''' fails to decrypt, after showing the message. Records handled before that one stay
    ''' changed.
    ''' </summary>
    Public Function AppendKeyTypeToAntiTamperField(ByVal provider As Iprovider, ByVal messenger As ITransMessage) As Boolean
        Dim record As Integer
        For record = 1 To provider.Items(DB200_CHANNEL_TRUNKING).RecordCount
            If (provider.Items(DB200_CHANNEL_TRUNKING).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(record) = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK) Then

                ' The anti-tamper field can be modified by whoever knows the EncodingKey because
                ' the encoding key is stored in the user code. As such, it is encrypted in a way
                ' other than the standard encrypted string format. Just ignore all the fields
                ' in the word and use only character 1 to 9. 
                Dim decodedToken As String

                Dim conventionalItem As IdbItem = provider.Items(DB230_CHANNEL_CONVENTIONAL)
                Try
                    ' Only IndexOutOfRangeException is caught here, so any other decryption
                    ' exception reaches the caller.
                    decodedToken = messenger.TEADecryptString(conventionalItem.Fields("DSDBM_DATA_TAMPER_CHECK").ValueString(record), "", True)
                Catch ex As IndexOutOfRangeException
                    messenger.MsgBox(ResourceEN.AntiTamperInformationIsInvalidCannotOpenFile, MsgBoxStyle.Critical)
                    Return False
                End Try

                ' Only 9-character tokens are extended, so calling this twice does not grow a
                ' token past 10. Tokens of any other length are left as they are.
                If decodedToken.Length = 9 Then
                    decodedToken += (0).ToString()
                    conventionalItem.Fields("DSDBM_DATA_TAMPER_CHECK").ValueString(record) = messenger.TEAEncryptString(decodedToken, "", True)
                End If
                conventionalItem = Nothing
            End If

        Next
        Return True
    End Function
#End Region

#Region " RemoveKeyTypeFromAntiTamperField "
    ''' <summary>
    ''' Reverses AppendKeyTypeToAntiTamperField. There is no catch here, so a decryption failure
    ''' reaches the caller.
    ''' </summary>
    Public Sub RemoveKeyTypeFromAntiTamperField(ByVal provider As Iprovider, ByVal messenger As ITransMessage)
        Dim record As Integer
        For record = 1 To provider.Items(DB200_CHANNEL_TRUNKING).RecordCount
            If (provider.Items(DB200_CHANNEL_TRUNKING).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(record) = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK) Then

                Dim conventionalItem As IdbItem = provider.Items(DB230_CHANNEL_CONVENTIONAL)
                Dim decodedToken As String = messenger.TEADecryptString(conventionalItem.Fields("DSDBM_DATA_TAMPER_CHECK").ValueString(record), "", True)
                If decodedToken.Length = 10 Then
                    ' Drops the last character, for example "1234567890" becomes "123456789".
                    conventionalItem.Fields("DSDBM_DATA_TAMPER_CHECK").ValueString(record) = messenger.TEAEncryptString(decodedToken.Substring(0, decodedToken.Length - 1), "", True)
                    ' The key type is reset only when the token was trimmed, and only where
                    ' this field exists.
                    If conventionalItem.Fields.Exists("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE") Then
                        conventionalItem.Fields("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").ValueLong(record) = 0
                    End If
                End If
                conventionalItem = Nothing
            End If
        Next

    End Sub
#End Region

#End Region

    ''' <summary>Fix the Dynamic Regrouping channel field to match the trunked system.</summary>
    Public Sub FixDynamicRegroupingChannelsForTrunkingNetwork(messenger As ITransMessage, srcProvider As Iprovider, destProvider As Iprovider)
        ' Reads the current values from srcProvider and writes to destProvider. The change
        ' list depends on srcProvider still holding the values from before the fix.
        Dim trunkedProfileItem As IdbItem = srcProvider.Items(DB230_CHANNEL_CONVENTIONAL)

        Dim trunkedRecords As Integer() = srcProvider.Items(DB200_CHANNEL_TRUNKING).Fields("DSDBM_NETWORK_MODULATION_TYPE").FindMatchesLong(cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK)
        If trunkedRecords.Length > 0 Then

            Dim trunkedZonesData = From record In trunkedRecords
                                   Select New DynamicRegroupProfileData(record,
                                                                        trunkedProfileItem.Fields("DSDBM_APCO_TRUNKED_HOME_SYS_ID").ValueLong(record),
                                                                        trunkedProfileItem.Fields("DSDBM_APCO_TRUNKED_HOME_WACN_ID").ValueLong(record),
                                                                        trunkedProfileItem.Fields("DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE").ValueLong(record) = 1,
                                                                        trunkedProfileItem.Fields("DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL").ValueLong(record))

            ' Zones are grouped by system and WACN, for example SystemId 12 and Wacn 345 give
            ' "12|345". Every zone in one group gets the same regroup channel.
            Dim trunkedZonesBySystem = trunkedZonesData.GroupBy(Function(trunkedZoneData) String.Format("{0}|{1}", trunkedZoneData.SystemId, trunkedZoneData.Wacn))

            Dim changedNetworks As New List(Of String)

            For Each trunkedZonesForSystem In trunkedZonesBySystem
                Dim networksForSystem As IEnumerable(Of Integer)
                Dim correctChannelIndex As Integer = -1

                Dim tempTrunkedZonesForSystem = From trunkedZoneForSystem In trunkedZonesForSystem
                                                Where trunkedZoneForSystem.RegroupEnabled
                ' A system with no regroup-enabled zone is skipped entirely. None of its
                ' records are written or reported.
                If tempTrunkedZonesForSystem.Count = 0 Then
                    Continue For
                End If

                Dim tempNetworksForSystem = From regroupChannelData In tempTrunkedZonesForSystem
                                        Select regroupChannelData.ChannelRecord
                ' The candidate channels are the distinct regroup channel values of the
                ' enabled zones, in first-seen order.
                networksForSystem = From networkRecord In tempNetworksForSystem
                                        Distinct

                Dim allChannelRecords = From channelData In trunkedZonesForSystem
                                        Select channelData.RecordNumber

                '' extract network id of each channel in the zone
                For Each networkId In networksForSystem
                    ' The regroup channel value is read as a 0-based DB005 index. For example,
                    ' value 3 reads DB005 record 4. If that record's ChannelNetworkId is 6, it
                    ' belongs to network record 7, which must be one of this system's records.
                    Dim correctChannelIndexId = (networkId + 1)
                    ' The first candidate whose channel belongs to this system wins, and the
                    ' other candidates are ignored.
                    If allChannelRecords.Contains(srcProvider.Items(DB005_CHANNEL).Fields("ChannelNetworkId").ValueLong(correctChannelIndexId) + 1) Then
                        'if true set the corrected index of the regroup id
                        correctChannelIndex = networkId
                        Exit For
                    End If
                Next

                ' Every zone in the system is written, including zones that had regrouping
                ' off. These are switched on with the chosen channel. If no candidate matched,
                ' all zones get channel 0 and regrouping off.
                For Each trunkedZoneForSystem In trunkedZonesForSystem
                    ' Set it to the same channel for all network records

                    If correctChannelIndex <> -1 Then
                        destProvider.Items(DB230_CHANNEL_CONVENTIONAL).Fields("DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL").ValueLong(trunkedZoneForSystem.RecordNumber) = correctChannelIndex
                        destProvider.Items(DB230_CHANNEL_CONVENTIONAL).Fields("DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE").ValueLong(trunkedZoneForSystem.RecordNumber) = 1
                    Else
                        destProvider.Items(DB230_CHANNEL_CONVENTIONAL).Fields("DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL").ValueLong(trunkedZoneForSystem.RecordNumber) = 0
                        destProvider.Items(DB230_CHANNEL_CONVENTIONAL).Fields("DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE").ValueLong(trunkedZoneForSystem.RecordNumber) = 0
                    End If

                    If FieldsHaveChanged(srcProvider, destProvider, trunkedZoneForSystem.RecordNumber) Then
                        Dim networkItem As IdbItem = srcProvider.Items(DB021_NETWORK)
                        ' One name is added for each changed record, looked up by the same
                        ' record number in DB021.
                        changedNetworks.Add(networkItem.Fields("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT").ValueString(trunkedZoneForSystem.RecordNumber))
                    End If
                Next

            Next

            ' tell the user which networks have changed if any
            If changedNetworks.Count > 0 Then
                ' The list is shown only when at least one record differs from the source.
                messenger.ShowTodoList(String.Format(ResourceEN.DynamicRegroupingChannelAssignmentsHaveChanged, Environment.NewLine), changedNetworks)
            End If
        End If

        trunkedProfileItem = Nothing
    End Sub

    ''' <summary>
    ''' Returns True when either the regroup channel or the regroup enable differs between the
    ''' two providers for this record.
    ''' </summary>
    Private Function FieldsHaveChanged(sourceProvider As Iprovider, destProvider As Iprovider, recordNumber As Integer) As Boolean
        Dim trunkedProfileItem As IdbItem = sourceProvider.Items(DB230_CHANNEL_CONVENTIONAL)
        Dim trunkedProfileItemDest = destProvider.Items(DB230_CHANNEL_CONVENTIONAL)
        If (trunkedProfileItem.Fields("DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL").ValueLong(recordNumber) = trunkedProfileItemDest.Fields("DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL").ValueLong(recordNumber)) AndAlso (trunkedProfileItem.Fields("DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE").ValueLong(recordNumber) = trunkedProfileItemDest.Fields("DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE").ValueLong(recordNumber)) Then

            Return False
        Else

            Return True

        End If
    End Function

    ''' <summary>
    ''' Clears dynamic power control on every DB230 record, whatever the network type. Always
    ''' returns True.
    ''' </summary>
    Public Function DisableDynamicPowerControl(provider As Iprovider) As Boolean
        ' Not supporting this feature yet
        Dim DB230RecordCount As Integer = provider.Items(DB230_CHANNEL_CONVENTIONAL).RecordCount
        For record As Integer = 1 To DB230RecordCount
            provider.Items(DB230_CHANNEL_CONVENTIONAL).Fields("DSDBM_APCO_TRUNKED_DYNAMIC_POWER_CONTROL_ENABLED").ValueLong(record) = 0
        Next
        Return True
    End Function

    ''' <summary>
    ''' Check the hunt threshold range in DB452 
    ''' </summary>
    ''' <returns>True if range is valid, False otherwise</returns>
    Public Overridable Function CheckHuntThresholdRangeForDb452(provider As Iprovider, messenger As ITransMessage) As Boolean
        Dim p25TrunkingZonesDb = provider.Items(DB230_CHANNEL_CONVENTIONAL)
        Dim channelTrunkingDb = provider.Items(DB200_CHANNEL_TRUNKING)

        ' Only P25 trunked records are checked. The valid values are 5, 10, 15 and 20, so 12,
        ' 0 or 25 fail.
        Dim invalidHuntThresholdRecords = From record In channelTrunkingDb.RecordNumbers
                                          Let networkType = CType(channelTrunkingDb.Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(record), cpapcv_networkModulationType_t)
                                          Let huntThresholdValue = p25TrunkingZonesDb.Fields("DSDBM_APCO_TRUNKED_HUNT_THRESHOLD").ValueLong(record)
                                          Where networkType = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK
                                          Where huntThresholdValue > 20 OrElse huntThresholdValue < 5 OrElse huntThresholdValue Mod 5 <> 0
                                          Select [record]

        If invalidHuntThresholdRecords.Any Then

            ' The message arguments are the minimum, maximum and step used in the check above.
            messenger.MsgBox(ResourceEN.OneOrMoreNetworksHaveInvalidHuntThreshold, MsgBoxStyle.Exclamation,
                             CStr(5), CStr(20), CStr(5))
            Return False
        Else
            ' Also reached when there are no P25 trunked records.
            Return True
        End If
    End Function

End Class
