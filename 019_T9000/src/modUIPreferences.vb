Module modUIPreferences

    Public Sub GetPATimer(ByVal provider As Types.Iprovider)
        ' CInt rounds halves to even, so 90 and 150 seconds both give 2.
        provider.Field("34.PATimer").ValueLong(1) = CInt(provider.Field("34.PATimerRaw").ValueLong(1) / 60)
    End Sub
    Public Sub SetPATimer(ByVal provider As Types.Iprovider)
        provider.Field("34.PATimerRaw").ValueLong(1) = provider.Field("34.PATimer").ValueLong(1) * 60
    End Sub

End Module
