Option Strict On
Option Explicit On

Imports Types
Imports XpaCore.CommonTier
Imports XpaCore
Imports ResourceEN = TerminalSupportSoftwareResources.Properties.Resources

''' <summary>
''' Decides whether patch-key encryption options apply to a network record, and resets the ones
''' that don't.
''' </summary>
Public Class PatchKeys

    ''' <summary>
    ''' Returns the state of the Dynamic Patch Key Configuration Item
    ''' </summary>
    ''' <param name="tier">The tier context to test against.</param>
    ''' <param name="recordNumber">The record number within the tier context to test against.</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Access via the TrunkedNetwork class. There is no public
    ''' version of this method.
    ''' </remarks>
    Friend Function GetDynamicPatchKeysEnabledState(
            tier As Itier, recordNumber As Integer,
            ignoreTrunkingKeyRequirement As Boolean) As Boolean

        ' Dynamic patch keys need super group patch keys, so this check covers the trunking
        ' key and the encryption setting as well.
        If Not GetSuperGroupPatchKeysEnabledState(tier, recordNumber, ignoreTrunkingKeyRequirement) Then
            'Instantly return if super group patch keys are disabled.
            Return False
        End If

        'If there is a value in DB230 and that value is a link to a channel in DB1123, then enable patch keys.
        Dim channelPatchTable As IdbItem = tier.CurrentProvider.Items(DB230_CHANNEL_CONVENTIONAL)
        Dim trunkChannelTable As IdbItem = tier.CurrentProvider.Items(DB1123_TRUNKED_CHANNEL_LIST)

        Dim configuredRegroupingZone As String
        Dim configuredRegroupingChannel As String
        configuredRegroupingZone = channelPatchTable.Fields("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE").ValueString(recordNumber)
        configuredRegroupingChannel = channelPatchTable.Fields("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL").ValueString(recordNumber)

        'If either string is empty...
        'Then dynamic patch is disabled.
        If String.IsNullOrEmpty(configuredRegroupingZone) OrElse
                String.IsNullOrEmpty(configuredRegroupingChannel) OrElse
                configuredRegroupingZone = ResourceEN.None OrElse
                configuredRegroupingChannel = ResourceEN.None Then
            Return False
        End If

        ' Empty values and the None label are screened out above. Any other non-numeric text
        ' makes Convert.ToInt32 throw a FormatException.
        Dim regroupingZoneAsInt As Integer = Convert.ToInt32(configuredRegroupingZone)
        Dim regroupingChannelAsInt As Integer = Convert.ToInt32(configuredRegroupingChannel)

        ' Enabled only if DB1123 has a row with this zone, this channel number and this
        ' network record.
        If trunkChannelTable.FindMatches( _
                  {"ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER", "ChannelNetworkIdUI"}, _
                  New Object() {regroupingZoneAsInt, regroupingChannelAsInt, recordNumber}).Any Then

            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns the state of the Super Group Patch Keys Configured Item
    ''' </summary>
    ''' <param name="tier">The tier context to test against.</param>
    ''' <param name="recordNumber">The record number within the tier context to test against.</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Access via the TrunkedNetwork class. There is no public
    ''' version of this method.
    ''' </remarks>
    Friend Function GetSuperGroupPatchKeysEnabledState(
            tier As Itier, recordNumber As Integer,
            ignoreTrunkingKeyRequirement As Boolean) As Boolean

        Dim networkDB200 As IdbItem = tier.CurrentProvider.Items(DB200_CHANNEL_TRUNKING)

        ' AndAlso binds tighter than OrElse. So the trunking key is skipped when
        ' ignoreTrunkingKeyRequirement is True, but talk-group encryption must be enabled in
        ' every case.
        If Not ignoreTrunkingKeyRequirement AndAlso Not gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier, False, 0) OrElse _
           networkDB200.Fields("DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION").ValueLong(recordNumber) <> dsdbm_enable_t.DSDBM_ENABLED Then
            Return False
        End If

        Return True
    End Function

    Friend Function GetDynamicPatchKeyLabelEnabledState(tier As Itier, recordNumber As Integer,
                                                        ignoreTrunkingKeyRequirement As Boolean) As Boolean

        Dim channelTable As IdbItem = tier.CurrentProvider.Items(DB230_CHANNEL_CONVENTIONAL)
        ' The label also needs a non-zero dynamic encrypt mode on top of dynamic patch keys
        ' being enabled.
        If Not GetDynamicPatchKeysEnabledState(tier, recordNumber, ignoreTrunkingKeyRequirement) OrElse
           channelTable.Fields("DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE").ValueLong(recordNumber) = 0 Then
            Return False
        End If

        Return True
    End Function

    Friend Function GetSuperGroupPatchKeyLabelEnabledState(tier As Itier, recordNumber As Integer,
                                                           ignoreTrunkingKeyRequirement As Boolean) As Boolean
        Dim channelTable As IdbItem = tier.CurrentProvider.Items(DB230_CHANNEL_CONVENTIONAL)
        ' The label also needs a non-zero super group encrypt mode on top of super group patch
        ' keys being enabled.
        If Not GetSuperGroupPatchKeysEnabledState(tier, recordNumber, ignoreTrunkingKeyRequirement) OrElse
                channelTable.Fields("DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE").ValueLong(recordNumber) = 0 Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Passes True, so the trunking key never causes a reset here.
    ''' </summary>
    Public Sub ReassessPatchKeySettings(tier As Itier)
        'For every row in the channel table where patch keys are disabled, apply
        'the default to DB230.
        Dim channelTable As IdbItem = tier.CurrentProvider.Items(DB230_CHANNEL_CONVENTIONAL)
        For recordNumber As Integer = 1 To channelTable.RecordCount

            If Not GetDynamicPatchKeysEnabledState(tier, recordNumber, True) Then
                channelTable.Fields("DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE").ValueLong(recordNumber) =
                    channelTable.Fields("DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE").DefaultValueLong
            End If

            If Not GetSuperGroupPatchKeysEnabledState(tier, recordNumber, True) Then
                channelTable.Fields("DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE").ValueLong(recordNumber) =
                    channelTable.Fields("DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE").DefaultValueLong
            End If

            ' The label checks read the encrypt modes, so they see any reset made just above
            ' for the same record.
            If Not GetDynamicPatchKeyLabelEnabledState(tier, recordNumber, True) Then
                channelTable.Fields("DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_KEY_REFERENCE").ValueLong(recordNumber) =
                    channelTable.Fields("DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_KEY_REFERENCE").DefaultValueLong
            End If

            If Not GetSuperGroupPatchKeyLabelEnabledState(tier, recordNumber, True) Then
                channelTable.Fields("DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_KEY_REFERENCE").ValueLong(recordNumber) =
                    channelTable.Fields("DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_KEY_REFERENCE").DefaultValueLong
            End If

        Next
        channelTable = Nothing
    End Sub

End Class
