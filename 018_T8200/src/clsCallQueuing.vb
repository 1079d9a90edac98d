Imports Types

Friend Class clsCallQueuing

    Public Function Database41To40CallQueuingChanges(objTier As Itier, dest As Iprovider) As Boolean
        Dim X As Integer
        Dim fld As IdbField
        Dim msg As String = String.Empty
        '///////////////////////////////////////////////////////////////////////////////
        'If any pools have call queuing turned off transfer will fail
        fld = dest.Items(130).Fields("DSDBM_MPT_CALL_QUEUING")
        ' Records are 1-based. The first record holding 4 stops the scan, so the user sees one
        ' message and the transfer is refused. With no records the transfer is allowed.
        For X = 1 To fld.RecordCount
            If fld.ValueLong(X) = 4 Then
                msg = TerminalSupportSoftwareResources.Properties.Resources.ThisRadioDatabaseVersionDoesNotSupportTheDisabledOptionForCallQueuing
                ' "This radio database version does not support the 'Disabled' option for call queuing."
                objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation)
                Return False
            End If
        Next X
        Return True
    End Function
End Class
