Module modvalCalSpecifications

    ''' <summary>
    ''' Defaults are reset only while DB_KVCO_SANITY_CHECK_VALS_1 reads 0.
    ''' </summary>
    Public Sub SpecificationsCalFormValidation(ByVal tier As Types.ICalTier)
        ' Whenever the values on the specifications screen are invalidated, all of the
        ' test passed variables will be declared false.

        If CInt(tier.CurrentProvider.Items(43).Fields("DB_KVCO_SANITY_CHECK_VALS_1").ValueLong(1)) = 0 Then
            SetCalibrationDefaultValues(tier)   ' Set the default values for both calibration and volatile parameters.
        End If
    End Sub

    ''' <summary>
    ''' Writing 1 keeps SpecificationsCalFormValidation from resetting defaults until the value is 0
    ''' again. The cached decoded config is cleared as well.
    ''' </summary>
    Public Sub BandCalFieldValidation(ByVal tier As Types.Itier)
        ' This routine handles all of the display tests for the Cal Band screen. If any
        ' of the displayed values are changed, then set all of the previous tests to false.
        tier.CurrentProvider.Items(43).Fields("DB_KVCO_SANITY_CHECK_VALS_1").ValueLong(1) = 1
        ' The driver must request read from the radio identity command.
        tier.Messenger.ClearLastDecodedConfig()
    End Sub

End Module
