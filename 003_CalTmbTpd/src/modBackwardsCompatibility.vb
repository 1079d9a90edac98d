Imports ComVectorLib1
Imports Types

Module modBackwardsCompatibility
    ''' <summary>
    ''' Converts calibration data between database versions, chosen by source and destination keys.
    ''' Always returns True.
    ''' </summary>
    Public Function BackwardsCompatibility( _
            ByVal tier As Itier, _
            ByVal sourceKey As String, _
            ByVal sourceProvider As Iprovider, _
            ByVal destKey As String, _
            ByVal destProvider As Iprovider, _
            ByVal lastBackwardsCompatibilityCall As Boolean) As Boolean

        Dim retval As Boolean = True
        ' The version is the last four characters of destKey as an integer, for example "TMB.0007"
        ' gives 7. It is written for every key pair; CInt throws if those characters are not
        ' numeric.
        destProvider.Items(47).Fields("DatabaseVersion").ValueLong(1) = CInt(Right(destKey, 4))

        ' Only 0006 to 0007 and back, for these three families, convert data. Any other pair
        ' changes only the version.
        Select Case sourceKey & "->" & destKey
            Case "TMB.0006->TMB.0007", "TMB HP.0006->TMB HP.0007", "TPD.0006->TPD.0007"
                Database0006To0007(sourceProvider, destProvider)

            Case "TMB.0007->TMB.0006", "TMB HP.0007->TMB HP.0006", "TPD.0007->TPD.0006"
                Database0007To0006(sourceProvider, destProvider)
        End Select

        Return retval
    End Function


    Private Sub Database0006To0007(ByVal sourceProvider As Iprovider, ByVal destProvider As Iprovider)
        Dim Values As VLong = Nothing
        Dim i As Integer

        With sourceProvider.Items(41).Fields
            Values = .Item("DB_TX_TEMP_THRESHOLDS").ValueNumList(1)
            ' Only the first four thresholds are converted, and zero entries stay zero.
            For i = 0 To 3
                If Values(i) <> 0 Then
                    ' This is the inverse of the 0007 to 0006 formula. For example, 257.4 gives
                    ' (257.4 - 455.4) / -1.98 = 100.
                    Values(i) = (Values(i) - 455.4) / -1.98
                End If
            Next i
        End With

        destProvider.Items(41).Fields("DB_TX_TEMP_THRESHOLDS").ValueNumList(1) = Values
        Values = Nothing
    End Sub

    Private Sub Database0007To0006(ByVal sourceProvider As Iprovider, ByVal destProvider As Iprovider)
        Dim values As VLong = Nothing
        Dim i As Integer

        With sourceProvider.Items(41).Fields
            values = .Item("DB_TX_TEMP_THRESHOLDS").ValueNumList(1)
            For i = 0 To 3
                If values(i) <> 0 Then
                    ' For example, 100 gives -1.98 * 100 + 455.4 = 257.4.
                    values(i) = -1.98 * values(i) + 455.4
                End If
            Next i
        End With

        destProvider.Items(41).Fields("DB_TX_TEMP_THRESHOLDS").ValueNumList(1) = values
        values = Nothing
    End Sub

End Module
