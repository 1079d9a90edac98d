Option Strict On
Option Explicit On

Imports System.Collections.Generic
Imports System.Linq
Imports Types

Module modvalTM9000DeleteRecord

#Region "Public Methods"

    '//  A Delete Record is requested by the RecordSet object
    '//  Validate here and give oportunity to cancel..
    '//  This is called Before the delete has been done
    Public Function DeleteRecords(ByVal lngItemNr As Integer, ByVal recordNumbers As IEnumerable(Of Integer), ByVal objTier As Itier, ByVal delegateTier As Itier) As Boolean

        Dim i As Integer
        Dim strErrors As String = String.Empty
        Dim lngChannelNumber As Integer
        Dim lngZoneId As Integer

        Select Case lngItemNr

            Case 5
                ' Single() throws unless exactly one record number is given, so these cases handle
                ' one record per call.
                Return gobjLocalTier.Channels.OnValidateDeleteChannel(lngItemNr, recordNumbers.Single(), objTier, delegateTier)

            Case 18
                ' An in-zone scan type blocks the delete outright after warning the user.
                If gobjLocalTier.ScanGroups.GetCurrentScanType(objTier.CurrentProvider) = pscvcs_scanType_t.pscvcs_scanType_inzone Then
                    strErrors = TerminalSupportSoftwareResources.Properties.Resources.ChannelsAreMembersOfAnInzoneScanGroupBasedOnTheInzoneScanMemberFieldChannelsFormSetInzoneScanMemberT
                    objTier.Messenger.MsgBox(strErrors, MsgBoxStyle.Exclamation)
                    Return False
                End If

                'first get the appropriate next to current selection channel namber so we can set that after
                If objTier.CurrentProvider.Field("DSDBM_GROUP_CHANNEL_NR").RecordCount = 1 Then
                    ' With a single record, its values come from record 1 even if that is the
                    ' record being deleted.
                    lngChannelNumber = CType(objTier.CurrentProvider.Field("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(1), Integer)
                    lngZoneId = CType(objTier.CurrentProvider.Field("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(1), Integer)

                Else
                    ' Takes the first record other than the one being deleted. Deleting record 1
                    ' of 3 uses record 2's channel and zone. With zero records the loop does not
                    ' run and both values stay 0.
                    For i = 1 To CType(objTier.CurrentProvider.Field("DSDBM_GROUP_CHANNEL_NR").RecordCount, Integer)
                        If i <> recordNumbers.Single() Then
                            lngChannelNumber = CType(objTier.CurrentProvider.Field("DSDBM_GROUP_CHANNEL_NR").ValueLong(i), Integer)
                            lngZoneId = CType(objTier.CurrentProvider.Field("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(i), Integer)
                            Exit For
                        End If
                    Next
                End If

                Return gobjLocalTier.ScanGroups.UpdateGroupMemberRefs(objTier, lngZoneId, lngChannelNumber, recordNumbers.Single())

            Case 21
                Return gobjLocalTier.ChannelProfile.OnValidateDeleteChannelProfile(lngItemNr, recordNumbers.Single(), objTier, delegateTier)

            Case 234
                Return gobjLocalTier.PhoneCallLists.OnValidateDeletePhoneCallList(recordNumbers.Single(), objTier)

            Case 205
                Return gobjLocalTier.MessageLists.OnValidateDeleteMessageList(recordNumbers.Single(), objTier)

            Case 233
                Return gobjLocalTier.KMFProfiles.OnValidateDeleteKMFProfileID(lngItemNr, recordNumbers.Single(), objTier)

            Case 1119
                Return gobjLocalTier.Zones.OnValidateDeleteZone(lngItemNr, recordNumbers.Single(), objTier, delegateTier)

            Case 1202
                Return gobjLocalTier.MessageLists.OnValidateDeleteMessageID(recordNumbers.Single(), objTier)

            Case 1204
                Return gobjLocalTier.ChannelProfile.CanAddDeleteInhibitID(objTier)

            Case 1235
                Return gobjLocalTier.PhoneCallLists.OnValidateDeletePhoneCallID(recordNumbers.Single(), objTier)

            Case 16
                If gobjLocalTier.ScanGroups.OnValidateDeleteScanGroupPreDelegate(objTier, recordNumbers.Single()) Then
                    ' Order matters: the pre-delegate check runs first, then the default
                    ' validator, then the post-delegate check. Any False cancels the delete and
                    ' later steps do not run.
                    If delegateTier.Validator.DeleteRecords(lngItemNr, New Integer() {recordNumbers.Single()}) Then
                        If gobjLocalTier.ScanGroups.OnValidateDeleteScanGroupPostDelegate(objTier, recordNumbers.Single()) Then
                            Return True
                        End If
                    End If
                End If
                Return False

            Case 222
                Return gobjLocalTier.Encryption.OnValidateDeleteKey(recordNumbers.Single(), objTier)

            Case 213
                Return gobjLocalTier.SiteLists.OnValidateDeleteSiteList(recordNumbers.Single(), objTier)

            Case 1313
                Return gobjLocalTier.SiteLists.OnValidateDeleteSiteID(lngItemNr, recordNumbers.Single(), objTier)

            Case 1331
                Return gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(objTier, False, 0)

            Case 228
                Return gobjLocalTier.ControlChannelLists.ValidateDeleteControlChannelList(objTier, recordNumbers.Single())

            Case 1332
                ' Deleting a virtual control channel can never be cancelled, and the default
                ' validator is not consulted.
                gobjLocalTier.ControlChannelLists.OnDeleteVirtualControlChannel(objTier.CurrentProvider, recordNumbers.Single())
                Return True

            Case Else

        End Select

        ' Only Case Else reaches here. Every other case returns before this line.
        Return delegateTier.Validator.DeleteRecords(lngItemNr, recordNumbers)
    End Function

#End Region

End Module
