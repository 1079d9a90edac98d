Imports Xunit
Imports Resources = TerminalSupportSoftwareResources.Properties.Resources

Public Class FieldTests

    <Fact>
    Public Sub AUiidsValueGoesThroughTheTransformOfTheTierItsMappingNames()
        ' The host starts the engine on the TM8200 tier and keeps every prompt the engine raises
        ' in Messages.
        Using host As New Host("TM8200")
            Dim t = host.Transformer
            Dim channel As Integer
            ' AddRecordByUIID adds a channel through the Channels9000 screen and returns the new
            ' record's number in channel. The failure text joins every message raised.
            Assert.True(t.AddRecordByUIID("ChannelLabel", "Channels9000", channel), String.Join("|", host.Messages))
            ' RxFreq_t9k (mapping 502, the TM8100 tier's) shows the stored Hz in MHz, and back.
            Assert.Equal("450.000000", t.GetValueByUIID("RxFreq_t9k", channel))
            ' Setting "450.125" MHz stores 450125000 Hz in ChannelRxFreq, the stored field behind
            ' the mapped UI field.
            Assert.True(t.SetValueByUIID("RxFreq_t9k", "450.125", channel))
            Assert.Equal(450125000, t.GetValueByUIID("ChannelRxFreq", channel))
            ' A stored change marks the tier as changed.
            Assert.True(t.TierHasChanges)
        End Using
    End Sub

    <Fact>
    Public Sub ARefusedValueIsNotStoredAndItsReasonIsShown()
        Using host As New Host("TM8200")
            Dim t = host.Transformer
            Dim channel As Integer
            t.AddRecordByUIID("ChannelLabel", "Channels9000", channel)
            ' 999.125 MHz is outside the band, so the set fails and the new channel keeps its 450
            ' MHz value.
            Assert.False(t.SetValueByUIID("RxFreq_t9k", "999.125", channel))
            Assert.Equal(450000000, t.GetValueByUIID("ChannelRxFreq", channel))
            ' The range message is compared only up to its first "{" placeholder, so the band
            ' ranges formatted into it do not affect the check.
            Assert.StartsWith(Resources.TheValueEnteredIsOutsideTheAllowableRangesForThisBand_Tk0_Mhz.Split("{"c)(0), host.Messages.Single())
        End Using
    End Sub

    <Fact>
    Public Sub RecordsAreAddedAndDeletedOnlyWithinTheItemsLimits()
        Using host As New Host("TM8100")
            Dim t = host.Transformer
            Dim network As Integer
            ' The TM8100 starts with one network, so fifteen adds reach the maximum. The last add
            ' returns record number 16.
            For count = 2 To 16
                Assert.True(t.AddRecordByUIID("DSDBM_NETWORK_LABEL", "Network", network), String.Join("|", host.Messages))
            Next
            Assert.Equal(16, network)
            ' A seventeenth add is refused. The count stays 16, and one message names the item,
            ' the radio and the maximum.
            Assert.False(t.AddRecordByUIID("DSDBM_NETWORK_LABEL", "Network", network))
            Assert.Equal(16, t.GetRecordCountByUIID("DSDBM_NETWORK_LABEL"))
            Assert.Equal(String.Format(Resources.Info_MaximumNumberAllowedIs, "Networks", "TM8100 mobile radio", 16), host.Messages.Single())

            host.Messages.Clear()
            ' Deleting channel 2 leaves one channel. Deleting that last channel is then refused
            ' with the cannot-delete-all message.
            Assert.True(t.DeleteRecordsByUIID("ChannelLabel", "Channels9000", {2}), String.Join("|", host.Messages))
            Assert.False(t.DeleteRecordsByUIID("ChannelLabel", "Channels9000", {1}))
            Assert.Equal(1, t.GetRecordCountByUIID("ChannelLabel"))
            Assert.Equal(String.Format(Resources.Info_CannotDeleteAllOfThe, "Channels"), host.Messages.Single())
        End Using
    End Sub

End Class
