Imports ComVectorLib1
Imports DorteTia.VB6Library
Imports Types
Imports XpaCore.CommonGlobals

''' <summary>
''' Each Set method packs the editable CAL or per-point fields into a stored DB field or list, and
''' each Get unpacks it. Records are numbered from 1, and values for the whole radio use record 1.
''' </summary>
Module modCal

  ' --------------------------------------------------------------------------------------------
  ' Name        : GetBandFromFrequencyLimits()
  ' Inputs      : Tier object reference
  ' Outputs     : None
  ' Description : Determines the radio's BAND_T9K  code based on the radio's Frequency 
  '               Limits. (GMF: 1.0184)
  ' --------------------------------------------------------------------------------------------
  Public Sub GetBandFromFrequencyLimits(ByVal Tier As ICalTier)

    Dim Band As ChanBandLimits
    Dim TopBandFrequency As Integer
    Dim BottomBandFrequency As Integer

    BottomBandFrequency = Tier.CurrentProvider.Items(43).Fields("DB_BOTTOM_BAND_FREQUENCY").ValueLong(1)
    TopBandFrequency = Tier.CurrentProvider.Items(43).Fields("DB_TOP_BAND_FREQUENCY").ValueLong(1)

    ' A zero in either limit means the limits are unset, so band "H5" is used instead of a range
    ' lookup.
    If BottomBandFrequency = 0 OrElse TopBandFrequency = 0 Then
      ' Set the defaults!
      Band = Tier.BandLimits.GetBandLimitsByBandDesc("H5")
    Else
      Band = Tier.BandLimits.GetBandLimitsByFreqRange(BottomBandFrequency, TopBandFrequency)
    End If

    ' Record 1 of Band_t9k_cal is later passed to GetBandLimitsByComboBoxPosition by the
    ' default-filling methods.
    Tier.CurrentProvider.Field("Band_t9k_cal").ValueLong(1) = Band.BandType

  End Sub

#Region "Get/Set Derived Value Functions"

  Public Sub SetTxPowerControlVsFreq(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    ' Record numbers of 5 or more are ignored. The stored list must hold at least five entries,
    ' which map in order to fields _0 to _4 of item 1210.
    If recordNr < 5 Then
      Dim TempVital As VLong
      TempVital = Provider.Field("40.DB_TX_POWER_CONTROL_VS_FREQUENCY").ValueNumList(recordNr)
      TempVital(0) = Provider.Field("1210.DB_TX_POWER_CONTROL_VS_FREQUENCY_0").ValueLong(recordNr)
      TempVital(1) = Provider.Field("1210.DB_TX_POWER_CONTROL_VS_FREQUENCY_1").ValueLong(recordNr)
      TempVital(2) = Provider.Field("1210.DB_TX_POWER_CONTROL_VS_FREQUENCY_2").ValueLong(recordNr)
      TempVital(3) = Provider.Field("1210.DB_TX_POWER_CONTROL_VS_FREQUENCY_3").ValueLong(recordNr)
      TempVital(4) = Provider.Field("1210.DB_TX_POWER_CONTROL_VS_FREQUENCY_4").ValueLong(recordNr)
      Provider.Field("40.DB_TX_POWER_CONTROL_VS_FREQUENCY").ValueNumList(recordNr) = TempVital
    End If

  End Sub

  Public Sub GetTxPowerControlVsFreq(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    ' Record numbers of 5 or more are ignored. Item 1210 is grown until it has recordNr records,
    ' so the write to record recordNr has a record to land in.
    If recordNr < 5 Then
      ' make sure we've got enough records for adding the 
      ' Derived Item's field values...
      Do While Provider.Items(1210).RecordCount < recordNr
        Provider.Items(1210).AddRecord()
      Loop

      Dim TempVital As VLong
      TempVital = Provider.Field("40.DB_TX_POWER_CONTROL_VS_FREQUENCY").ValueNumList(recordNr)
      Provider.Field("1210.DB_TX_POWER_CONTROL_VS_FREQUENCY_0").ValueLong(recordNr) = TempVital(0)
      Provider.Field("1210.DB_TX_POWER_CONTROL_VS_FREQUENCY_1").ValueLong(recordNr) = TempVital(1)
      Provider.Field("1210.DB_TX_POWER_CONTROL_VS_FREQUENCY_2").ValueLong(recordNr) = TempVital(2)
      Provider.Field("1210.DB_TX_POWER_CONTROL_VS_FREQUENCY_3").ValueLong(recordNr) = TempVital(3)
      Provider.Field("1210.DB_TX_POWER_CONTROL_VS_FREQUENCY_4").ValueLong(recordNr) = TempVital(4)
    End If

  End Sub

  ''' <summary>
  ''' This packs fields a to e of one record into the stored list, in that order. GetFinalBias1 is
  ''' the inverse and needs at least five entries.
  ''' </summary>
  Public Sub SetFinalBias1(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim tempVitals As New VLong
    With tempVitals
      .Capacity = 5
      With Provider.Items(41).Fields
        tempVitals.Add(.Item("DB_FINAL_BIAS1a").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_FINAL_BIAS1b").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_FINAL_BIAS1c").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_FINAL_BIAS1d").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_FINAL_BIAS1e").ValueLong(recordNr))

        .Item("DB_FINAL_BIAS1").ValueNumList(recordNr) = tempVitals
      End With
    End With

  End Sub

  ''' <summary>
  ''' This splits the stored list back into fields a to e. The list must hold at least five entries,
  ''' and any entries after the fifth are not shown.
  ''' </summary>
  Public Sub GetFinalBias1(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim tempVitals As VLong
    With Provider.Items(41).Fields
      tempVitals = .Item("DB_FINAL_BIAS1").ValueNumList(recordNr)
      .Item("DB_FINAL_BIAS1a").ValueLong(recordNr) = tempVitals(0)
      .Item("DB_FINAL_BIAS1b").ValueLong(recordNr) = tempVitals(1)
      .Item("DB_FINAL_BIAS1c").ValueLong(recordNr) = tempVitals(2)
      .Item("DB_FINAL_BIAS1d").ValueLong(recordNr) = tempVitals(3)
      .Item("DB_FINAL_BIAS1e").ValueLong(recordNr) = tempVitals(4)
    End With

  End Sub

  ''' <summary>
  ''' Same layout as SetFinalBias1, for the second bias list.
  ''' </summary>
  Public Sub SetFinalBias2(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim tempVitals As New VLong
    With tempVitals
      .Capacity = 5
      With Provider.Items(41).Fields
        tempVitals.Add(.Item("DB_FINAL_BIAS2a").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_FINAL_BIAS2b").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_FINAL_BIAS2c").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_FINAL_BIAS2d").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_FINAL_BIAS2e").ValueLong(recordNr))

        .Item("DB_FINAL_BIAS2").ValueNumList(recordNr) = tempVitals
      End With
    End With

  End Sub

  ''' <summary>
  ''' The stored list must hold at least five entries.
  ''' </summary>
  Public Sub GetFinalBias2(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim tempVitals As VLong
    With Provider.Items(41).Fields
      tempVitals = .Item("DB_FINAL_BIAS2").ValueNumList(recordNr)
      .Item("DB_FINAL_BIAS2a").ValueLong(recordNr) = tempVitals(0)
      .Item("DB_FINAL_BIAS2b").ValueLong(recordNr) = tempVitals(1)
      .Item("DB_FINAL_BIAS2c").ValueLong(recordNr) = tempVitals(2)
      .Item("DB_FINAL_BIAS2d").ValueLong(recordNr) = tempVitals(3)
      .Item("DB_FINAL_BIAS2e").ValueLong(recordNr) = tempVitals(4)
    End With

  End Sub

  ''' <summary>
  ''' This packs the five frequency points a to e as doubles, in list order.
  ''' </summary>
  Public Sub SetFreqCalPts(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim tempVitals As New VDouble
    With tempVitals
      .Capacity = 5
      With Provider.Items(41).Fields
        tempVitals.Add(.Item("DB_SET_OF_FREQUENCY_CAL_PTSa").ValueDouble(recordNr))
        tempVitals.Add(.Item("DB_SET_OF_FREQUENCY_CAL_PTSb").ValueDouble(recordNr))
        tempVitals.Add(.Item("DB_SET_OF_FREQUENCY_CAL_PTSc").ValueDouble(recordNr))
        tempVitals.Add(.Item("DB_SET_OF_FREQUENCY_CAL_PTSd").ValueDouble(recordNr))
        tempVitals.Add(.Item("DB_SET_OF_FREQUENCY_CAL_PTSe").ValueDouble(recordNr))

        .Item("DB_SET_OF_FREQUENCY_CAL_PTS").ValueDblList(recordNr) = tempVitals
      End With
    End With

  End Sub

  Public Sub GetFreqCalPts(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim tempVitals As VDouble
    With Provider.Items(41).Fields
      tempVitals = .Item("DB_SET_OF_FREQUENCY_CAL_PTS").ValueDblList(recordNr)
      .Item("DB_SET_OF_FREQUENCY_CAL_PTSa").ValueDouble(recordNr) = tempVitals(0)
      .Item("DB_SET_OF_FREQUENCY_CAL_PTSb").ValueDouble(recordNr) = tempVitals(1)
      .Item("DB_SET_OF_FREQUENCY_CAL_PTSc").ValueDouble(recordNr) = tempVitals(2)
      .Item("DB_SET_OF_FREQUENCY_CAL_PTSd").ValueDouble(recordNr) = tempVitals(3)
      .Item("DB_SET_OF_FREQUENCY_CAL_PTSe").ValueDouble(recordNr) = tempVitals(4)
    End With

  End Sub

  ''' <summary>
  ''' This packs four forward power points into list entries 0 to 3, from fields _0 to _3.
  ''' </summary>
  Public Sub SetFwdPwrCalPts(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim tempVitals As New VLong
    With tempVitals
      .Capacity = 4
      With Provider.Items(41).Fields
        tempVitals.Add(.Item("DB_FORWARD_POWER_CAL_PTS_0").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_FORWARD_POWER_CAL_PTS_1").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_FORWARD_POWER_CAL_PTS_2").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_FORWARD_POWER_CAL_PTS_3").ValueLong(recordNr))

        .Item("DB_FORWARD_POWER_CAL_PTS").ValueNumList(recordNr) = tempVitals
      End With
    End With

  End Sub

  Public Sub GetFwdPwrCalPts(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim tempVitals As VLong
    With Provider.Items(41).Fields
      tempVitals = .Item("DB_FORWARD_POWER_CAL_PTS").ValueNumList(recordNr)
      .Item("DB_FORWARD_POWER_CAL_PTS_0").ValueLong(recordNr) = tempVitals(0)
      .Item("DB_FORWARD_POWER_CAL_PTS_1").ValueLong(recordNr) = tempVitals(1)
      .Item("DB_FORWARD_POWER_CAL_PTS_2").ValueLong(recordNr) = tempVitals(2)
      .Item("DB_FORWARD_POWER_CAL_PTS_3").ValueLong(recordNr) = tempVitals(3)
    End With

  End Sub

  Public Sub SetPwrLevelSqrts(ByVal Tier As ICalTier)

    ' RAS 2.6: This is derived from the Power Level Square Roots vital!

    Dim TierName As String = String.Empty
    Dim BandDescription As String = String.Empty
    Dim HardwareRevision As String = String.Empty
    Dim RadioOption As String = String.Empty
    Dim HardwareID As String = String.Empty
    Dim TableDefaults As IDictionary(Of String, String)

    Dim tempVitals As New VLong
    With tempVitals
      .Capacity = 5

      With Tier.Messenger.GetLastDecodedConfigData
        TierName = .TierName
        BandDescription = .BandDescription
        HardwareRevision = .HardwareRevision
        RadioOption = .RadioOption
        HardwareID = .HardwareIdString
      End With

      ' An empty TierName means no decoded radio data is available. The band then comes from the
      ' selection stored in Band_t9k_cal, with revision "0" and the default hardware ID.
      ' RadioOption keeps whatever the decoded data held.
      If String.IsNullOrEmpty(TierName) Then ' No TierName? Assume Simulation -> read from combobox:
        BandDescription = Tier.BandLimits.GetBandLimitsByComboBoxPosition(ByVal6(Tier.CurrentProvider.Field("Band_t9k_cal").ValueLong(1))).Code
        HardwareRevision = "0"
        HardwareID = Tier.CurrentTierInfo.GetDefaultHardwareId
      End If

      TableDefaults = Tier.CalParameters.GetTable(BandDescription, _
                                                  HardwareID, _
                                                  HardwareRevision, _
                                                  "cplTxPowerControlTargets", _
                                                  RadioOption, _
                                                  False)

      ' When no matching table is found, the stored list is left as it was. Only record 1 is ever
      ' written.
      If Not TableDefaults Is Nothing Then

        ' Each table power level is stored as its square root times 1000, rounded by CInt. For
        ' example, 25 becomes 5000, and 2 becomes 1414 (from 1414.21).
        .Add(CInt(Math.Sqrt(CDbl(TableDefaults("VeryLoPowerLevelF4"))) * 1000))   ' VL
        .Add(CInt(Math.Sqrt(CDbl(TableDefaults("LoPowerLevelF4"))) * 1000))      ' L
        .Add(CInt(Math.Sqrt(CDbl(TableDefaults("MedPowerLevelF4"))) * 1000))     ' M
        .Add(CInt(Math.Sqrt(CDbl(TableDefaults("HiPowerLevelF4"))) * 1000))      ' H
        ' The high level is added twice so that the list holds five entries, matching its
        ' capacity.
        .Add(CInt(Math.Sqrt(CDbl(TableDefaults("HiPowerLevelF4"))) * 1000))      ' H

        Tier.CurrentProvider.Items(41).Fields("DB_POWER_LEVELSQRT").ValueNumList(1) = tempVitals

      End If

    End With

  End Sub

  ''' <summary>
  ''' This packs six mute noise points, a to f, in list order.
  ''' </summary>
  Public Sub SetMuteNoiseCalPts(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim tempVitals As New VLong
    With tempVitals
      .Capacity = 6
      With Provider.Items(42).Fields
        tempVitals.Add(.Item("DB_MUTE_NOISE_CAL_PTS_a").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_MUTE_NOISE_CAL_PTS_b").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_MUTE_NOISE_CAL_PTS_c").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_MUTE_NOISE_CAL_PTS_d").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_MUTE_NOISE_CAL_PTS_e").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_MUTE_NOISE_CAL_PTS_f").ValueLong(recordNr))
        .Item("DB_MUTE_NOISE_CAL_PTS").ValueNumList(recordNr) = tempVitals
      End With
    End With

  End Sub

  Public Sub GetMuteNoiseCalPts(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim Ctr As Integer
    Dim DefaultVal As Integer

    Dim theField As IdbField

    With Provider.Items(42).Fields
      Dim tempVitals As VLong = .Item("DB_MUTE_NOISE_CAL_PTS").ValueNumList(recordNr)


      For Ctr = 0 To 5
        DefaultVal = tempVitals.Item(Ctr)
        ' Chr(97 + Ctr) gives the suffix letters "a" to "f" for Ctr from 0 to 5.
        theField = .Item("DB_MUTE_NOISE_CAL_PTS_" & Chr(97 + Ctr))
        ' A stored zero counts as not calibrated, so the field default is shown instead. This
        ' means a real zero cannot be displayed, and a round trip through SetMuteNoiseCalPts
        ' stores the default in its place.
        If DefaultVal <> 0 Then
          theField.ValueLong(recordNr) = DefaultVal
        Else
          theField.ValueLong(recordNr) = theField.DefaultValueLong
        End If
        theField = Nothing
      Next
      tempVitals = Nothing
    End With

  End Sub

  Public Sub SetSquelchThresholds(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim tempVitals As New VLong
    With tempVitals
      .Capacity = 3
      With Provider.Items(42).Fields
        tempVitals.Add(.Item("DB_SQUELCH_THRESHOLDSa").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_SQUELCH_THRESHOLDSb").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_SQUELCH_THRESHOLDSc").ValueLong(recordNr))
        .Item("DB_SQUELCH_THRESHOLDS").ValueNumList(recordNr) = tempVitals
      End With
    End With

  End Sub

  ''' <summary>
  ''' The same zero-means-default rule applies to each of the three thresholds. The list must hold
  ''' at least three entries.
  ''' </summary>
  Public Sub GetSquelchThresholds(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    With Provider.Items(42).Fields
      Dim tempVitals As VLong = .Item("DB_SQUELCH_THRESHOLDS").ValueNumList(recordNr)
      Dim DefaultVal As Integer

      ' Narrow Band Threshold
      DefaultVal = tempVitals(0)
      With .Item("DB_SQUELCH_THRESHOLDSa")
        If DefaultVal <> 0 Then
          .ValueLong(recordNr) = DefaultVal
        Else
          .ValueLong(recordNr) = .DefaultValueLong
        End If
      End With

      ' Medium Band Threshold
      DefaultVal = tempVitals(1)
      With .Item("DB_SQUELCH_THRESHOLDSb")
        If DefaultVal <> 0 Then
          .ValueLong(recordNr) = DefaultVal
        Else
          .ValueLong(recordNr) = .DefaultValueLong
        End If
      End With

      ' Wideband threshold
      DefaultVal = tempVitals(2)
      With .Item("DB_SQUELCH_THRESHOLDSc")
        If DefaultVal <> 0 Then
          .ValueLong(recordNr) = DefaultVal
        Else
          .ValueLong(recordNr) = .DefaultValueLong
        End If
      End With
    End With

  End Sub

  Public Sub SetBusyOpeningPoints(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim tempVitals As New VLong
    With tempVitals
      .Capacity = 3
      With Provider.Items(42).Fields
        tempVitals.Add(.Item("DB_RSSI_BUSY_OPENING_POINTSa").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_RSSI_BUSY_OPENING_POINTSb").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_RSSI_BUSY_OPENING_POINTSc").ValueLong(recordNr))

        .Item("DB_RSSI_BUSY_OPENING_POINTS").ValueNumList(recordNr) = tempVitals
      End With
    End With

  End Sub

  ''' <summary>
  ''' A stored zero shows the field default, as for the squelch thresholds.
  ''' </summary>
  Public Sub GetBusyOpeningPoints(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    With Provider.Items(42).Fields
      Dim tempVitals As VLong = .Item("DB_RSSI_BUSY_OPENING_POINTS").ValueNumList(recordNr)
      Dim DefaultVal As Integer

      ' Narrow Band
      DefaultVal = tempVitals(0)
      With .Item("DB_RSSI_BUSY_OPENING_POINTSa")
        If DefaultVal <> 0 Then
          .ValueLong(recordNr) = DefaultVal
        Else
          .ValueLong(recordNr) = .DefaultValueLong
        End If
      End With

      ' Medium Band
      DefaultVal = tempVitals(1)
      With .Item("DB_RSSI_BUSY_OPENING_POINTSb")
        If DefaultVal <> 0 Then
          .ValueLong(recordNr) = DefaultVal
        Else
          .ValueLong(recordNr) = .DefaultValueLong
        End If
      End With

      ' Wideband
      DefaultVal = tempVitals(2)
      With .Item("DB_RSSI_BUSY_OPENING_POINTSc")
        If DefaultVal <> 0 Then
          .ValueLong(recordNr) = DefaultVal
        Else
          .ValueLong(recordNr) = .DefaultValueLong
        End If
      End With
    End With

  End Sub

  Public Sub SetBusyHysteresis(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim tempVitals As New VLong
    With tempVitals
      .Capacity = 3
      With Provider.Items(42).Fields
        tempVitals.Add(.Item("DB_RSSI_BUSY_HYSTERESESa").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_RSSI_BUSY_HYSTERESESb").ValueLong(recordNr))
        tempVitals.Add(.Item("DB_RSSI_BUSY_HYSTERESESc").ValueLong(recordNr))

        .Item("DB_RSSI_BUSY_HYSTERESES").ValueNumList(recordNr) = tempVitals
      End With
    End With

  End Sub

  ''' <summary>
  ''' A stored zero shows the field default, as for the squelch thresholds.
  ''' </summary>
  Public Sub GetBusyHysteresis(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim DefaultVal As Integer
    With Provider.Items(42).Fields
      Dim tempVitals As VLong = .Item("DB_RSSI_BUSY_HYSTERESES").ValueNumList(recordNr)

      ' Narrow Band
      With .Item("DB_RSSI_BUSY_HYSTERESESa")
        DefaultVal = tempVitals(0)
        If DefaultVal <> 0 Then
          .ValueLong(recordNr) = DefaultVal
        Else
          .ValueLong(recordNr) = .DefaultValueLong
        End If
      End With

      ' Medium Band
      With .Item("DB_RSSI_BUSY_HYSTERESESb")
        DefaultVal = tempVitals(1)
        If DefaultVal <> 0 Then
          .ValueLong(recordNr) = DefaultVal
        Else
          .ValueLong(recordNr) = .DefaultValueLong
        End If
      End With

      ' Wideband
      With .Item("DB_RSSI_BUSY_HYSTERESESc")
        DefaultVal = tempVitals(2)
        If DefaultVal <> 0 Then
          .ValueLong(recordNr) = DefaultVal
        Else
          .ValueLong(recordNr) = .DefaultValueLong
        End If
      End With
    End With

  End Sub

  ''' <summary>
  ''' Fields _0 to _4 go into list entries 0 to 4 as they stand. Only GetVCXOOffsetCalPts applies
  ''' the 13-bit sign extension, and only on the way back.
  ''' </summary>
  Public Sub SetVCXOOffsetCalPts(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim Ctr As Integer
    Dim tempVitals As New VLong

    With tempVitals
      .Capacity = 5
      With Provider.Items(43).Fields

        For Ctr = 0 To 4
          tempVitals.Add(.Item("DB_VCXO_OFFSET_CAL_PTS_" & Ctr).ValueLong(recordNr))
        Next
        .Item("DB_VCXO_OFFSET_CAL_PTS").ValueNumList(recordNr) = tempVitals
      End With
    End With

  End Sub

  Public Sub GetVCXOOffsetCalPts(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim intVal As Short
    Dim Ctr As Short
    Dim vitalVal As Short
    With Provider.Items(43).Fields
      Dim tempVitals As VLong = .Item("DB_VCXO_OFFSET_CAL_PTS").ValueNumList(recordNr)

      For Ctr = 0 To 4
        ' vitalVal is a Short, so each stored entry must lie between -32768 and 32767 before the
        ' 13-bit test. The list must hold at least five entries.
        vitalVal = tempVitals(Ctr)
        ' Check if the value sign extends...
        If vitalVal <= &HFFF Then
          intVal = vitalVal
        Else
          ' Sign extend the value...
          intVal = vitalVal - &H2000
        End If
        .Item("DB_VCXO_OFFSET_CAL_PTS_" & Ctr).ValueLong(recordNr) = intVal
      Next
    End With

  End Sub

  ''' <summary>
  ''' The nine VCO points are read as integer field values and stored in a double list.
  ''' </summary>
  Public Sub SetVCOFreqCalPts(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim Ctr As Integer
    Dim tempVitals As New VDouble

    With tempVitals
      .Capacity = 9
      With Provider.Items(43).Fields

        For Ctr = 0 To 8
          tempVitals.Add(.Item("DB_VCO_FREQ_CAL_PTS_" & Ctr).ValueLong(recordNr))
        Next

        .Item("DB_VCO_FREQ_CAL_PTS").ValueDblList(recordNr) = tempVitals
      End With
    End With

  End Sub

  Public Sub GetVCOFreqCalPts(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim Ctr As Integer
    Dim tempVitals As VDouble

    With Provider.Items(43).Fields
      tempVitals = .Item("DB_VCO_FREQ_CAL_PTS").ValueDblList(recordNr)

      For Ctr = 0 To 8
        .Item("DB_VCO_FREQ_CAL_PTS_" & Ctr).ValueLong(recordNr) = tempVitals(Ctr)
      Next
    End With

  End Sub

  ''' <summary>
  ''' Fields are numbered 1 to 4, while list entries are numbered 0 to 3.
  ''' </summary>
  Public Sub SetKVCXOSanityCheckVals(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim Ctr As Integer
    Dim tempVitals As New VLong

    With tempVitals
      .Capacity = 4
      With Provider.Items(43).Fields
        For Ctr = 1 To 4
          tempVitals.Add(.Item("DB_KVCXO_SANITY_CHECK_VALS_" & Ctr).ValueLong(recordNr))
        Next
        .Item("DB_KVCXO_SANITY_CHECK_VALS").ValueNumList(recordNr) = tempVitals
      End With
    End With

  End Sub

  Public Sub GetKVCXOSanityCheckVals(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim Ctr As Integer
    With Provider.Items(43).Fields
      Dim tempVitals As VLong = .Item("DB_KVCXO_SANITY_CHECK_VALS").ValueNumList(recordNr)

      For Ctr = 0 To 3
        .Item("DB_KVCXO_SANITY_CHECK_VALS_" & Ctr + 1).ValueLong(recordNr) = tempVitals(Ctr)
      Next
    End With

  End Sub

  ''' <summary>
  ''' Fields 1 to 8 map to list entries 0 to 7.
  ''' </summary>
  Public Sub SetKVCOSanityCheckVals(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim Ctr As Integer
    Dim tempVitals As New VLong

    With tempVitals
      .Capacity = 8
      With Provider.Items(43).Fields
        For Ctr = 1 To 8
          tempVitals.Add(.Item("DB_KVCO_SANITY_CHECK_VALS_" & Ctr).ValueLong(recordNr))
        Next

        .Item("DB_KVCO_SANITY_CHECK_VALS").ValueNumList(recordNr) = tempVitals
      End With
    End With

  End Sub

  Public Sub GetKVCOSanityCheckVals(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim Ctr As Integer
    With Provider.Items(43).Fields
      Dim tempVitals As VLong = .Item("DB_KVCO_SANITY_CHECK_VALS").ValueNumList(recordNr)

      For Ctr = 0 To 7
        .Item("DB_KVCO_SANITY_CHECK_VALS_" & Ctr + 1).ValueLong(recordNr) = tempVitals(Ctr)
      Next
    End With

  End Sub

  ''' <summary>
  ''' This copies the stored points into item 1090, with entry Ctr going to record Ctr + 1. An empty
  ''' list leaves the item unchanged.
  ''' </summary>
  Public Sub GetRXFETuneCalFreqPts(ByVal Provider As Iprovider)

    Dim Ctr As Integer
    Dim CalPoints As VDouble = Provider.Items(42).Fields("DB_RX_FE_TUNE_CAL_FREQUENCY_PTS").ValueDblList(1)

    If CalPoints.Count = 0 Then Exit Sub

    With Provider.Items(1090)

      ' Padding to MaxRecords gives every entry a record, so the list must not hold more than
      ' MaxRecords entries. Records beyond the list length keep their previous values.
      Do While .RecordCount < .MaxRecords
        .AddRecord()
      Loop

      With .Fields("CAL_RX_FE_TUNE_CAL_FREQ_PTS")

        For Ctr = 0 To CalPoints.Count - 1
          .ValueDouble(Ctr + 1) = CalPoints(Ctr)
        Next
      End With
    End With
    CalPoints = Nothing

  End Sub

  ''' <summary>
  ''' The list is rebuilt from every record of item 1090, so its length equals RecordCount,
  ''' including any records added as padding by the Get.
  ''' </summary>
  Public Sub SetRXFETuneCalFreqPts(ByVal Provider As Iprovider)

    Dim Ctr As Integer
    Dim CalPoints As New VDouble

    With Provider.Items(1090).Fields("CAL_RX_FE_TUNE_CAL_FREQ_PTS")
      CalPoints.Capacity = .RecordCount

      ' Points are read through ValueLong, so a fractional point does not survive the round trip.
      For Ctr = 1 To .RecordCount
        ' Mind the cast!
        CalPoints.Add(.ValueLong(Ctr))
      Next
    End With

    Provider.Items(42).Fields("DB_RX_FE_TUNE_CAL_FREQUENCY_PTS").ValueDblList(1) = CalPoints
    CalPoints = Nothing

  End Sub

  ''' <summary>
  ''' Same shape as GetRXFETuneCalFreqPts, for the BPF settings in item 1091.
  ''' </summary>
  Public Sub GetRXFETuneBPFSettings(ByVal Provider As Iprovider, ByVal recordNr As Integer)

    Dim Ctr As Integer
    Dim CalPoints As VLong = Provider.Items(42).Fields("DB_RX_FE_TUNE_BPFSETTINGS").ValueNumList(recordNr)

    If CalPoints.Count = 0 Then Exit Sub

    With Provider.Items(1091)

      Do While .RecordCount < .MaxRecords
        .AddRecord()
      Loop

      With .Fields("CAL_RX_FE_TUNE_BPFSETTINGS")

        For Ctr = 0 To CalPoints.Count - 1
          .ValueLong(Ctr + 1) = CalPoints(Ctr)
        Next
      End With
    End With
    CalPoints = Nothing

  End Sub

  ''' <summary>
  ''' The list length equals the record count of item 1091.
  ''' </summary>
  Public Sub SetRXFETuneBPFSettings(ByVal Provider As Iprovider)

    Dim Ctr As Integer
    Dim CalPoints As New VLong

    With Provider.Items(1091).Fields("CAL_RX_FE_TUNE_BPFSETTINGS")
      CalPoints.Capacity = .RecordCount

      For Ctr = 1 To .RecordCount
        CalPoints.Add(.ValueLong(Ctr))
      Next
    End With

    Provider.Items(42).Fields("DB_RX_FE_TUNE_BPFSETTINGS").ValueNumList(1) = CalPoints
    CalPoints = Nothing

  End Sub

  ''' <summary>
  ''' Same shape as SetRXFETuneCalFreqPts, for item 1092. Points are read through ValueLong.
  ''' </summary>
  Public Sub SetRSSICalFreqPts(ByVal Provider As Iprovider)

    Dim Ctr As Integer
    Dim CalPoints As New VDouble

    With Provider.Items(1092).Fields("CAL_RSSI_CAL_FREQUENCY_PTS")
      CalPoints.Capacity = .RecordCount

      For Ctr = 1 To .RecordCount
        CalPoints.Add(.ValueLong(Ctr))
      Next
    End With

    Provider.Items(42).Fields("DB_RSSI_CAL_FREQUENCY_PTS").ValueDblList(1) = CalPoints
    CalPoints = Nothing

  End Sub

  ''' <summary>
  ''' An empty list leaves item 1092 unchanged. The list must not hold more than MaxRecords entries.
  ''' </summary>
  Public Sub GetRSSICalFreqPts(ByVal Provider As Iprovider)

    Dim Ctr As Integer
    Dim CalPoints As VDouble = Provider.Items(42).Fields("DB_RSSI_CAL_FREQUENCY_PTS").ValueDblList(1)

    If CalPoints.Count = 0 Then Exit Sub

    With Provider.Items(1092)

      Do While .RecordCount < .MaxRecords
        .AddRecord()
      Loop

      With .Fields("CAL_RSSI_CAL_FREQUENCY_PTS")

        For Ctr = 0 To CalPoints.Count - 1
          .ValueDouble(Ctr + 1) = CalPoints(Ctr)
        Next
      End With
    End With
    CalPoints = Nothing

  End Sub

  ''' <summary>
  ''' This converts the stored RSSI delta gains into display text in tenths after 12-bit sign
  ''' extension, filling records from 1 onward in item 1093.
  ''' </summary>
  Public Sub GetRSSIDeltaGainVals(ByVal Provider As Iprovider)

    Dim Ctr As Integer
    Dim AdjustedVal As Integer
    Dim VitalSigned As Integer
    Dim Value As Double

    Dim CalValues As VLong = Provider.Items(42).Fields("DB_RSSI_DELTA_GAIN_VALUES").ValueNumList(1)

    If CalValues.Count <= 0 Then Exit Sub

    ' An empty list leaves item 1093 unchanged. The list must not hold more than MaxRecords
    ' entries.
    With Provider.Items(1093)

      Do While .RecordCount < .MaxRecords
        .AddRecord()
      Loop

      With .Fields("CAL_RSSI_DELTA_GAIN_VALUES")
        For Ctr = 0 To CalValues.Count - 1
          VitalSigned = CalValues(Ctr)

          ' The stored gain is a 12-bit two's-complement value. Up to &H7FF (2047) it is kept, and
          ' above that &H1000 (4096) is subtracted, so &HFFE (4094) becomes -2 and &H800 (2048)
          ' becomes -2048.
          AdjustedVal = If(VitalSigned <= &H7FF, VitalSigned, VitalSigned - &H1000)

          ' Stored values are tenths, so -2 is shown as -0.2 and 35 as 3.5.
          Value = AdjustedVal / 10
          .ValueString(Ctr + 1) = Value
        Next
      End With
    End With
    CalValues = Nothing

  End Sub

  Public Sub SetRSSIDeltaGainValues(ByVal Provider As Iprovider)

    Dim Value As Double
    Dim Ctr As Integer
    Dim count As Integer
    Dim ValueStr As String
    Dim CalValues As New VLong
    Dim DecimalSeparator As String
    DecimalSeparator = DecimalSymbol()

    With Provider.Items(1093).Fields("CAL_RSSI_DELTA_GAIN_VALUES")
      count = .RecordCount
      CalValues.Capacity = count

      For Ctr = 1 To count
        ValueStr = .ValueString(Ctr)
        ' The edited text uses "." as its separator. Swapping it for the local decimal symbol lets
        ' CDbl parse it under cultures that use a comma. Empty or non-numeric text makes CDbl
        ' throw, and no list is written.
        Value = CDbl(Replace(ValueStr, ".", DecimalSeparator))
        ' Tenths go back to the stored integer, so "3.5" becomes 35 and "-0.2" becomes -2.
        CalValues.Add(Value * 10)
      Next
    End With

    Provider.Items(42).Fields("DB_RSSI_DELTA_GAIN_VALUES").ValueNumList(1) = CalValues
    CalValues = Nothing

  End Sub

  Public Sub GetAGCDeltaGainVals(ByVal Provider As Iprovider)

    Dim Ctr As Integer
    Dim Value As Double

    Dim CalValues As VLong = Provider.Items(42).Fields("DB_AGC_DELTA_GAIN_VALUES").ValueNumList(1)

    If CalValues.Count = 0 Then Exit Sub

    With Provider.Items(1094)

      Do While .RecordCount < .MaxRecords
        .AddRecord()
      Loop

      With .Fields("CAL_AGC_DELTA_GAIN_VALUES")
        For Ctr = 0 To CalValues.Count - 1
          ' Tenths become display text, so 25 is shown as 2.5. Unlike the RSSI delta gains, no
          ' sign extension is applied.
          Value = CalValues(Ctr) / 10
          .ValueString(Ctr + 1) = Value
        Next
      End With
    End With

  End Sub

  Public Sub SetAGCDeltaGainValues(ByVal Provider As Iprovider)

    Dim Value As Integer
    Dim Ctr As Integer
    Dim count As Integer
    Dim CalValues As New VLong

    With Provider.Items(1094).Fields("CAL_AGC_DELTA_GAIN_VALUES")
      count = .RecordCount
      CalValues.Capacity = count

      For Ctr = 1 To count
        ' Value is an Integer, so the tenths are rounded on assignment with ties going to even.
        ' For example, "1.25" gives 12.5, which is stored as 12.
        Value = CDbl(.ValueString(Ctr)) * 10
        ' Negative gains are stored as 0, so a negative entry does not survive a round trip.
        If Value < 0 Then Value = 0
        CalValues.Add(Value)
      Next
    End With

    Provider.Items(42).Fields("DB_AGC_DELTA_GAIN_VALUES").ValueNumList(1) = CalValues
    CalValues = Nothing

  End Sub

  ''' <summary>
  ''' Four lists are copied: the readings go into item 1095, and the narrow, medium and wide squelch
  ''' hysteresis lists go into items 1097 to 1099. Each empty list leaves its own item unchanged.
  ''' </summary>
  Public Sub GetMuteNoiseReadings(ByVal Provider As Iprovider)

    Dim Ctr As Integer
    Dim CalValues As VLong

    Dim RssiItem As IdbItem = Provider.Items(42)

    ' Mute Noise Default Values...
    Dim MuteNoiseItem As IdbItem = Provider.Items(1095)
    CalValues = RssiItem.Fields("DB_MUTE_NOISE_READINGS").ValueNumList(1)

    If CalValues.Count <> 0 Then

      Do While MuteNoiseItem.RecordCount < MuteNoiseItem.MaxRecords
        MuteNoiseItem.AddRecord()
      Loop

      With MuteNoiseItem.Fields("CAL_MUTE_NOISE_READINGS")

        ' This loop runs over all records, which is MaxRecords after padding. A non-empty list
        ' must therefore hold at least MaxRecords entries, unlike the loops elsewhere that run
        ' over the list count.
        For Ctr = 1 To .RecordCount
          .ValueLong(Ctr) = CalValues(Ctr - 1)
        Next
      End With
    End If


    ' Squelch Hysteresis Bands - Narrow
    MuteNoiseItem = Provider.Items(1097)
    CalValues = RssiItem.Fields("SQUELCH_HISTERESIS_NARROW_BAND").ValueNumList(1)

    If CalValues.Count <> 0 Then

      Do While MuteNoiseItem.RecordCount < MuteNoiseItem.MaxRecords
        MuteNoiseItem.AddRecord()
      Loop

      With MuteNoiseItem.Fields("CAL_SQUELCH_HISTERESIS_NARROW_BAND")

        ' A non-empty list must hold at least MaxRecords entries.
        For Ctr = 1 To .RecordCount
          .ValueLong(Ctr) = CalValues(Ctr - 1)
        Next
      End With
    End If


    ' Squelch Hysteresis Bands - Medium
    MuteNoiseItem = Provider.Items(1098)
    CalValues = RssiItem.Fields("SQUELCH_HISTERESIS_MEDIUM_BAND").ValueNumList(1)

    If CalValues.Count <> 0 Then

      Do While MuteNoiseItem.RecordCount < MuteNoiseItem.MaxRecords
        MuteNoiseItem.AddRecord()
      Loop

      With MuteNoiseItem.Fields("CAL_SQUELCH_HISTERESIS_MEDIUM_BAND")

        ' A non-empty list must hold at least MaxRecords entries.
        For Ctr = 1 To .RecordCount
          .ValueLong(Ctr) = CalValues(Ctr - 1)
        Next
      End With
    End If


    ' Squelch Hysteresis Bands - Wide
    MuteNoiseItem = Provider.Items(1099)
    CalValues = RssiItem.Fields("SQUELCH_HISTERESIS_WIDE_BAND").ValueNumList(1)

    If CalValues.Count <> 0 Then

      Do While MuteNoiseItem.RecordCount < MuteNoiseItem.MaxRecords
        MuteNoiseItem.AddRecord()
      Loop

      With MuteNoiseItem.Fields("CAL_SQUELCH_HISTERESIS_WIDE_BAND")

        ' A non-empty list must hold at least MaxRecords entries.
        For Ctr = 1 To .RecordCount
          .ValueLong(Ctr) = CalValues(Ctr - 1)
        Next
      End With
    End If
    CalValues = Nothing
    MuteNoiseItem = Nothing
    RssiItem = Nothing

  End Sub

  ''' <summary>
  ''' This is the inverse of GetMuteNoiseReadings. Each list is rebuilt from every record of its
  ''' item, and all four lists are written even when an item has no records.
  ''' </summary>
  Public Sub SetMuteNoiseValues(ByVal Provider As Iprovider)

    Dim Ctr As Integer
    Dim count As Integer
    Dim CalValues As VLong
    Dim Field As IdbField
    Dim RssiItem As IdbItem = Provider.Items(42)

    CalValues = New VLong

    Field = Provider.Items(1095).Fields("CAL_MUTE_NOISE_READINGS")
    With Field
      count = .RecordCount
      CalValues.Capacity = count

      For Ctr = 1 To count
        CalValues.Add(.ValueLong(Ctr))
      Next
    End With

    RssiItem.Fields("DB_MUTE_NOISE_READINGS").ValueNumList(1) = CalValues

    Field = Provider.Items(1097).Fields("CAL_SQUELCH_HISTERESIS_NARROW_BAND")
    CalValues = New VLong
    With Field
      count = .RecordCount
      CalValues.Capacity = count

      For Ctr = 1 To count
        CalValues.Add(.ValueLong(Ctr))
      Next
    End With

    RssiItem.Fields("SQUELCH_HISTERESIS_NARROW_BAND").ValueNumList(1) = CalValues

    Field = Provider.Items(1098).Fields("CAL_SQUELCH_HISTERESIS_MEDIUM_BAND")
    CalValues = New VLong
    With Field
      count = .RecordCount
      CalValues.Capacity = count

      For Ctr = 1 To count
        CalValues.Add(.ValueLong(Ctr))
      Next
    End With

    RssiItem.Fields("SQUELCH_HISTERESIS_MEDIUM_BAND").ValueNumList(1) = CalValues

    Field = Provider.Items(1099).Fields("CAL_SQUELCH_HISTERESIS_WIDE_BAND")
    CalValues = New VLong
    With Field
      count = .RecordCount
      CalValues.Capacity = count

      For Ctr = 1 To count
        CalValues.Add(.ValueLong(Ctr))
      Next
    End With

    RssiItem.Fields("SQUELCH_HISTERESIS_WIDE_BAND").ValueNumList(1) = CalValues

    CalValues = Nothing
    Field = Nothing
    RssiItem = Nothing

  End Sub

  ''' <summary>
  ''' The eight band records are filled from the band-limit tables only when record 1 of the scaler
  ''' is zero. A nonzero first record leaves all eight records unchanged.
  ''' </summary>
  Public Sub GetDeviationDefaults(ByVal Tier As ICalTier)

    Dim bandRecord As Integer

    With Tier.CurrentProvider.Items(46)
      If .Fields("DB_BW_PEAK_SYS_DEVIATION_SCALER").ValueLong(1) = 0 Then
        For bandRecord = 1 To 8
          .Fields("DB_BW_PEAK_SYS_DEVIATION_SCALER").ValueLong(bandRecord) = Tier.BandLimits.PSDScaler(bandRecord)
          .Fields("DB_BW_PEAK_SYS_DEVIATION_NORMALISER").ValueLong(bandRecord) = Tier.BandLimits.PSDNormaliser(bandRecord)
        Next
      End If
    End With

  End Sub

  Public Sub GetRSSIReceiverGainFactor(ByVal Provider As Iprovider)

    Dim TempValInt As Short
    Dim TempValReal As Double

    With Provider.Items(42)
      ' The stored value is tenths held in a Short, so it must lie in the Short range. For
      ' example, 125 is shown as 12.5.
      TempValInt = .Fields("DB_RSSI_RECEIVER_GAIN_FACTOR").ValueLong(1)
      TempValReal = TempValInt / 10
      .Fields("RSSIReceiverGainFactor").ValueString(1) = TempValReal
    End With

  End Sub

  Public Sub SetRSSIReceiverGainFactor(ByVal Provider As Iprovider)

    Dim TempValInt As Integer
    Dim TempValStr As String = String.Empty


    With Provider.Items(42)

      TempValStr = .Fields("RSSIReceiverGainFactor").ValueString(1)

      ' Text that is not numeric leaves the stored value unchanged instead of failing.
      If IsNumeric(TempValStr) Then
        ' The product is rounded into an Integer, so "12.5" stores 125.
        TempValInt = CDbl(Replace(TempValStr, ".", DecimalSymbol)) * 10
        .Fields("DB_RSSI_RECEIVER_GAIN_FACTOR").ValueLong(1) = TempValInt
      End If
    End With

  End Sub

  ''' <summary>
  ''' This is a plain copy between the DB and CAL fields of item 70, with no scaling. The TCXO pairs
  ''' below work the same way in item 43.
  ''' </summary>
  Public Sub SetAD6521VoltageRef(ByVal Provider As Iprovider)
    With Provider.Items(70)
      .Fields("DB_AD6521_VOLTAGE_REFERENCE_OFFSET").ValueLong(1) = .Fields("CAL_AD6521_VOLTAGE_REFERENCE_OFFSET").ValueLong(1)
    End With
  End Sub

  Public Sub GetAD6521VoltageRef(ByVal Provider As Iprovider)
    With Provider.Items(70)
      .Fields("CAL_AD6521_VOLTAGE_REFERENCE_OFFSET").ValueLong(1) = .Fields("DB_AD6521_VOLTAGE_REFERENCE_OFFSET").ValueLong(1)
    End With
  End Sub

  Public Sub SetTxTCXO(ByVal Provider As Iprovider)

    With Provider.Items(43)
      .Fields("DB_TX_TCXO").ValueLong(1) = .Fields("CAL_TX_TCXO").ValueLong(1)
    End With

  End Sub

  Public Sub GetTxTCXO(ByVal Provider As Iprovider)

    With Provider.Items(43)
      .Fields("CAL_TX_TCXO").ValueLong(1) = .Fields("DB_TX_TCXO").ValueLong(1)
    End With

  End Sub

  Public Sub SetRxTCXO(ByVal Provider As Iprovider)

    With Provider.Items(43)
      .Fields("DB_RX_TCXO").ValueLong(1) = .Fields("CAL_RX_TCXO").ValueLong(1)
    End With

  End Sub

  Public Sub GetRxTCXO(ByVal Provider As Iprovider)

    With Provider.Items(43)
      .Fields("CAL_RX_TCXO").ValueLong(1) = .Fields("DB_RX_TCXO").ValueLong(1)
    End With

  End Sub

  Public Sub SetAGCVoltageCalPts(ByVal Provider As Iprovider)

    Dim Ctr As Integer
    Dim CalValues As New VLong

    With Provider.Items(1096).Fields("CAL_AGC_VOLTAGE_CAL_PTS")
      Dim count As Integer = .RecordCount
      CalValues.Capacity = count

      For Ctr = 1 To count
        CalValues.Add(.ValueLong(Ctr))
      Next
    End With

    Provider.Items(42).Fields("DB_AGC_VOLTAGE_CAL_PTS").ValueNumList(1) = CalValues

  End Sub

  ''' <summary>
  ''' An empty list leaves item 1096 unchanged.
  ''' </summary>
  Public Sub GetAGCVoltageCalPts(ByVal Provider As Iprovider)

    Dim Ctr As Integer
    Dim CalValues As VLong = Provider.Items(42).Fields("DB_AGC_VOLTAGE_CAL_PTS").ValueNumList(1)

    If CalValues.Count = 0 Then Exit Sub

    With Provider.Items(1096)
      Do While .RecordCount < .MaxRecords
        .AddRecord()
      Loop

      With .Fields("CAL_AGC_VOLTAGE_CAL_PTS")

        ' The list must not hold more than MaxRecords entries.
        For Ctr = 1 To CalValues.Count
          .ValueLong(Ctr) = CalValues(Ctr - 1)
        Next
      End With
    End With

    CalValues = Nothing

  End Sub

  ' GMF 1.1798
  Public Sub GetTxDeviation18260(ByVal Provider As Iprovider, _
                                 ByVal derivedFieldID As String, _
                                 ByVal recordNr As Integer)

    ' The DB field ID is the derived ID with every "CAL_" replaced by "DB_", matched
    ' case-sensitively. An ID without "CAL_" names the same field for both, so that field is read
    ' and overwritten with its own converted value.
    Dim DbFieldID As String = String.Empty
    Dim calTxDevValue As Integer

    ' change to Db field ID
    DbFieldID = Replace(derivedFieldID, "CAL_", "DB_")

    ' convert the Db scalar value to a deviation
    calTxDevValue = CInt(Provider.Field(DbFieldID).ValueLong(recordNr) * 100 / 18260)

    Provider.Field(derivedFieldID).ValueLong(recordNr) = calTxDevValue

  End Sub

  Public Sub SetTxDeviation18260(ByVal Provider As Iprovider, _
                                 ByVal derivedFieldID As String, _
                                 ByVal recordNr As Integer)

    Dim DbFieldID As String = String.Empty
    Dim calTxDevValue As Integer

    ' change to Db field ID
    DbFieldID = Replace(derivedFieldID, "CAL_", "DB_")

    ' get the actual Db value as scalar
    calTxDevValue = CInt(18260 * (Provider.Field(derivedFieldID).ValueLong(recordNr) / 100))

    Provider.Field(DbFieldID).ValueLong(recordNr) = calTxDevValue

  End Sub

  Public Sub GetTxDeviation9130(ByVal Provider As Iprovider, _
                                       ByVal derivedFieldID As String, _
                                       ByVal recordNr As Integer)


    ' Same ID rule as GetTxDeviation18260, with 9130 as the full-scale scalar.
    Dim DbFieldID As String = String.Empty
    Dim calTxDevValue As Integer

    ' change to Db field ID
    DbFieldID = Replace(derivedFieldID, "CAL_", "DB_")

    ' convert the Db scalar value to a deviation
    calTxDevValue = CInt(Provider.Field(DbFieldID).ValueLong(recordNr) * 100 / 9130)

    ' 4565 is shown as 50, and 9130 as 100.
    Provider.Field(derivedFieldID).ValueLong(recordNr) = calTxDevValue

  End Sub

  Public Sub SetTxDeviation9130(ByRef Provider As Iprovider, _
                                ByRef DerivedFieldID As String, _
                                ByRef RecordNr As Integer)

    Dim DbFieldID As String = String.Empty
    Dim calTxDevValue As Integer

    ' change to Db field ID
    DbFieldID = Replace(DerivedFieldID, "CAL_", "DB_")

    ' get the actual Db value as scalar
    calTxDevValue = CInt(9130 * (Provider.Field(DerivedFieldID).ValueLong(RecordNr) / 100))

    ' This is the inverse of the Get, so 50 stores 4565. The ByRef parameters are never reassigned
    ' here, so the caller's variables stay unchanged.
    Provider.Field(DbFieldID).ValueLong(RecordNr) = calTxDevValue

  End Sub

  ' 1.3177.2
  Public Sub SetFFSKSyncWord(ByRef Provider As Iprovider)

    ' We are representing the SYNC WORD as hex number on CAL level
    ' and as integer on DB level.

    Dim tmpStr As String = Provider.Field("54.CAL_FFSK_SYNC_WORD").ValueString(1)
    ' HexNumber accepts plain hex digits only, with no "0x" or "&H" prefix. Empty or non-hex text
    ' throws FormatException, and more than eight significant digits throws OverflowException.
    ' Eight digits starting with 8 to F give a negative Integer, so "FFFFFFFF" is -1.
    Provider.Field("54.DB_FFSK_SYNC_WORD").ValueLong(1) = Integer.Parse(tmpStr, _
                                                                        System.Globalization.NumberStyles.HexNumber)

  End Sub

  Public Sub GetFFSKSyncWord(ByVal Provider As Iprovider)

    Dim tmpInt As Integer = Provider.Field("54.DB_FFSK_SYNC_WORD").ValueLong(1)
    ' Hex gives uppercase digits without leading zeros. For example, 255 becomes "FF" and -1
    ' becomes "FFFFFFFF", and both parse back to the same value in SetFFSKSyncWord.
    Provider.Field("54.CAL_FFSK_SYNC_WORD").ValueString(1) = Hex(tmpInt)

  End Sub

#Region "T80 raw values"

  Public Sub GetRSSIPinSwitchGainFactor(ByVal Provider As Iprovider)

    Dim TempValInt As Short
    Dim TempValReal As Double

    ' The Double is narrowed to a Short on assignment, which rounds it to a whole number of
    ' tenths.
    TempValInt = Provider.Field("42.DB_RSSI_PIN_SWITCH_GAIN_FACTOR").ValueDouble(1)
    TempValReal = TempValInt / 10

    ' write the value to the derived field
    Provider.Field("42.RSSIPinSwitchGainFactor").ValueString(1) = TempValReal

  End Sub

  Public Sub SetRSSIPinSwitchGainFactor(ByVal Provider As Iprovider)

    Dim TempValInt As Integer
    Dim TempValStr As String = String.Empty

    ' temporary string value for cast to double
    TempValStr = Provider.Field("42.RSSIPinSwitchGainFactor").ValueString(1)

    ' Text that is not numeric leaves the stored value unchanged. Otherwise "3.5" stores 35.
    If IsNumeric(TempValStr) Then
      ' recalculate using the gain factor
      TempValInt = CDbl(Replace(TempValStr, ".", DecimalSymbol)) * 10
      ' write the value to the calibration field
      Provider.Field("42.DB_RSSI_PIN_SWITCH_GAIN_FACTOR").ValueLong(1) = TempValInt
    End If

  End Sub

#End Region

  ' T90
  Public Sub SetTxDriverBias(ByVal Provider As Iprovider, _
                             ByVal recordNr As Integer)

    ' ----------------------------------------------------------------------------
    ' Name        : SetTxDriverBias()
    ' Inputs      : Data provider, record number (0 for none)
    ' Outputs     : None
    ' Description : Sets a single value for high or low power products, based on
    '               selected frequency range
    ' ----------------------------------------------------------------------------

    Dim TxBiasValue As Integer

    ' High-power products take the single value from DB_TX_DRIVER_BIAS_LIMIT_MAX. All other
    ' products show point F0 of the five-point table.
    If IsHighPowerProduct(ByVal6(Provider.TierKey)) Then
      TxBiasValue = Provider.Items(41).Fields("DB_TX_DRIVER_BIAS_LIMIT_MAX").ValueLong(recordNr)
    Else
      ' The values in the 5-point table will have been populated
      ' with the single user input from the Calibration Permissive Table.
      TxBiasValue = Provider.Items(41).Fields("DB_TX_DRIVER_BIAS_LIMIT_F0").ValueLong(recordNr)
    End If
    Provider.Items(41).Fields("TxDriverBias").ValueLong(recordNr) = TxBiasValue

  End Sub

  Public Sub GetTxDriverBias(ByVal Provider As Iprovider, _
                             ByVal recordNr As Integer)
    ' ----------------------------------------------------------------------------
    ' Name        : GetTxDriverBias()
    ' Inputs      : Data provider, record number (0 for none)
    ' Outputs     : None
    ' Description : Gets a single value for high or low power products, based on
    '               selected frequency range
    ' ----------------------------------------------------------------------------

    Dim TxBiasValue As Integer

    With Provider.Items(41)

      ' set phantom db value of -1 to zero
      If .Fields("TxDriverBias").ValueLong(recordNr) = -1 Then
        ' A -1 is replaced by 0 and written back, so the field itself changes as well as the value
        ' passed on.
        .Fields("TxDriverBias").ValueLong(recordNr) = 0
      End If

      TxBiasValue = .Fields("TxDriverBias").ValueLong(recordNr)
      ' Only high-power products store the edited value. For all other products, the edit reaches
      ' no DB field here.
      If IsHighPowerProduct(ByVal6(Provider.TierKey)) Then
        .Fields("DB_TX_DRIVER_BIAS_LIMIT_MAX").ValueLong(recordNr) = TxBiasValue
      Else
        ' The values in the 5-point table will have been populated
        ' with the single user input from the Calibration Permissive Table.
        ' so no further action here
      End If
    End With

  End Sub

  ''' <summary>
  ''' This packs the five points F0 to F4, in list order.
  ''' </summary>
  Public Sub SetTxDriverBiasArrayValues(ByVal Provider As Iprovider, _
                                        ByVal recordNr As Integer)

    Dim tempVitals As New VLong
    With tempVitals
      .Capacity = 5
      With Provider
        tempVitals.Add(.Field("41.DB_TX_DRIVER_BIAS_LIMIT_F0").ValueLong(recordNr))
        tempVitals.Add(.Field("41.DB_TX_DRIVER_BIAS_LIMIT_F1").ValueLong(recordNr))
        tempVitals.Add(.Field("41.DB_TX_DRIVER_BIAS_LIMIT_F2").ValueLong(recordNr))
        tempVitals.Add(.Field("41.DB_TX_DRIVER_BIAS_LIMIT_F3").ValueLong(recordNr))
        tempVitals.Add(.Field("41.DB_TX_DRIVER_BIAS_LIMIT_F4").ValueLong(recordNr))

        .Field("41.DB_TX_DRIVER_BIAS_LIMIT_5_POINTS").ValueNumList(recordNr) = tempVitals
      End With
    End With

  End Sub

  ''' <summary>
  ''' The stored list must hold at least five entries.
  ''' </summary>
  Public Sub GetTxDriverBiasArrayValues(ByVal Provider As Iprovider, _
                                        ByVal recordNr As Integer)

    Dim tempVitals As VLong
    tempVitals = Provider.Field("41.DB_TX_DRIVER_BIAS_LIMIT_5_POINTS").ValueNumList(recordNr)
    With Provider
      .Field("41.DB_TX_DRIVER_BIAS_LIMIT_F0").ValueLong(recordNr) = tempVitals.Item(0)
      .Field("41.DB_TX_DRIVER_BIAS_LIMIT_F1").ValueLong(recordNr) = tempVitals.Item(1)
      .Field("41.DB_TX_DRIVER_BIAS_LIMIT_F2").ValueLong(recordNr) = tempVitals.Item(2)
      .Field("41.DB_TX_DRIVER_BIAS_LIMIT_F3").ValueLong(recordNr) = tempVitals.Item(3)
      .Field("41.DB_TX_DRIVER_BIAS_LIMIT_F4").ValueLong(recordNr) = tempVitals.Item(4)
    End With

  End Sub

#End Region

  ''' <summary>
  ''' This fills the defaults without any radio information. The band comes from the stored band
  ''' selection, with revision "9999", radio option "0" and the default hardware ID.
  ''' </summary>
  Public Sub SetCalibrationDefaultValues(ByVal Tier As ICalTier)

    Dim BandDesc As String = Tier.BandLimits.GetBandLimitsByComboBoxPosition(ByVal6(Tier.CurrentProvider.Field("Band_t9k_cal").ValueLong(1))).Code
    Dim HardwareRevision As String = "9999" ' Set to "Undefined" as this is the default.
    Dim RadioOption As String = "0"
    Dim HardwareID As String = Tier.CurrentTierInfo.GetDefaultHardwareId

    Call SetCalibrationValuesForSuppliedRadioInformation(Tier, _
                                 BandDesc, _
                                 HardwareRevision, _
                                 RadioOption, _
                                 HardwareID)

  End Sub

  ''' <summary>
  ''' When the SaveWrite cal command is performed to the radio, 
  ''' calibration values can be updated from the Defaults tables.
  ''' This is necessary as the calibration values are used to 
  ''' perform Programming. (e.g. freq range settings)
  ''' </summary>
  ''' <param name="Tier"></param>
  Public Sub SetCalibrationValuesOnSaveWrite(ByVal Tier As ICalTier)
    Dim BandDesc As String
    Dim HardwareRevision As String
    Dim RadioOption As String
    Dim HardwareID As String

    ' The radio option always comes from the decoded data, even when the simulation branch below
    ' replaces the other values.
    With Tier.Messenger().GetLastDecodedConfigData
      BandDesc = .BandDescription
      HardwareRevision = .HardwareRevision
      RadioOption = .RadioOption
      HardwareID = .HardwareIdString
    End With

    If String.IsNullOrEmpty(BandDesc) Then ' No BandDesc? Assume Simulation -> read from combobox:
      BandDesc = Tier.BandLimits.GetBandLimitsByComboBoxPosition(ByVal6(Tier.CurrentProvider.Field("Band_t9k_cal").ValueLong(1))).Code
      ' Can't read values from Radio: Select default values
      ' Reset HardwareRevision as if Cal-function has been performed prior to SaveWrite:
      HardwareRevision = "9999"
      ' Set HardwareID to Simulator string:
      HardwareID = Tier.CurrentTierInfo.GetDefaultHardwareId
    End If

    Call SetCalibrationValuesForSuppliedRadioInformation(Tier, BandDesc, HardwareRevision, RadioOption, HardwareID)

  End Sub
  ''' <summary>
  ''' A table that is not found leaves its fields as they were. When a table is found, every key
  ''' read from it must exist and hold integer text. Otherwise the dictionary lookup or CInt throws,
  ''' and none of the later defaults are written.
  ''' </summary>
  Private Sub SetCalibrationValuesForSuppliedRadioInformation(ByVal Tier As ICalTier, _
                                                             ByVal bandDescription As String, _
                                                             ByVal hardwareRevision As String, _
                                                             ByVal radioOption As String, _
                                                             ByVal hardwareID As String)
    Dim ParamValues As IDictionary(Of String, String)
    Dim currProvider As Iprovider = Tier.CurrentProvider
    Dim VcoSanityCheckValsNeedDefault As Boolean
    Dim IsDigitalTier As Boolean
    Dim IsPortableUnit As Boolean
    With currProvider.Items(43)


      ' This must be read before any default below is written. The once-only block overwrites
      ' DB_KVCO_SANITY_CHECK_VALS_1, so reading it later would no longer show whether the radio
      ' had been calibrated on entry.
      VcoSanityCheckValsNeedDefault = (.Fields("DB_KVCO_SANITY_CHECK_VALS_1").ValueLong(1) = 0)
      ' Retrieve relevant data:
      IsDigitalTier = IsDigitalProduct(Tier.CurrentTierInfo.TierName())
      IsPortableUnit = IsPortableCalTier(Tier)

      ' ------------------------------------
      ' The following HAVE to be calibrated:
      ' ------------------------------------


      '-------- Band Limits
      ParamValues = Tier.CalParameters.GetTable(bandDescription, _
                                                hardwareID, _
                                                hardwareRevision, _
                                                "BandLimits", _
                                                radioOption, _
                                                False)

      If Not ParamValues Is Nothing Then
        ' Band limit fields are written on every call, whatever the once-only check below decides.
        .Fields("DB_TCXO").ValueLong(1) = CInt(ParamValues("TCXO"))
        .Fields("DB_IF_FREQUENCY").ValueLong(1) = CInt(ParamValues("IFFrequency"))
        .Fields("DB_PRESCALER").ValueLong(1) = CInt(ParamValues("Prescalar"))
        .Fields("DB_TOP_BAND_FREQUENCY").ValueLong(1) = CInt(ParamValues("FreqMax"))
        .Fields("DB_BOTTOM_BAND_FREQUENCY").ValueLong(1) = CInt(ParamValues("FreqMin"))

        .Fields("DB_M1NUMERATOR").ValueLong(1) = CInt(ParamValues("M1_Numerator"))
        .Fields("DB_DEFAULT_M3_SCALAR").ValueLong(1) = CInt(ParamValues("Def_M3_Scalar"))
        .Fields("DB_HI/_LO_SIDE_INJECTION").ValueLong(1) = CInt(ParamValues("Lo_SideInjection"))

        ' Digital tiers store 0 in this field and the next six. For them, the values from the same
        ' table go into item 82 instead.
        .Fields("DB_RX_REFERENCE_FREQUENCY").ValueLong(1) = If(IsDigitalTier, 0, CInt(ParamValues("ReferenceFreqRx")))

        .Fields("DB_TX_REFERENCE_FREQUENCY").ValueLong(1) = If(IsDigitalTier, 0, CInt(ParamValues("ReferenceFreqTx")))

        .Fields("DB_N2").ValueLong(1) = If(IsDigitalTier, 0, CInt(ParamValues("N2")))

        .Fields("DB_R2").ValueLong(1) = If(IsDigitalTier, 0, CInt(ParamValues("R2")))

        .Fields("DB_M2_NUMERATOR").ValueLong(1) = If(IsDigitalTier, 0, CInt(ParamValues("M2_Numerator")))

        .Fields("DB_DEFAULT_M1_SCALAR").ValueLong(1) = If(IsDigitalTier, 0, CInt(ParamValues("Def_M1_Scalar")))

        .Fields("DB_DEFAULT_M2_SCALAR").ValueLong(1) = If(IsDigitalTier, 0, CInt(ParamValues("Def_M2_Scalar")))

        If IsDigitalTier Then
          With currProvider.Items(82)
            .Fields("DSDBM_FCL_FREQ").ValueLong(1) = CInt(ParamValues("FCLFreq"))
            .Fields("DSDBM_DDS_OFFSET").ValueLong(1) = CInt(ParamValues("DDSOffset"))
            .Fields("DSDBM_REFERENCE_DIVIDER").ValueLong(1) = CInt(ParamValues("ReferenceDivider"))
            .Fields("DSDBM_FRAC_DENOM").ValueLong(1) = CInt(ParamValues("FracDenom"))
            .Fields("DSDBM_PLL_FAST_TIMER_TX").ValueLong(1) = CInt(ParamValues("PLLFastTimerTx"))
            .Fields("DSDBM_PLL_FAST_TIMER_RX").ValueLong(1) = CInt(ParamValues("PLLFastTimerRx"))
            .Fields("DSDBM_TX_CHARGE_PUMP").ValueLong(1) = CInt(ParamValues("TxChargePump"))
            .Fields("DSDBM_RX_CHARGE_PUMP").ValueLong(1) = CInt(ParamValues("RxChargePump"))
          End With
        End If

      End If

      '-------- TCXO Verification Factor
      ParamValues = Tier.CalParameters.GetTable(bandDescription, _
                                                hardwareID, _
                                                hardwareRevision, _
                                                "cvCscTCXOVerificationFactor", _
                                                radioOption, _
                                                False)

      If Not ParamValues Is Nothing Then
        .Fields("DB_TCXO_CAL_VERIFICATION_FACTOR").ValueLong(1) = CInt(ParamValues("TCXOVerificationFactor"))
      End If

      ' Digital tiers always force AGC switching off and both DAC values to 0, without consulting
      ' the tables.
      If IsDigitalTier Then
        .Fields("DB_FE_AGC_SWITCHING_ENABLED").ValueLong(1) = 0
        ' T80
        currProvider.Field("DB_NON_BIRDIE_CHANNEL_DACVALUE").ValueLong(1) = 0
        currProvider.Field("DB_BIRDIE_CHANNEL_DACVALUE").ValueLong(1) = 0

      Else


        '-------- Front End Gain Switching
        ' Set the value to disabled if value is not retrieved from data table.
        ParamValues = Tier.CalParameters.GetTable(bandDescription, _
                                                  hardwareID, _
                                                  hardwareRevision, _
                                                  "FrontEndGainSwitching", _
                                                  radioOption, _
                                                  False)

        If Not ParamValues Is Nothing Then
          .Fields("DB_FE_AGC_SWITCHING_ENABLED").ValueLong(1) = CInt(ParamValues("Enabled"))
        End If


        '-------- Non-Birdie And Birdie Channel Measured DAC Value
        ' Set the value to 0 if value is not retrieved from data table.
        ParamValues = Tier.CalParameters.GetTable(bandDescription, _
                                                  hardwareID, _
                                                  hardwareRevision, _
                                                  "BirdieCalibrationValues", _
                                                  radioOption, _
                                                  False)

        If Not ParamValues Is Nothing Then
          currProvider.Field("DB_NON_BIRDIE_CHANNEL_DACVALUE").ValueLong(1) = CInt(ParamValues("NonBirdieChannelDACValue"))
          currProvider.Field("DB_BIRDIE_CHANNEL_DACVALUE").ValueLong(1) = CInt(ParamValues("BirdieChannelDACValue"))
        End If
      End If

      ' ------------------------------------
      ' The following should only be calibrated ONCE, i.e. if not already done.
      ' This reduces the defaults from crashing the Cal code if already calibrated.
      ' We ensure "OnceOnly" by checking whether a later calibration value has also
      ' already been calibrated.
      ' ------------------------------------

      ' The next line will only calibrate once only, i.e. it assumes that 
      ' DB_KVCO_SANITY_CHECK_VALS_1 will be the first cal value for the load cal, if already written.
      If VcoSanityCheckValsNeedDefault OrElse Not currProvider.GetFactoryMode Then

        ' This whole block runs when DB_KVCO_SANITY_CHECK_VALS_1 was zero on entry, or at any time
        ' outside factory mode. In factory mode an already calibrated radio keeps these values.
        ' Portable units store 0 for the reverse power value without reading the table.
        If IsPortableUnit Then
          currProvider.Items(41).Fields("DB_REVERSE_POWER_VSWR").ValueLong(1) = 0

        Else

          '-------- Detector Constant
          ParamValues = Tier.CalParameters.GetTable(bandDescription, _
                                                    hardwareID, _
                                                    hardwareRevision, _
                                                    "DetectorConstant", _
                                                    radioOption, _
                                                    False)

          If Not ParamValues Is Nothing Then
            currProvider.Items(41).Fields("DB_REVERSE_POWER_VSWR").ValueLong(1) = CInt(ParamValues("ReversePowerVSWR"))
          End If

        End If

        '-------- KVCXO Sanity Check Values
        ParamValues = Tier.CalParameters.GetTable(bandDescription, _
                                                  hardwareID, _
                                                  hardwareRevision, _
                                                  "cvXscVCXOSanityCheckVals", _
                                                  radioOption, _
                                                  False)

        If Not ParamValues Is Nothing Then
          .Fields("DB_KVCXO_SANITY_CHECK_VALS_1").ValueLong(1) = CInt(ParamValues("SanityCheck0"))
          .Fields("DB_KVCXO_SANITY_CHECK_VALS_2").ValueLong(1) = CInt(ParamValues("SanityCheck1"))
          .Fields("DB_KVCXO_SANITY_CHECK_VALS_3").ValueLong(1) = CInt(ParamValues("SanityCheck2"))
          .Fields("DB_KVCXO_SANITY_CHECK_VALS_4").ValueLong(1) = CInt(ParamValues("SanityCheck3"))
        End If

        '-------- KVCXO Offset Calibration Test Frequencies
        ParamValues = Tier.CalParameters.GetTable(bandDescription, _
                                                 hardwareID, _
                                                 hardwareRevision, _
                                                 "ctfVCXOTestFreqs", _
                                                 radioOption, _
                                                 False)

        If Not ParamValues Is Nothing Then
          .Fields("DB_VCXO_OFFSET_CAL_PTS_0").ValueLong(1) = CInt(ParamValues("F0"))
          .Fields("DB_VCXO_OFFSET_CAL_PTS_1").ValueLong(1) = CInt(ParamValues("F1"))
          .Fields("DB_VCXO_OFFSET_CAL_PTS_2").ValueLong(1) = CInt(ParamValues("F2"))
          .Fields("DB_VCXO_OFFSET_CAL_PTS_3").ValueLong(1) = CInt(ParamValues("F3"))
          .Fields("DB_VCXO_OFFSET_CAL_PTS_4").ValueLong(1) = CInt(ParamValues("F4"))
        End If

        '-------- KVCO/VCO Sanity Check Values
        ParamValues = Tier.CalParameters.GetTable(bandDescription, _
                                                  hardwareID, _
                                                  hardwareRevision, _
                                                  "cvCscVCOSanityCheckVals", _
                                                  radioOption, _
                                                  False)

        If Not ParamValues Is Nothing Then
          .Fields("DB_KVCO_SANITY_CHECK_VALS_1").ValueLong(1) = CInt(ParamValues("SanityCheck0"))
          .Fields("DB_KVCO_SANITY_CHECK_VALS_2").ValueLong(1) = CInt(ParamValues("SanityCheck1"))
          .Fields("DB_KVCO_SANITY_CHECK_VALS_3").ValueLong(1) = CInt(ParamValues("SanityCheck2"))
          .Fields("DB_KVCO_SANITY_CHECK_VALS_4").ValueLong(1) = CInt(ParamValues("SanityCheck3"))
          .Fields("DB_KVCO_SANITY_CHECK_VALS_5").ValueLong(1) = CInt(ParamValues("SanityCheck4"))
          .Fields("DB_KVCO_SANITY_CHECK_VALS_6").ValueLong(1) = CInt(ParamValues("SanityCheck5"))
          .Fields("DB_KVCO_SANITY_CHECK_VALS_7").ValueLong(1) = CInt(ParamValues("SanityCheck6"))
          .Fields("DB_KVCO_SANITY_CHECK_VALS_8").ValueLong(1) = CInt(ParamValues("SanityCheck7"))
        End If

        '-------- KVCO/VCO Test Frequencies
        ParamValues = Tier.CalParameters.GetTable(bandDescription, _
                                                  hardwareID, _
                                                  hardwareRevision, _
                                                  "ctfVCOTestFreqs", _
                                                  radioOption, _
                                                  False)

        If Not ParamValues Is Nothing Then
          .Fields("DB_VCO_FREQ_CAL_PTS_0").ValueLong(1) = CInt(ParamValues("F0"))
          .Fields("DB_VCO_FREQ_CAL_PTS_1").ValueLong(1) = CInt(ParamValues("F1"))
          .Fields("DB_VCO_FREQ_CAL_PTS_2").ValueLong(1) = CInt(ParamValues("F2"))
          .Fields("DB_VCO_FREQ_CAL_PTS_3").ValueLong(1) = CInt(ParamValues("F3"))
          .Fields("DB_VCO_FREQ_CAL_PTS_4").ValueLong(1) = CInt(ParamValues("F4"))
          .Fields("DB_VCO_FREQ_CAL_PTS_5").ValueLong(1) = CInt(ParamValues("F5"))
          .Fields("DB_VCO_FREQ_CAL_PTS_6").ValueLong(1) = CInt(ParamValues("F6"))
          .Fields("DB_VCO_FREQ_CAL_PTS_7").ValueLong(1) = CInt(ParamValues("F7"))
          .Fields("DB_VCO_FREQ_CAL_PTS_8").ValueLong(1) = CInt(ParamValues("F8"))
        End If

        '-------- Tx test frequencies
        ParamValues = Tier.CalParameters.GetTable(bandDescription, _
                                                  hardwareID, _
                                                  hardwareRevision, _
                                                  "ctfTxTestFreqs", _
                                                  radioOption, _
                                                  False)

        If Not ParamValues Is Nothing Then
          ' The frequency points are written through ValueLong, while SetFreqCalPts reads these
          ' fields through ValueDouble.
          currProvider.Field("DB_SET_OF_FREQUENCY_CAL_PTSa").ValueLong(1) = CInt(ParamValues("F0"))
          currProvider.Field("DB_SET_OF_FREQUENCY_CAL_PTSb").ValueLong(1) = CInt(ParamValues("F1"))
          currProvider.Field("DB_SET_OF_FREQUENCY_CAL_PTSc").ValueLong(1) = CInt(ParamValues("F2"))
          currProvider.Field("DB_SET_OF_FREQUENCY_CAL_PTSd").ValueLong(1) = CInt(ParamValues("F3"))
          currProvider.Field("DB_SET_OF_FREQUENCY_CAL_PTSe").ValueLong(1) = CInt(ParamValues("F4"))
        End If

        ' Forward Power Cal Points
        If IsDigitalTier OrElse IsPortableUnit Then
          ' Digital and portable units always store zeros for all four forward power points.
          currProvider.Field("DB_FORWARD_POWER_CAL_PTS_0").ValueLong(1) = 0
          currProvider.Field("DB_FORWARD_POWER_CAL_PTS_1").ValueLong(1) = 0
          currProvider.Field("DB_FORWARD_POWER_CAL_PTS_2").ValueLong(1) = 0
          currProvider.Field("DB_FORWARD_POWER_CAL_PTS_3").ValueLong(1) = 0

        Else
          ParamValues = Tier.CalParameters.GetTable(bandDescription, _
                                                    hardwareID, _
                                                    hardwareRevision, _
                                                    "DB_FORWARD_POWER_CAL_PTS", _
                                                    radioOption, _
                                                    False)

          If Not ParamValues Is Nothing Then
            currProvider.Field("DB_FORWARD_POWER_CAL_PTS_0").ValueLong(1) = CInt(ParamValues("PH_fL"))
            currProvider.Field("DB_FORWARD_POWER_CAL_PTS_1").ValueLong(1) = CInt(ParamValues("PVL_fL"))
            currProvider.Field("DB_FORWARD_POWER_CAL_PTS_2").ValueLong(1) = CInt(ParamValues("PH_fH"))
            currProvider.Field("DB_FORWARD_POWER_CAL_PTS_3").ValueLong(1) = CInt(ParamValues("PL_fH"))
          End If

        End If

        If IsDigitalTier Then
          ' The digital tier derived field of type real
          ParamValues = Tier.CalParameters.GetTable(bandDescription, _
                                          hardwareID, _
                                          hardwareRevision, _
                                          "RSSIReceiverGainFactor", _
                                          radioOption, _
                                          False)

          If Not ParamValues Is Nothing Then
            ' The table holds tenths, and the derived text gets the real value. For example, 125
            ' becomes 12.5, which SetRSSIReceiverGainFactor turns back into 125.
            Tier.CurrentProvider.Field("42.RSSIReceiverGainFactor").ValueString(1) = CInt(ParamValues("DB_RSSI_RECEIVER_GAIN_FACTOR")) / 10
          End If

          ' get FE tuning values
          ParamValues = Tier.CalParameters.GetTable(bandDescription, _
                                          hardwareID, _
                                          hardwareRevision, _
                                          "DefaultFETuningBPFSettings", _
                                          radioOption, _
                                          False)

          If Not ParamValues Is Nothing Then
            ' The five BPF defaults go directly into records 1 to 5 of the editable field, not
            ' into the stored list.
            currProvider.Field("CAL_RX_FE_TUNE_BPFSETTINGS").ValueLong(1) = CInt(ParamValues("F0Default"))
            currProvider.Field("CAL_RX_FE_TUNE_BPFSETTINGS").ValueLong(2) = CInt(ParamValues("F1Default"))
            currProvider.Field("CAL_RX_FE_TUNE_BPFSETTINGS").ValueLong(3) = CInt(ParamValues("F2Default"))
            currProvider.Field("CAL_RX_FE_TUNE_BPFSETTINGS").ValueLong(4) = CInt(ParamValues("F3Default"))
            currProvider.Field("CAL_RX_FE_TUNE_BPFSETTINGS").ValueLong(5) = CInt(ParamValues("F4Default"))
          End If

          ParamValues = Tier.CalParameters.GetTable(bandDescription, _
                                          hardwareID, _
                                          hardwareRevision, _
                                          "Noise_Mute_Cal_Points", _
                                          radioOption, _
                                          False)

          If Not ParamValues Is Nothing Then
            currProvider.Field("DB_MUTE_NOISE_CAL_PTS_a").ValueLong(1) = CInt(ParamValues("Mute_SINAD_NB_Country"))
            currProvider.Field("DB_MUTE_NOISE_CAL_PTS_b").ValueLong(1) = CInt(ParamValues("Mute_SINAD_NB_Hard"))
            currProvider.Field("DB_MUTE_NOISE_CAL_PTS_c").ValueLong(1) = CInt(ParamValues("Mute_SINAD_MB_Country"))
            currProvider.Field("DB_MUTE_NOISE_CAL_PTS_d").ValueLong(1) = CInt(ParamValues("Mute_SINAD_MB_Hard"))
            currProvider.Field("DB_MUTE_NOISE_CAL_PTS_e").ValueLong(1) = CInt(ParamValues("Mute_SINAD_WB_Country"))
            currProvider.Field("DB_MUTE_NOISE_CAL_PTS_f").ValueLong(1) = CInt(ParamValues("Mute_SINAD_WB_Hard"))
          End If

          ParamValues = Tier.CalParameters.GetTable(bandDescription, _
                                            hardwareID, _
                                            hardwareRevision, _
                                            "Noise_Mute_Default_Cal_Thresholds", _
                                            radioOption, _
                                            False)

          If Not ParamValues Is Nothing Then
            ' Six thresholds fill records 1 to 6 in the order NB, MB, WB, with the country value
            ' before the hard value in each band.
            currProvider.Field("CAL_MUTE_NOISE_READINGS").ValueLong(1) = CInt(ParamValues("Mute_Default_Noise_Threshold_NB_Country"))
            currProvider.Field("CAL_MUTE_NOISE_READINGS").ValueLong(2) = CInt(ParamValues("Mute_Default_Noise_Threshold_NB_Hard"))
            currProvider.Field("CAL_MUTE_NOISE_READINGS").ValueLong(3) = CInt(ParamValues("Mute_Default_Noise_Threshold_MB_Country"))
            currProvider.Field("CAL_MUTE_NOISE_READINGS").ValueLong(4) = CInt(ParamValues("Mute_Default_Noise_Threshold_MB_Hard"))
            currProvider.Field("CAL_MUTE_NOISE_READINGS").ValueLong(5) = CInt(ParamValues("Mute_Default_Noise_Threshold_WB_Country"))
            currProvider.Field("CAL_MUTE_NOISE_READINGS").ValueLong(6) = CInt(ParamValues("Mute_Default_Noise_Threshold_WB_Hard"))

          End If

        End If

      End If

    End With

  End Sub

End Module
