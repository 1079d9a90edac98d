Imports System.IO
Imports Garteno.Utilities
Imports Xunit
Imports Resources = TerminalSupportSoftwareResources.Properties.Resources

Public Class FileTests

    ''' <summary>
    ''' This is the TM8100 data file in the Data folder beside the tests, opened here from a session
    ''' on another tier.
    ''' </summary>
    Private Shared ReadOnly DataFile As String = Path.Combine(DataFolder, "TM8100.m8p")

    <Fact>
    Public Sub AFileOfAnotherTierLoadsInItsTierWhenTheHostAgrees()
        Using host As New Host("TM8200")
            Dim t = host.Transformer
            ' With ChangeTier False, the host answers the ChangeToTier event with no. The TM8100
            ' file is not read, and the engine stays on TM8200.
            host.ChangeTier = False
            Assert.False(t.RequestReadFile(DataFile, "TM8100", "1", ""))
            Assert.Equal("TM8200", t.TierName)

            host.ChangeTier = True
            ' When the host agrees, the engine changes to TM8100, reads the file and keeps its
            ' path as the tier's data file.
            Assert.True(t.RequestReadFile(DataFile, "TM8100", "1", ""), String.Join("|", host.Messages))
            Assert.Equal("TM8100", t.TierName)
            Assert.Equal(DataFile, t.TierDataFile)
            Assert.Equal("Channel 2", t.GetValueByUIID("ChannelLabel", 2))
        End Using
    End Sub

    <Theory>
    <InlineData("TM8200")>
    <InlineData("TM9000")>
    <InlineData("TP9000")>
    <InlineData("TM9300")>
    <InlineData("TP9300")>
    Public Sub ANewFileOfATierIsSavedAndOpenedAgain(tierName As String)
        Using host As New Host(tierName)
            Dim t = host.Transformer
            ' Each tier saves a new file with a changed channel label. The tier is then requested
            ' again before the file is read back with the saved tier's version, and the label must
            ' reappear.
            Dim file = TempFile("dat")
            Assert.True(t.SetValueByUIID("ChannelLabel", "Depot", 1, False))
            Assert.True(t.SaveFile(file, "", "", "", False, False), String.Join("|", host.Messages))
            Assert.True(t.RequestTierChange(tierName, False, True))
            Assert.True(t.RequestReadFile(file, tierName, t.TierVersion, ""), String.Join("|", host.Messages))
            Assert.Equal("Depot", t.GetValueByUIID("ChannelLabel", 1))
        End Using
    End Sub

    <Theory>
    <InlineData("TM9300")>
    <InlineData("TP9300")>
    Public Sub ANewFileOfADmrTierStartsWithItsDefaults(tierName As String)
        Using host As New Host(tierName)
            ' A new file of the DMR tier starts on that tier with a single channel.
            Assert.Equal(tierName, host.Transformer.TierName)
            Assert.Equal(1, host.Transformer.GetRecordCountByUIID("ChannelLabel"))
            ' The network's pages show their fields for the network the file starts with.
            For Each uiid In {"DSDBM_DMR_NOISE_BLANKER", "DSDBM_DMR_TX_VOICE_HEADERS", "DSDBM_DMR_IMPOLITE_TX_GROUP_CALLS", "DSDBM_MPT_USER_GROUP_EDIT", "DSDBM_MPT_ALLI_CALLS"}
                ' Each of these network page fields reads 0 on record 1 of the starting network.
                Assert.Equal(0, CInt(host.Transformer.GetValueByUIID(uiid, 1)))
            Next
            ' Only the call is tested: asking for the enabled state must complete without
            ' throwing, and its result is not checked.
            host.Transformer.GetEnabledDisabledByUIID("DSDBM_DMR_TX_VOICE_HEADERS", 1)
        End Using
    End Sub

    <Theory>
    <InlineData("TM8100", "DSDBM_SPECS_TORSO_NAME", "Alpha1")>
    <InlineData("TM9300", "DSDBM_MPT_ALLI_CALLS", "1")>
    <InlineData("TM9300", "DSDBM_MPT_QUICK_ACCESS_MENU", "2")>
    <InlineData("TM9000", "RxSignalling_t9k", "4")>
    <InlineData("TM8200", "IsUserDefined_t9k", "1")>
    Public Sub AFieldThatAPageEditsIsSavedAndOpenedAgain(tierName As String, uiid As String, value As String)
        Using host As New Host(tierName)
            Dim t = host.Transformer
            Dim file = TempFile("dat")
            ' Each case writes one page field, saves, requests the tier again and reads the file
            ' back. Convert.ToString makes the returned value comparable with the text given to
            ' the theory.
            Assert.True(t.SetValueByUIID(uiid, value, 1, False), String.Join("|", host.Messages))
            Assert.True(t.SaveFile(file, "", "", "", False, False), String.Join("|", host.Messages))
            Assert.True(t.RequestTierChange(tierName, False, True))
            Assert.True(t.RequestReadFile(file, tierName, t.TierVersion, ""), String.Join("|", host.Messages))
            Assert.Equal(value, Convert.ToString(t.GetValueByUIID(uiid, 1)))
        End Using
    End Sub

    <Fact>
    Public Sub TheCalibrationPagesValuesAreWrittenToTheFileThroughTheirRawFields()
        Using host As New Host("TMA STD")
            Dim t = host.Transformer
            Dim file = TempFile("tmac")
            ' These calibration fields of the TMA STD tier hold the values their pages accept,
            ' including a negative and a fractional one.
            Dim values As New Dictionary(Of String, String) From {
                {"CAL_TX_TCXO", "37"}, {"CAL_RX_TCXO", "74"}, {"CAL_AD6521_VOLTAGE_REFERENCE_OFFSET", "11"},
                {"RSSIMeasurementAtF0", "-478"}, {"RSSIReceiverGainFactor", "-0.8"}}
            For Each value In values
                Assert.True(t.SetValueByUIID(value.Key, value.Value, 1, False), value.Key & String.Join("|", host.Messages))
            Next
            Assert.True(t.SaveFile(file, "", "", "", False, False), String.Join("|", host.Messages))
            Assert.True(t.RequestTierChange("TMA STD", False, True))
            Assert.True(t.RequestReadFile(file, "TMA STD", t.TierVersion, ""), String.Join("|", host.Messages))
            ' A Dictionary enumerates Keys and Values in matching order, so each value is compared
            ' with its own field.
            Assert.Equal(values.Values, values.Keys.Select(Function(uiid) Convert.ToString(t.GetValueByUIID(uiid, 1))))
            ' The 74 written to CAL_RX_TCXO is also read back through DB_RX_TCXO, the raw field it
            ' was saved through.
            Assert.Equal(74, t.GetValueByUIID("DB_RX_TCXO", 1))
        End Using
    End Sub

    <Fact>
    Public Sub APasswordProtectedFileOpensOnlyWithItsPassword()
        Using host As New Host("TM8100")
            Dim t = host.Transformer
            Dim file = TempFile("m8p")
            ' The file is saved with a password. Its header then reports tier TM8100, version
            ' 0001, and that it is protected.
            Assert.True(t.SaveFile(file, "", "", "open sesame", False, False))
            ' GetFileHeader fills its arguments by reference. The variable unused takes the three
            ' outputs that are not checked.
            Dim tierName = "", version = "", errorText = "", unused = ""
            Dim isProtected As Boolean
            Assert.True(t.GetFileHeader(file, unused, tierName, version, unused, unused, errorText, isProtected, False))
            Assert.Equal({"TM8100", "0001"}, {tierName, version})
            Assert.True(isProtected)

            ' A wrong password is refused with the incorrect-password message.
            Assert.False(t.RequestReadFile(file, tierName, version, "wrong"))
            Assert.Equal(Resources.IncorrectPassword, host.Messages.Single())
            ' Without a password the host is asked for it.
            AddHandler host.Engine.RequestInput, Sub(sender, e) e.Response = "open sesame"
            ' RequestInput is answered with the password the file was saved with, so this read
            ' with an empty password opens the file.
            Assert.True(t.RequestReadFile(file, tierName, version, ""))
            Assert.Equal(file, t.TierDataFile)
        End Using
    End Sub

End Class
