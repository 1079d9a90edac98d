Imports Garteno.Utilities
Imports XpaCore
Imports Types
Imports ComVectorLib1
Imports DorteTia.VB6Library
Imports TerminalSupportSoftwareResources.Properties
Imports System.Environment
Imports System.Globalization.CultureInfo

Module modvalCalRawData
    ''' <summary>
    ''' Calculates the Temperature Threshold values from Degrees centigrade to DAC and 
    ''' loads them into the items' member/field
    ''' </summary>
    ''' <param name="tier">Containing tier</param>
    ''' <param name="provider">Work with this Provider</param>
    ''' <param name="recordNumber">Record Number</param>
    ''' <remarks></remarks>
    Public Sub SetTempThresholds(tier As Itier, provider As Iprovider, recordNumber As Int32)
        Dim tierName = String.Empty
        Dim vl = New VLong With {.Capacity = 4}
        With provider.Items(41)

            tierName = tier.Messenger.GetLastDecodedConfigData.TierName
            ' Falls back to the current tier name when the decoded config data has no tier name.
            If String.IsNullOrEmpty(tierName) Then tierName = tier.CurrentTierInfo.TierName
            'GVTF - RF Temperature Compensation/over temperature protection
            If IsDigitalProduct(tierName) Then
                ' The order of the adds matters, because list index i is read back into
                ' DB_TX_TEMP_THRESHOLDS_i.
                vl.Add(.Fields("DB_TX_TEMP_THRESHOLDS_0").ValueLong(recordNumber))
                vl.Add(.Fields("DB_TX_TEMP_THRESHOLDS_1").ValueLong(recordNumber))
                vl.Add(.Fields("DB_TX_TEMP_THRESHOLDS_2").ValueLong(recordNumber))
                vl.Add(.Fields("DB_TX_TEMP_THRESHOLDS_3").ValueLong(recordNumber))
            ElseIf tierName = "TPA" Then
                ' Degrees to raw for TPA is raw = -2.37 * (degrees - 160). For example, 100
                ' degrees gives 142.2, which is stored as 142. GetTempThresholds applies the
                ' inverse of this formula.
                vl.Add(Convert.ToInt32(-2.37 * (.Fields("DB_TX_TEMP_THRESHOLDS_0").ValueLong(recordNumber) - 160)))
                vl.Add(Convert.ToInt32(-2.37 * (.Fields("DB_TX_TEMP_THRESHOLDS_1").ValueLong(recordNumber) - 160)))
                vl.Add(Convert.ToInt32(-2.37 * (.Fields("DB_TX_TEMP_THRESHOLDS_2").ValueLong(recordNumber) - 160)))
                vl.Add(Convert.ToInt32(-2.37 * (.Fields("DB_TX_TEMP_THRESHOLDS_3").ValueLong(recordNumber) - 160)))
            Else
                ' Degrees to raw for other analog tiers is raw = -1.98 * degrees + 455.4. For
                ' example, 100 degrees gives 257.4, which is stored as 257. GetTempThresholds
                ' applies the inverse of this formula.
                vl.Add(Convert.ToInt32(-1.98 * .Fields("DB_TX_TEMP_THRESHOLDS_0").ValueLong(recordNumber) + 455.4))
                vl.Add(Convert.ToInt32(-1.98 * .Fields("DB_TX_TEMP_THRESHOLDS_1").ValueLong(recordNumber) + 455.4))
                vl.Add(Convert.ToInt32(-1.98 * .Fields("DB_TX_TEMP_THRESHOLDS_2").ValueLong(recordNumber) + 455.4))
                vl.Add(Convert.ToInt32(-1.98 * .Fields("DB_TX_TEMP_THRESHOLDS_3").ValueLong(recordNumber) + 455.4))
            End If
            .Fields("DB_TX_TEMP_THRESHOLDS").ValueNumList(recordNumber) = vl
        End With
        vl = Nothing
    End Sub
    ''' <summary>
    ''' Reads the Temperature thresholds, use CalParamters if there
    ''' are no values present, and convert the values from DAC to Degrees centigrade
    ''' </summary>
    ''' <param name="tier">Containing tier</param>
    ''' <param name="provider">Work with this provider</param>
    ''' <param name="recordNumber"></param>
    ''' <remarks></remarks>
    Public Sub GetTempThresholds(tier As ICalTier, provider As Iprovider, recordNumber As Int32)
        Dim vl As VLong
        Dim tierName As String = String.Empty
        Dim currentTierBand = String.Empty
        Dim currentHardwareRevision As Short = 0
        Dim currentRadioOption = String.Empty
        Dim hardwareIdstring = String.Empty
        Dim defaultIds() As Int32 = New Int32(3) {}
        Dim radioInfo = tier.Messenger.GetLastDecodedConfigData

        tierName = radioInfo.TierName
        currentTierBand = radioInfo.BandDescription
        currentHardwareRevision = Convert.ToInt16(radioInfo.HardwareRevision)
        currentRadioOption = radioInfo.RadioOption
        hardwareIdstring = radioInfo.HardwareIdString

        ' When the decoded tier differs from the current tier, defaults come from the band
        ' selected in record 1, hardware revision 0 and the tier's default hardware id.
        If tierName <> tier.CurrentTierInfo.TierName Then
            'radio is disconnected so use nearby tier defaults.
            Dim blim = tier.BandLimits.GetBandLimitsByComboBoxPosition(VB6SpecialMethods.ByVal6(CType(tier.CurrentProvider, IPartitionReader).Field("Band_t9k_cal").ValueLong(1)))
            currentTierBand = blim.Code
            currentHardwareRevision = 0
            tierName = tier.CurrentTierInfo.TierName
            hardwareIdstring = tier.CurrentTierInfo.GetDefaultHardwareId()
        End If

        Dim table = tier.CalParameters.GetTable(currentTierBand, hardwareIdstring,
            currentHardwareRevision, "ctmpTemperature", currentRadioOption, False)

        defaultIds(0) = CInt(table("HysteresisThreshold"))
        defaultIds(1) = CInt(table("ShutdownWarning"))
        defaultIds(2) = CInt(table("Shutdown"))
        defaultIds(3) = CInt(table("Shutoff"))

        With provider.Items(41)
            Dim temperature As Int32
            ' The stored list must hold at least four entries, indexed 0 to 3.
            vl = .Fields("DB_TX_TEMP_THRESHOLDS").ValueNumList(recordNumber)
            For i As Int32 = 0 To 3
                temperature = vl(i)
                ' A raw value of 0 counts as missing. The calibration default is already in
                ' degrees, so it skips conversion.
                If temperature <> 0 Then
                    If Not IsDigitalProduct(tierName) Then
                        If tierName = "TPA" Then
                            ' Inverse of the TPA formula. For example, 142 / -2.37 + 160 = 100.08,
                            ' which becomes 100. Convert.ToInt32 rounds halves to even.
                            temperature = Convert.ToInt32(temperature / -2.37 + 160)
                        Else
                            ' Inverse of the analog formula. For example, (257 - 455.4) / -1.98 =
                            ' 100.2, which becomes 100.
                            temperature = Convert.ToInt32((temperature - 455.4) / -1.98)
                        End If
                    End If
                Else
                    temperature = defaultIds(i)
                End If
                .Fields("DB_TX_TEMP_THRESHOLDS_" & i).ValueLong(recordNumber) = temperature
            Next
        End With
        vl = Nothing
    End Sub
    Public Function FinalValidateTemperatureThresholds(tier As ICalTier) As Boolean
        With tier.CurrentProvider.Items(41)
            Dim fieldname As String
            Dim table As Dictionary(Of String, String)
            Dim upperValueAllowed = 150
            Dim nameFmt = "DB_TX_TEMP_THRESHOLDS_{0}"
            Dim previousField = String.Empty
            Dim fieldLabel As Func(Of String, String)

            Dim Temp2 As Int32
            fieldLabel = Function(uiid As String) tier.Messenger.GetFieldLabel(uiid)

            If String.IsNullOrEmpty(tier.Messenger.GetLastDecodedConfigData.HardwareIdString) Then
                table = Nothing
            Else
                table = tier.CalParameters.GetTableForConnectedRadio(tier, "ctmpTemperature")
            End If

            ' Walks from the highest threshold down. Threshold 3 may not exceed 150, and each
            ' lower threshold may not exceed the one above it, so the values must not decrease
            ' from 0 to 3.
            For i As Int32 = 3 To 0 Step -1
                fieldname = String.Format(nameFmt, i)

                ' Only record 1 is validated.
                Temp2 = .Fields(fieldname).ValueLong(1)
                If Temp2 > upperValueAllowed Then
                    Dim ErrString As String
                    'fix UKHan01360
                    '[ClearQuest033704] Can't set element temperature thresholds for some banded tiers. 
                    'Using IF is instead of using ElseIf to change "If...Objects is nothing." Order is not supposded to change ("MNT-107780")
                    Dim fieldLabelString As String
                    If String.IsNullOrEmpty(previousField) Then
                        fieldLabelString = upperValueAllowed.ToString()
                    Else
                        fieldLabelString = fieldLabel(previousField)
                    End If

                    ' Without a hardware id there is no defaults table, so the check can only
                    ' report the problem and fail.
                    If IsNothing(table) Then
                        ErrString = String.Format(Resources._Tk0_MustBeLessThanOrEqualTo_Tk1_,
                                                  fieldLabel(fieldname), fieldLabelString)
                        tier.Messenger.MsgBox(ErrString, MsgBoxStyle.Exclamation)
                        Return False
                    Else
                        ErrString = String.Format(Resources._Tk0_MustBeLessThanEqualTo_Tk1__Tk2_TempThresholdsWillBeSetToDefaults,
                                                    fieldLabel(fieldname), CStr(fieldLabelString), Environment.NewLine)
                        If tier.Messenger.MsgBox(ErrString, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.Critical) = MsgBoxResult.Cancel Then
                            Return False
                        Else
                            'Reset invalid temperature values to corresponding default values from database.
                            .Fields("DB_TX_TEMP_THRESHOLDS_0").ValueLong(1) = CType(table("HysteresisThreshold"), Integer)
                            .Fields("DB_TX_TEMP_THRESHOLDS_1").ValueLong(1) = CType(table("ShutdownWarning"), Integer)
                            .Fields("DB_TX_TEMP_THRESHOLDS_2").ValueLong(1) = CType(table("Shutdown"), Integer)
                            .Fields("DB_TX_TEMP_THRESHOLDS_3").ValueLong(1) = CType(table("Shutoff"), Integer)
                            Return True
                        End If
                    End If
                End If
                ' The value just checked becomes the limit for the next lower threshold.
                upperValueAllowed = Temp2
                previousField = fieldname
            Next
        End With
        Return True
    End Function
End Module
