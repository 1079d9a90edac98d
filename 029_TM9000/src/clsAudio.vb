Option Explicit On
Friend Class clsAudio
    Public Sub ForceInternalOptionsAudioIfRequired(ByVal tier As Types.Itier)

        ' This is in-vogue currently to ensure the user is never trapped.
        ' This function was an historical change within Marathon that ensures the user never gets
        ' lost from the use of this feature.
        ' This sets it to variable regardless.
        ' If its not assigned anywhere, the consequences of this change are moot.

        With DirectCast(tier.CurrentProvider, Types.IPartitionReader).Items(44).Fields("DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL")
            ' This reads as (TierName = "TM9000") = False. It exits for other tiers, or when the
            ' value is already 1, so the message only appears when the value changes. Or does not
            ' short-circuit, so .ValueLong(1) is read for every tier.
            If tier.CurrentTierInfo.TierName = "TM9000" = False Or .ValueLong(1) = 1 Then
                Exit Sub
            End If

            If IsPaSpeakerEnabled(tier) = True Then
                .ValueLong(1) = 1
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.InternalOptionsAudioForcedOn, MsgBoxStyle.Information)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns False only when Speaker is not assigned to a key and the SpeakerDefault menu item is
    ''' not enabled.
    ''' </summary>
    Public Function IsPaSpeakerEnabled(tier As Types.Itier) As Boolean
        Dim head As Types.IdbPartition

        head = DirectCast(tier.CurrentProvider, Types.IProviderReader(Of Types.IdbPartition)).HeadPartition

        If DirectCast(modTierSupport.gobjLocalTier.KeySettings, XpaCore.CommonTier.FunctionKeys).IsFunctionAssignedToKey(tier.CurrentProvider, Speaker) = False _
            AndAlso DirectCast(modTierSupport.gobjLocalTier.MenuEdit, XpaCore.CommonTier.Menu).IsMenuItemEnabled(DirectCast(head, Types.IPartitionReader).Items(1004), uichwm_menuActionId_t.SpeakerDefault) = False Then
            Return False
        End If

        Return True

    End Function

    ' MPT-4915
    Public Sub EnableInternalOptionsAudioOnBackwardsCompatibility(objDestProvider As Types.Iprovider)
        'A tier that doesn't use DB Manager will not check the constant DSDBM_PROG_SPEAKER_TYPE_OPTIONS_MENU.
        'So nothing can be assigned to the GP key hence the conditional.
        If (modTierSupport.gobjLocalTier.KeySettings.IsFunctionSetInRaw(objDestProvider, uicmpa_radioSpeaker) = True OrElse _
            modTierSupport.gobjLocalTier.MenuEdit.IsMenuItemEnabledInRaw(objDestProvider, uichwm_menuActionId_t.SpeakerDefault)) Then

            ' Only record 1 is set, and only to 1. This method never clears the value.
            DirectCast(objDestProvider, Types.IPartitionReader).Items(44).Fields("DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL").ValueLong(1) = 1
        End If

    End Sub
End Class
