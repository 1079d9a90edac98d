Imports DorteTia.VB6Library.VB6Methods
Imports ComVectorLib1
Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports XpaCore.CommonGlobals

Module modvalCalMoveSense

    Public Function PerformPortableMoveSenseTest(objTier As Types.Itier) As Boolean
        Dim I As Integer
        Dim retObj As Object = Nothing
        Dim colXReadings As VLong = New VLong()
        Dim colYReadings As VLong = New VLong()
        Dim colTempADCReadings As VLong = New VLong()
        Dim strParts() As String
        Dim Result As Boolean = False

        ' Each collection holds the ten readings taken below.
        colXReadings.Capacity = 10
        colXReadings.Sorted = True
        colYReadings.Capacity = 10
        colYReadings.Sorted = True
        colTempADCReadings.Capacity = 10
        colTempADCReadings.Sorted = True

        With objTier
            For I = 1 To 10

                retObj = objTier.Messenger.PhoenixCommand(802)  ' Read glbDacAccelerometerX DAC

                If IsArray6(retObj) Then
                    colXReadings.Add(retObj(0))
                    colYReadings.Add(retObj(1))
                Else
                    ' Any failed read returns False with no fields written and no message shown.
                    Exit Function
                End If

                retObj = objTier.Messenger.PhoenixCommand(803)

                If IsArray6(retObj) Then
                    strParts = SplitString(retObj(0), " ")
                    ' Eighth space-separated token of the first reply element is kept as the
                    ' temperature reading.
                    colTempADCReadings.Add(strParts(7))
                Else
                    Exit Function
                End If
            Next

            ' Stores the mean of entries 0 and 9; for example, 100 and 110 give 105. All ten reads
            ' must have succeeded to get here.
            .CurrentProvider.Field("DSDBM_ACCELEROMETER_X_DACVALUE").ValueLong(1) = (colXReadings(0) + colXReadings(9))/2
            .CurrentProvider.Field("DSDBM_ACCELEROMETER_Y_DACVALUE").ValueLong(1) = (colYReadings(0) + colYReadings(9))/2
            .CurrentProvider.Field("DSDBM_PA_TEMP_ADCVALUE").ValueLong(1) = (colTempADCReadings(0) + colTempADCReadings(9))/2
        End With

        ' Shown only after all three fields have been written.
        objTier.Messenger.MsgBox(Resources.Info_MoveSenseCalibrationComplete, MsgBoxStyle.Information)

        Return True
    End Function

End Module
