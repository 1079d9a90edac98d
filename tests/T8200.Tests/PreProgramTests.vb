Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports Xunit

''' <summary>
''' The check the host runs before it programs the radio: each feature the configuration uses must
''' be licensed in the radio, as the radio's feature licence codes (read through the messenger) say.
''' </summary>
Public Class PreProgramTests

    ''' <summary>
    ''' A configuration that uses one licensed feature, TDMA (one TDMA channel), and no other.
    ''' </summary>
    Private Shared Function WithTdma(host As Host) As Iprovider
        Return New TM8200Data().
            Item(9, "DSDBM_DATA").Field("DataTHSDModemEnabled").
            Item(34, "DSDBM_SPECS").Field("DSDBM_SPECS_STARTUP_MODE", 2).
            Item(69, "DSDBM_GPS").Field("GPSEnabled").
            Item(21, "DSDBM_NETWORKS").Field("SignallingType").
            Item(81, "DSDBM_TDMA_CHANNELS").Field("DSDBM_TDMA_MOD_SCHEME").
            Item(82, "DSDBM_UI_CALL").Field("DSDBM_CALL_QUEUING", 4).
            Item(223, "DSDBM_LONEWORKER_CONFIGURATION").Field("DSDBM_LONEWORKER_STARTUP").
            HeadItem(4, "DSDBM_MENU_ENTRY_POINTS", initial:=0).Field("DSDBM_MENU_ENTRY_POINT_MODE").Field("DSDBM_MENU_ENTRY_POINT_ID").Field("DSDBM_MENU_ENTRY_POINT_VIRTUAL").
            Provider(host)
    End Function

    <Fact>
    Public Sub RunPreProgramValidation_RefusesAFeatureTheRadioHasNoLicenceFor()
        Dim host As New Host() With {.FlcList = "1,0000,0"}
        Dim tier = TM8200.Tier(WithTdma(host), host)

        Assert.False(tier.Validator.RunPreProgramValidation(Nothing, Nothing))

        Assert.Equal(Resources.TheCurrentConfigurationContainsOneOrMoreUnlicensedFeatures, host.TodoLists.Single())
        Assert.Equal(Resources.TheCurrentConfigurationContainsOneOrMoreUnlicensedFeatures, host.Prompts.Single())
    End Sub

    <Fact>
    Public Sub RunPreProgramValidation_RefusesWhenTheLicencesCannotBeRead()
        ' A link failure stops the check at once; any other failed read is reported.
        Dim silent As New Host() With {.FlcStatus = eRadioResult.eTIMEOUT}
        Assert.False(TM8200.Tier(WithTdma(silent), silent).Validator.RunPreProgramValidation(Nothing, Nothing))
        Assert.Empty(silent.Prompts)

        Dim told As New Host() With {.FlcStatus = eRadioResult.eINVALID_RESPONSE}
        Assert.False(TM8200.Tier(WithTdma(told), told).Validator.RunPreProgramValidation(Nothing, Nothing))
        Assert.Equal(Resources.UnableToReadTheLicensingInformationFromTheRadio, told.Prompts.Single())
        Assert.Empty(told.TodoLists)
    End Sub

End Class
