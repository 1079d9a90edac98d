Imports Xunit
Imports Resources = TerminalSupportSoftwareResources.Properties.Resources

Public Class RadioTests

    <Fact>
    Public Sub InterrogatesProgramsAndReadsTheRadio()
        Using radio As New RadioStandIn(), host As New Host("TM8100")
            Dim t = host.Transformer
            ' The engine reaches the radio process through the port it printed on start, saved as
            ' the CommPort setting.
            t.SaveSetting("CommPort", radio.Port)
            Dim reported As Types.IRadioInfo = Nothing
            AddHandler host.Engine.ReportRadioInfo, Sub(sender, e) reported = e.Data
            ' InterrogateRadio returns the same info object that it raises through
            ' ReportRadioInfo.
            Dim info = t.InterrogateRadio(False)
            Assert.Same(info, reported)
            Assert.Equal("TM8100", info.TierName)

            Assert.True(t.RequestReadFile(IO.Path.Combine(DataFolder, "TM8100.m8p"), "TM8100", "0001", ""))
            Assert.True(t.SetValueByUIID("ChannelLabel", "Depot", 2))
            ' The edited file is programmed into the radio. The tier is then requested again and
            ' the radio is read back, so the label, frequency and serial number seen afterwards
            ' come from the radio.
            Assert.True(t.RequestProgramRadio(New XpaCore.ProgrammingParameters()), String.Join("|", host.Messages))
            Assert.True(t.RequestTierChange("TM8100", False, True))
            Assert.True(t.RequestReadRadio(True, False), String.Join("|", host.Messages))
            Assert.Equal("Depot", t.GetValueByUIID("ChannelLabel", 2))
            Assert.Equal("450.125000", t.GetValueByUIID("RxFreq_t9k", 2))
            Assert.Equal(12345678, t.GetValueByUIID("SerialNumber"))
        End Using
    End Sub

    <Fact>
    Public Sub ARadioOfAnotherTierIsNotProgrammedNorReadUnlessTheUserChangesTier()
        Using radio As New RadioStandIn("--his ""TMAB22-H601 0000"""), host As New Host("TM8100")
            Dim t = host.Transformer
            t.SaveSetting("CommPort", radio.Port)
            ' The radio reports another model, so programming is refused and the prompt names
            ' TM8200.
            Assert.False(t.RequestProgramRadio(New XpaCore.ProgrammingParameters()))
            Assert.Equal(String.Format(Resources.TheRadioConnectedDoesNotMatchTheRadioModelCurrentlySelectedInTheProgrammingApplication_Tk0_DoYouWa, "TM8200"), host.Messages.Single())
            ' The tier-change question is answered No from the queue, so the read is refused and
            ' the engine stays on TM8100.
            host.Answers.Enqueue(MsgBoxResult.No)
            Assert.False(t.RequestReadRadio(True, False))
            Assert.Equal("TM8100", t.TierName)
        End Using
    End Sub

    <Fact>
    Public Sub AProtectedRadioRefusesTheEngineWhichHasNoKeyForIt()
        Using radio As New RadioStandIn("--key 000102030405060708090A0B0C0D0E0F --group 47525031"), host As New Host("TM8100")
            host.Transformer.SaveSetting("CommPort", radio.Port)
            ' The radio demands authorization the engine cannot give, so interrogation returns
            ' Nothing with the authorization-rejected message.
            Assert.Null(host.Transformer.InterrogateRadio(False))
            Assert.Equal(Resources.Info_AuthorizationRejected, host.Messages.Single())
        End Using
    End Sub

End Class
