Option Strict On
Option Explicit On

Imports Types
Imports XpaCore

''' <summary>
''' The PA speaker counts as enabled when its menu item is enabled or a function key is assigned
''' to it. The full enable and disable in ProgIO runs only when the other one is not already
''' keeping it enabled.
''' </summary>
Public Class PASpeaker

    Public Overridable Function IsPASpeakerApcoMenuEnabled(provider As Iprovider) As Boolean
        Return gobjLocalTier.MenuEdit.IsMenuItemEnabled(provider, DB1004_PA_PROGRAMMING, uichwm_menuActionId_t.HWYMGR_MACID_PASPEAKER)
    End Function

    Public Overridable Function IsPASpeakerMenuEnabled(provider As Iprovider) As Boolean
        Return IsPASpeakerApcoMenuEnabled(provider)
    End Function

    Public Overridable Function IsPASpeakerFunctionKeyAssigned(provider As Iprovider) As Boolean
        Return gobjLocalTier.KeySettings.IsFunctionAssignedToKey(provider, pcapps_functionKey_t.PCAPPS_FK_PA_SPEAKER_TOGGLE)
    End Function

    Public Overridable Function IsPASpeakerEnabled(provider As Iprovider) As Boolean
        Return IsPASpeakerFunctionKeyAssigned(provider) OrElse IsPASpeakerMenuEnabled(provider)
    End Function

    Public Sub OnPASpeakerMenuValidated(provider As Iprovider, newState As dsdbm_enable_t)
        ' When a key is assigned, the PA speaker stays enabled whatever the menu state, so
        ' nothing is run.
        If Not IsPASpeakerFunctionKeyAssigned(provider) Then

            If newState = dsdbm_enable_t.DSDBM_ENABLED Then
                OnPASpeakerEnabled(provider)
            Else
                OnPASpeakerDisabled(provider)
            End If

        End If
    End Sub

    Public Function ValidateChangePASpeakerMenuState(tier As Itier, newState As Boolean) As Boolean
        ' Disabling is always allowed. Enabling is validated only when no key already enables
        ' the PA speaker.
        Return IsPASpeakerFunctionKeyAssigned(tier.CurrentProvider) OrElse Not newState OrElse ValidateEnablePASpeaker(tier)
    End Function

    Public Overridable Sub OnPASpeakerFunctionKeyEnabled(provider As Iprovider, functionKeyUiid As String)
        If Not IsPASpeakerMenuEnabled(provider) Then
            'If the menu is already enabled then just configure the function key
            'action.  If not, go through the full function enabled method.
            OnPASpeakerEnabled(provider)
        End If

        'Setup the action in the record.
        gobjLocalTier.ProgIO.ConfigurePASpeakerAction(provider, gobjLocalTier.KeySettings.GetFunctionKeyNumberByUiid(functionKeyUiid))
    End Sub

    Public Overridable Sub OnPASpeakerFunctionKeyDisabled(provider As Iprovider, functionKeyUiid As String)
        If IsPASpeakerMenuEnabled(provider) Then
            'If the menu is enabled then we just need to clear the
            'function key item.
            gobjLocalTier.ProgIO.ClearPASpeakerAction(provider)
        Else
            'If the menu has been disabled then run the full
            'function disabled code, as it will clear out the
            'function key item.
            OnPASpeakerDisabled(provider)
        End If
    End Sub

    Public Overridable Function ValidateEnablePASpeakerFunctionKey(tier As Itier, functionKeyUiid As String) As Boolean
        ' When the menu already enables the PA speaker, assigning a key needs no validation.
        Return IsPASpeakerMenuEnabled(tier.CurrentProvider) OrElse ValidateEnablePASpeaker(tier)
    End Function

    Public Overridable Function ValidateEnablePASpeaker(tier As Itier) As Boolean
        Return gobjLocalTier.ProgIO.ValidateEnablePASpeaker(tier)
    End Function

    Public Overridable Sub OnPASpeakerEnabled(provider As Iprovider)
        gobjLocalTier.ProgIO.OnPASpeakerEnabled(provider)
    End Sub

    Public Overridable Sub OnPASpeakerDisabled(provider As Iprovider)
        gobjLocalTier.ProgIO.OnPASpeakerDisabled(provider)
    End Sub

End Class
