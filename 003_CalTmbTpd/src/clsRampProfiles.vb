Imports ComVectorLib1
Imports DorteTia.VBLibrary
Imports DorteTia.VB6Library
Imports Types
Imports TerminalSupportSoftwareResources.Properties.Resources
Imports XpaCore.CommonGlobals

Class clsRampProfiles

    Public Sub  SetRampProfiles(ByVal tier As ICalTier)

        Dim dctRampTableParameters As Dictionary(Of String, String)
        Dim iRampProfileIndexes() As Integer
        Dim I As Integer, J As Integer
        Dim sRampIndexes() As String          ' String vector holding the ramp table index parameters
        Dim sRadioConfigString As String = String.Empty        '
        Dim sBandDescription As String = String.Empty        ' These variables will hold the data about the connected radio
        Dim sHardwareRevision As String = String.Empty       '
        Dim sRadioOption As String = String.Empty 
        Dim sHardwareIdString As String = String.Empty
        Dim lTemp As ComVectorLib1.VLong
        Dim provider As Types.Iprovider

        ' Six slots in fixed order: PNO, PVL, PL, PM, PH, PMAX. The same slot number is used in
        ' iRampProfileIndexes and in the radio's profile list.
        ReDim sRampIndexes(5)                            ' 6 different ramp indexes
        ReDim iRampProfileIndexes(5)

        provider = tier.CurrentProvider
        With tier.Messenger.GetLastDecodedConfigData
            sRadioConfigString = .TierName
            sBandDescription = .BandDescription
            sHardwareRevision = .HardwareRevision
            sRadioOption = .RadioOption
            sHardwareIdString = .HardwareIdString
        End With
                        
        ' With no decoded config the radio details are rebuilt from the GUI band field and the
        ' tier defaults, with hardware revision "0". sRadioOption keeps its decoded value.
        If String.IsNullOrEmpty(sRadioConfigString) Then
            sBandDescription = tier.BandLimits.GetBandLimitsByComboBoxPosition(ByVal6(tier.CurrentProvider.Field("Band_t9k_cal").ValueLong(1))).Code()
            sHardwareRevision = "0"
            sRadioConfigString = tier.CurrentTierInfo.TierName
            sHardwareIdString = tier.CurrentTierInfo.GetDefaultHardwareId()
        End If

        ' Grab the applicable ramp profiles:
        dctRampTableParameters = tier.CalParameters.GetTable(sBandDescription, sHardwareIdString, sHardwareRevision, "RampProfiles", sRadioOption, False)

        ' Dictionary.Item throws KeyNotFoundException if the RampProfiles table lacks any of these
        ' keys.
        With dctRampTableParameters
            sRampIndexes(0) = .Item("TX_RAMP_INDEX_PNO")
            sRampIndexes(1) = .Item("TX_RAMP_INDEX_PVL")
            sRampIndexes(2) = .Item("TX_RAMP_INDEX_PL")
            sRampIndexes(3) = .Item("TX_RAMP_INDEX_PM")
            sRampIndexes(4) = .Item("TX_RAMP_INDEX_PH")
            sRampIndexes(5) = .Item("TX_RAMP_INDEX_PMAX")
        End With

        ' Now add the ramp tabled to the EEPROM mirror:
        provider.Items(80).EmptyItem(True)

        ' Get the total list of ramp profile data:
        lTemp = provider.Items(79).Fields("DSDBM_RAMP_PROFILE_RCD").ValueNumList(1)

        For I = 0 To UBound6(sRampIndexes)

            ' Check whether the table has already been sent:
            J = FindDuplicateIndex(I, sRampIndexes)

            If (J = -1) Then
                ' Ramp data not a duplicate, add it to the eeprom mirror:
                iRampProfileIndexes(I) = AddRampTableRecord(tier, I, dctRampTableParameters.Item(String.Format("TX_RAMP_PROFILE_{0}", sRampIndexes(I))))

                If (iRampProfileIndexes(I) = -1) Then
                    ' A rejected table stops the loop. Item 80 then keeps only the records added
                    ' so far, and later slots of lTemp are left as they were.
                    Exit Sub
                Else
                    ' The profile list holds the record index less one. For example, record 3 is
                    ' stored as 2. Duplicate slots below use the same rule so that they point at
                    ' the same record.
                    lTemp(I) = iRampProfileIndexes(I) - 1
                End If
            Else
                ' Duplicate ramp data, no need to add it twice, but need
                ' to update the profile index vector:
                iRampProfileIndexes(I) = iRampProfileIndexes(J)
                lTemp(I) = iRampProfileIndexes(I) - 1

            End If

        Next I

        provider = Nothing

    End Sub

    ''' <summary>
    ''' Returns the lowest earlier index whose value matches ignoring case, or -1. Index 0 always
    ''' gives -1. For example, ("A","B","a") at index 2 gives 0.
    ''' </summary>
    Private Function FindDuplicateIndex(ByVal indexToCheck As Integer, ByVal arrRampData() As String) As Integer

        Dim I As Integer

        FindDuplicateIndex = -1

        For I = 0 To indexToCheck - 1
            If (StrComp(arrRampData(I), arrRampData(indexToCheck), vbTextCompare) = 0) Then
                FindDuplicateIndex = I
                Exit Function
            End If
        Next

    End Function

    ''' <summary>
    ''' Adds a ramp table record to the EDBM_RAMP_DATA EEPROM mirror item
    ''' </summary>
    ''' <returns>the record index</returns>
    Private Function AddRampTableRecord(ByVal tier As Itier, ByVal powerLevel As Integer, ByVal data As String) As Integer

        Dim I As Integer
        Dim itm As IdbItem
        Dim vntData() As String
        Dim isError As Boolean = False
        Dim sError As String = String.Empty
        Dim lTemp As New ComVectorLib1.VLong

        lTemp.Capacity = 64
        AddRampTableRecord = -1

        vntData = SplitString(data, ",", -1, CompareMethod.Binary)

        ' A profile must hold exactly 64 comma-separated values (upper bound 63). Any other count,
        ' or any non-numeric entry, is rejected before a record is added.
        If UBound6(vntData) <> 63 Then
            isError = True
        Else
            For I = 0 To UBound6(vntData)
                If Not IsNumeric(vntData(I)) Then
                    ' There exists a non-numeric character
                    isError = True
                    Exit For
                End If
            Next
        End If

        If isError Then
            sError = cal_RampProfileDataContainsAtLeastOneInvalidValueOrDoesNotContainAllPoints
            tier.Messenger.MsgBox(sError, vbExclamation)
        Else
            itm = tier.CurrentProvider.Items(80)
            AddRampTableRecord = itm.AddRecord()

            For I = 0 To UBound6(vntData)
                ' Add the date to the eeprom mirror:
                lTemp.Add(CInt(vntData(I)))
            Next

            itm.Fields("DSDBM_RAMP_DATA").ValueNumList(AddRampTableRecord) = lTemp

            itm = Nothing
        End If

        lTemp = Nothing

    End Function


End Class
