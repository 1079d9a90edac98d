Option Strict Off
Option Explicit On

Imports Types
Imports Garteno.XpaPublicInterface
Imports XpaCore.CommonTier
Imports TerminalSupportSoftwareResources
''' <summary>
''' Enforces uniqueness constraints for the alpha labels of MPT Network pre-set SDM messages.
''' </summary>
Public Class clsMPTDataParams
    Inherits XpaCore.CommonTier.DataParams

    ''' <summary>
    ''' When the SDM label is changed we need to check that it does not duplicate any other setting.
    ''' OnChangeStatusMsg has 3 parameters, the tier object, the new value and the record number.
    ''' </summary>
    Public Function OnChangeStatusMsg(ByVal tier As Itier, ByVal newValue As String, ByVal recordNumber As Integer) As Boolean

        'we need to ensure that there is no duplication of the
        'SDM label value for "Preset SDM Label" 
        Dim unique As Boolean
        ' Uniqueness is checked against the preset SDM collection item, with the edited record
        ' number passed in alongside the new value.
        unique = gobjLocalTier.AlphaLabelUtil.IsLabelUnique( _
                        tier.CurrentProvider.Items(DatabaseItem.DSDBM_MPT_PRESET_SDM_collection), "DSDBM_MPT_PRESET_SDM_LABEL", newValue, recordNumber)

        'UNIQUE within the collection data
        'this is a global error

        If Not unique Then
            Dim message As String

            message = Properties.Resources.ThePresetSdmLabelMustBeUniqueWithinTheSetOfPresetSdmLabelsForThisMptNetworkPleaseEnterADifferentMess

            tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation)

            ' False reports the new label as not accepted; the user has already been warned by the
            ' message box.
            Return False
        End If

        Return True

    End Function

End Class
