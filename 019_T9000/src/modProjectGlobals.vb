Imports XpaCore

Friend Module modProjectGlobals

    ''' <summary>
    ''' True when GroupChannelUI_t9k holds at least two different values. With no records or only
    ''' one record, no difference is found and False is returned.
    ''' </summary>
    Public Function MultipleChannelMembers(ByVal objTier As Types.Itier) As Boolean

        Dim intIndex As Integer
        Dim objProvider As Types.Iprovider

        MultipleChannelMembers = False
        objProvider = objTier.CurrentProvider

        With objProvider
            'Is there more than one channel member
            'Z00003718 - 2.5.1
            'No of records in group channel ui will determine loop accurately
            For intIndex = 1 To .Field("GroupChannelUI_t9k").RecordCount
                ' Each record is compared with record 1, and the first mismatch is enough to exit
                ' the loop.
                If .Field("GroupChannelUI_t9k").ValueLong(1) <> .Field("GroupChannelUI_t9k").ValueLong(intIndex) Then
                    MultipleChannelMembers = True
                    Exit For
                End If
            Next
        End With

        objProvider = Nothing

    End Function

    ''' <summary>
    ''' True only when every ChannelID_t9k value is matched by some GroupChannelUI_t9k record. With
    ''' no group records the result is False, even if there are no channels.
    ''' </summary>
    Public Function AllChannelsAreMembers(ByVal objTier As Types.Itier) As Boolean

        Dim objProvider As Types.Iprovider
        Dim intIndex As Integer
        Dim intChild As Integer
        Dim colChannels As Collection

        objProvider = objTier.CurrentProvider

        AllChannelsAreMembers = False
        colChannels = New Collection

        With objProvider
            'First create a collection of all channels
            For intIndex = 1 To .Field("ChannelID_t9k").RecordCount
                colChannels.Add(.Field("ChannelID_t9k").ValueLong(intIndex))
            Next
            'Now compare to the missing list the present list
            'If the provider field is not all member channels we have less channels
            'to remove from the missing list so we can end early
            For intIndex = 1 To .Field("GroupChannelUI_t9k").RecordCount
                ' Each group record removes at most one matching channel, so a repeated member
                ' value cannot stand in for a missing channel.
                For intChild = 1 To colChannels.Count
                    If CInt(colChannels(intChild)) = .Field("GroupChannelUI_t9k").ValueLong(intIndex) Then
                        ' Exiting right after Remove keeps the 1-based collection index valid,
                        ' since removal shifts later items down.
                        colChannels.Remove(intChild)
                        Exit For
                    End If
                Next
                ' Checked after every group record, so the loop stops as soon as the last channel
                ' is matched.
                If colChannels.Count = 0 Then
                    AllChannelsAreMembers = True
                    Exit For
                End If
            Next
        End With

        colChannels = Nothing

        objProvider = Nothing

    End Function

#Region " = PFP TYPE FUNCTIONS = "
    ''' <summary>
    ''' Fills the ByRef outputs for indicator numbers 1 to 20 and returns True. Any other number
    ''' throws ArgumentException, so the result is never False. Every label is two characters and
    ''' Duration is always 0.
    ''' </summary>
    Public Function PhoenixDisplayIndicator(ByVal IndicatorNumber As Integer, ByRef Label As String, ByRef Mode As Integer, ByRef Duration As Integer, ByRef Opaque As Integer) As Boolean

        PhoenixDisplayIndicator = True

        Select Case IndicatorNumber
            Case 1
                Label = " r"
                Mode = 0
                Duration = 0
                Opaque = 0
            Case 2
                Label = " C"
                Mode = 0
                Duration = 0
                Opaque = 1
            Case 3
                Label = " P"
                Mode = 0
                Duration = 0
                Opaque = 1
            Case 4
                Label = " L"
                Mode = 2
                Duration = 0
                Opaque = 1
            Case 5
                Label = " o"
                Mode = 0
                Duration = 0
                Opaque = 0
            Case 6
                Label = "CC"
                Mode = 0
                Duration = 0
                Opaque = 0
            Case 7
                Label = "CL"
                Mode = 0
                Duration = 0
                Opaque = 1
            Case 8
                Label = "  "
                Mode = 0
                Duration = 0
                Opaque = 0
            Case 9
                Label = "EE"
                Mode = 0
                Duration = 0
                Opaque = 1
            Case 10
                Label = "EE"
                Mode = 0
                Duration = 0
                Opaque = 1
            Case 11
                Label = "EE"
                Mode = 0
                Duration = 0
                Opaque = 1
            Case 12
                Label = "--"
                Mode = 0
                Duration = 0
                Opaque = 1
            Case 13
                Label = "Pr"
                Mode = 0
                Duration = 0
                Opaque = 1
            Case 14
                Label = "--"
                Mode = 1
                Duration = 0
                Opaque = 1
            Case 15
                Label = "OL"
                Mode = 2
                Duration = 0
                Opaque = 1
            Case 16
                Label = "  "
                Mode = 0
                Duration = 0
                Opaque = 0
            Case 17
                Label = "SC"
                Mode = 0
                Duration = 0
                Opaque = 0
            Case 18
                Label = "  "
                Mode = 0
                Duration = 0
                Opaque = 0
            Case 19
                Label = "  "
                Mode = 0
                Duration = 0
                Opaque = 0
            Case 20
                Label = "  "
                Mode = 0
                Duration = 0
                Opaque = 0
            Case Else
                Throw New ArgumentException("Could not get Display Indicators for indicator number " & IndicatorNumber)
        End Select

    End Function

    Public Function GetMaritimeFrequencyWarning(ByRef lngFrequency As Integer) As String

        GetMaritimeFrequencyWarning = String.Empty

        ' Frequency is in Hz. The inclusive bounds are 156.8 MHz plus or minus 375 kHz, that is
        ' 156.425 to 157.175 MHz. Outside the range the empty string set above is returned.
        If lngFrequency >= 156425000 And lngFrequency <= 157175000 Then

            Return TerminalSupportSoftwareResources.Properties.Resources.DistressAndSafetyFrequencies & Environment.NewLine & Environment.NewLine & TerminalSupportSoftwareResources.Properties.Resources.TheFrequencyRange1568Mhz375KhzAreReservedWorldwideForUseAsMaritimeDistressFrequenciesDoNotProgramTran

        End If

    End Function

    Public Function GetDistressBeaconFrequencyError(ByRef lngFrequency As Integer) As String

        GetDistressBeaconFrequencyError = String.Empty

        ' Inclusive bounds in Hz: 243 MHz plus or minus 5 kHz (242.995 to 243.005 MHz), or 406.0
        ' to 406.1 MHz. Outside both ranges the result stays empty.
        If (lngFrequency >= 242995000 And lngFrequency <= 243005000) Or (lngFrequency >= 406000000 And lngFrequency <= 406100000) Then

            Return TerminalSupportSoftwareResources.Properties.Resources.DistressAndSafetyFrequencies & Environment.NewLine & Environment.NewLine & TerminalSupportSoftwareResources.Properties.Resources.TheFrequencyRanges243Mhz5KhzAnd4060To4061MhzAreReservedWorldwideForUseByDistressBeaconsYouCannotProgr

        End If

    End Function
#End Region

End Module
