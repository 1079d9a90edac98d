Imports Types

''' <summary>
''' The tier's own start-up rules on top of the TM8200 ones: the security PIN's enabled state and
''' the check that a portable's selectors suit a start-up on a channel or group.
''' </summary>
Public Class clsStartup
    Inherits T8200.Startup

    ''' <summary>
    ''' The security PIN fields take their enabled state from the delegate tier.
    ''' </summary>
    Public Function SecurityPinEnabledState(tier As Itier, delegateTier As Itier, uiid As String, recordNumber As Integer) As Boolean
        Return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber)
    End Function

    ''' <summary>
    ''' On a portable, starting up on a channel or group needs the 16-way selector on assignment 1
    ''' with operation 0, and no 3-way operation on assignment 4. The user is asked before they are
    ''' reset; False (No) sends the user back to the field.
    ''' </summary>
    Friend Function ValidateStartup(objTier As Itier, value As pscvcs_startupOnChannelOrGroup_t) As Boolean
        If XpaCore.CommonGlobals.IsPortableTier(objTier.CurrentTierInfo.TierName) Then
            Dim provider As Iprovider = objTier.CurrentProvider
            Dim selector16Assignment As Integer = provider.Field("DSDBM_16WAY_SELECTOR_ASSIGNMENT").ValueLong(1)
            Dim selector16Operation As Integer = provider.Field("DSDBM_16WAY_SELECTOR_OPERATION").ValueLong(1)
            Dim selector3Assignment As Integer = provider.Field("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1)
            Dim selector3Operation As Integer = provider.Field("DSDBM_3WAY_SELECTOR_OPERATION").ValueLong(1)
            If (value = pscvcs_startupOnChannelOrGroup_t.pscvcs_ONCHANNEL OrElse value = pscvcs_startupOnChannelOrGroup_t.pscvcs_ONGROUP) AndAlso
               (selector16Assignment <> 1 OrElse selector16Operation <> 0 OrElse (selector3Assignment = 4 AndAlso selector3Operation <> 0)) Then
                If objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ConfiguringStartupToChannelGroupOrSelectorsWillResetSelectorOperationsContinueQuery, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                    provider.Field("DSDBM_16WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = 1
                    provider.Field("DSDBM_16WAY_SELECTOR_OPERATION").ValueLong(1) = 0
                    If selector3Assignment = 4 Then
                        provider.Field("DSDBM_3WAY_SELECTOR_OPERATION").ValueLong(1) = 0
                    End If
                Else
                    Return False
                End If
            End If
        End If
        Return True
    End Function

End Class
