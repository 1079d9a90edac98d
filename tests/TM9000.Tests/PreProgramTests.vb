Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports XpaCore
Imports Xunit

''' <summary>
''' The checks the host runs before it programs the radio: data protected against cloning only goes
''' to the radio it was made for, and each feature the configuration uses must be licensed in the
''' radio (the radio's feature licence codes are read through the messenger).
''' </summary>
Public Class PreProgramTests

    ''' <summary>
    ''' A configuration of serial number 12345678 with one P25 trunked profile (items 200 and 230)
    ''' and one encryption key (item 222), both licensed features; no other feature is used.
    ''' </summary>
    Private Shared Function Configuration(host As TM9000Host, Optional antiCloning As Integer = 0) As Iprovider
        Dim provider = New TM8200Data().
            Item(34, "DSDBM_SPECS").Field("SerialNumber", max:=99999999).Field("DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS").Field("DSDBM_ENABLE_110W_BOOSTER").Field("GPSEnabled").
            Item(200, "DSDBM_CHANNEL_PROFILES").Field("DSDBM_NETWORK_MODULATION_TYPE", cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK).Field("DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE").Field("DSDBM_NETWORK_APCO_NAT_LIST_SET_ID").Field("DSDBM_NETWORK_APCO_PHONE_CALL").Text("DSDBM_VIRTUAL_KMF_PROFILE_ID").
            Item(230, "DSDBM_APCO_TRUNKED").Field("DSDBM_ANTI_CLONING_ENABLED", antiCloning).Text("DSDBM_DATA_TAMPER_CHECK").Field("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").
            Item(236, "DSDBM_PPP").Field("DSDBM_PPP_SERIAL_PORT_ENABLED").
            Item(222, "DSDBM_ENCRYPTION_KEYS").Field("DSDBM_ENCRYPTION_KEY_ID").
            Provider(host)
        provider.SerialNumber = 12345678
        Return provider
    End Function

    <Fact>
    Public Sub RunPreProgramValidation_RefusesProtectedDataForARadioWithAnotherSerialNumber()
        Dim host As New TM9000Host() With {.RadioSerialNumber = 87654321}
        Dim provider = Configuration(host, antiCloning:=1)
        Dim tier = TM9000.Tier(provider, host)

        Assert.False(tier.Validator.RunPreProgramValidation(provider, host.Radio))

        Assert.Equal(Resources.AnticloningIsEnabledForThisDataTheDataCanOnlyBeProgrammedToARadioWithMatchingSerialNumber, host.Prompts.Single())
    End Sub

    <Fact>
    Public Sub RunPreProgramValidation_RefusesAnEncryptionKeyTheRadioHasNoLicenceFor()
        ' The data is protected and made for this radio's serial number; the radio licenses feature 1 only.
        Dim host As New TM9000Host() With {.FlcList = "1,0000,0"}
        Dim provider = Configuration(host, antiCloning:=1)
        Dim tier = TM9000.Tier(provider, host)
        Assert.Equal({Resources.DisableP25TrunkingServicesByRemovingAnyP25TrunkingProfiles, Resources.RemoveAllEncryptionKeys}, tier.Validator.GetRequiredFeatures().Select(Function(f) f.Hint))

        Assert.False(tier.Validator.RunPreProgramValidation(provider, host.Radio))

        Assert.Equal(Resources.TheCurrentConfigurationContainsOneOrMoreUnlicensedFeatures, host.TodoLists.Single())
        Assert.Equal(Resources.TheCurrentConfigurationContainsOneOrMoreUnlicensedFeatures, host.Prompts.Single())
    End Sub

    <Theory>
    <InlineData("12345678", False)>
    <InlineData("87654321", True)>
    Public Sub PostReadProcessing_RefusesATamperCheckMadeForAnotherSerialNumber(serialNumber As String, refused As Boolean)
        ' The tamper check holds the anti-cloning flag, the serial number and the key type,
        ' encrypted through the messenger (here: reversed); the data is of serial number 12345678.
        Dim host As New TM9000Host()
        Dim provider = Configuration(host, antiCloning:=1)
        provider.Items(230).Fields("DSDBM_DATA_TAMPER_CHECK").ValueString(1) = StrReverse("1" & serialNumber & "0")
        Dim tier = TM9000.Tier(provider, host)

        tier.ProviderOwner.PostReadProcessing(provider, "TM9000")

        Assert.Equal(If(refused, {Resources.AnticloningInformationIsNotValidOrCorrupttheLoadedDataShallNotBehaveAsExpected}, {}), host.Prompts)
    End Sub

End Class
