' Exercises the TM9000 tier validator against in-memory configuration data. Each test builds a
' provider from a TM8200Data chain of items, fields and records. It wraps the provider with
' TM9000.Tier alongside a TM9000Host, then calls field checks (ValidatingByUIID), form checks
' (FormValidationByFormName) or the final checks on the zone and repeater classes. Results are
' judged by the Boolean outcome, by the prompts the host collects and by values read back from the
' provider. Two tests build clsTM9000TierValidator directly over a stub tier whose validator
' refuses, and one loads the schema file from the Data folder under the test's base directory.
Imports TerminalSupportSoftwareResources.Properties
Imports XpaCore
Imports Types
Imports Xunit

''' <summary>
''' Field and form validation through the TM9000 tier's validator, as the screens call it.
''' </summary>
Public Class ValidationTests

    ''' <summary>
    ''' The candidate is held in an Object variable so the validator can rewrite it in place. The
    ''' second call shows a short hex group ID coming back zero-padded to four digits, "1A" becoming
    ''' "001A", without adding a prompt.
    ''' </summary>
    <Fact>
    Public Sub FieldValidation_RefusesTheFFFFAnnouncementGroupAndPadsAGoodOne()
        Dim host As New TM9000Host()
        Dim provider = New TM8200Data().Item(230, "DSDBM_APCO_TRUNKED").Text("DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX").Provider(host)
        Dim tier = TM9000.Tier(provider, host)

        Dim reserved As Object = "FFFF"
        Assert.False(tier.Validator.ValidatingByUIID("DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX", reserved, 1))
        Assert.Equal(Resources.Validation_AnnouncementGroupNotFFFF, host.Prompts.Single())

        Dim group As Object = "1A"
        Assert.True(tier.Validator.ValidatingByUIID("DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX", group, 1))
        Assert.Equal("001A", CStr(group))
        ' Only the prompt from the refused "FFFF" remains, so the accepted value raised none.
        Assert.Single(host.Prompts)
    End Sub

    <Fact>
    Public Sub FieldValidation_RefusesTheReservedWacnIdZero()
        Dim host As New TM9000Host()
        ' The stored WACN is seeded with "00001" so the test can show that a refusal leaves it as
        ' it was.
        Dim provider = New TM8200Data().Item(230, "DSDBM_APCO_TRUNKED").Text("DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX", "00001").Text("DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX", "001").Provider(host)
        Dim tier = TM9000.Tier(provider, host)

        Dim wacn As Object = "0"
        Assert.False(tier.Validator.ValidatingByUIID("DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX", wacn, 1))
        Assert.Equal(Resources.CannotUse0AsItIsAReservedWacnId, host.Prompts.Single())
        ' The refused "0" must not reach the field; the seeded "00001" survives.
        Assert.Equal("00001", provider.Field("DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX").ValueString(1))
    End Sub

    <Fact>
    Public Sub FieldValidation_RefusesACurrentChannelTheSharedValidatorRefuses()
        Dim host As New TM9000Host()
        Dim provider = New TM8200Data().Item(1107, "DSDBM_WIZARD_VARIABLES").Field("CurrentChannelNr").Provider(host)
        Dim tier = TM9000.Tier(provider, host)
        ' Make builds a stub of the interface from a lambda keyed by member name. ValidatingByUIID
        ' answers False, and any other member is routed to NotCalled.
        Dim refusing = Make(Of ItierValidator)(Function(n, a) If(n = "ValidatingByUIID", CObj(False), NotCalled(n)))
        Dim delegateTier = Make(Of Itier)(Function(n, a) If(n = "get_Validator", refusing, NotCalled(n)))
        ' The validator is built directly rather than through TM9000.Tier so the refusing stub can
        ' be passed to Initialize as the second tier. The test expects that refusal to carry
        ' through for CurrentChannelNr.
        Dim validator As New Global.TM9000.clsTM9000TierValidator()
        validator.Initialize(tier, delegateTier, Nothing)

        Dim channel As Object = 2
        Assert.False(validator.ValidatingByUIID("CurrentChannelNr", channel, 1))
    End Sub

    <Fact>
    Public Sub FieldValidation_RefusesAPortableBacklightModeTheSharedValidatorRefuses()
        Dim host As New TM9000Host()
        Dim provider = New TM8200Data().Item(1099, "DSDBM_FUNCTION_KEYS").Field("BacklightMode", 1).Field("FunctionKey5").Field("FunctionKey6").Provider(host)
        ' The extra "TP9000" argument picks the model the test name ties to a portable radio;
        ' BacklightMode starts at 1.
        Dim tier = TM9000.Tier(provider, host, "TP9000")
        Dim refusing = Make(Of ItierValidator)(Function(n, a) If(n = "ValidatingByUIID", CObj(False), NotCalled(n)))
        Dim delegateTier = Make(Of Itier)(Function(n, a) If(n = "get_Validator", refusing, NotCalled(n)))
        Dim validator As New Global.TM9000.clsTM9000TierValidator()
        validator.Initialize(tier, delegateTier, Nothing)

        Dim mode As Object = 0
        Assert.False(validator.ValidatingByUIID("BacklightMode", mode, 1))
        ' This refusal adds no prompt to the host, unlike the field refusals above.
        Assert.Empty(host.Prompts)
    End Sub

    ''' <summary>
    ''' Two function keys (item 1099) set to group scan: key 1 on the scan group in the zone, key 2
    ''' on nothing yet.
    ''' </summary>
    Private Shared Function Keys(host As TM9000Host) As Iprovider
        ' Item 15 starts with two records so key numbers 1 and 2 exist. Key 2's action and
        ' parameters stay at their defaults, so only key 1 is on group scan until the test changes
        ' key 2.
        Return New TM8200Data().
            Item(15, "DSDBM_FUNCTION_KEY_LIST", initial:=2).Field("KeyNumber").
            Item(1099, "DSDBM_FUNCTION_KEYS").
                Field("FunctionKey1", pcapps_functionKey_t.PCAPPS_FK_GRP_SCAN_ACTIVITY).Text("FK1Parameter1", Resources.InZone).Field("FK1Parameter2").
                Field("FunctionKey2").Text("FK2Parameter1").Field("FK2Parameter2").
            Provider(host)
    End Function

    <Fact>
    Public Sub FormValidation_RefusesTwoKeysBothSetToScanTheGroupInTheZone()
        Dim host As New TM9000Host()
        Dim provider = Keys(host)
        Dim tier = TM9000.Tier(provider, host)

        ' With a single key scanning the group in the zone, the form passes and nothing is
        ' prompted.
        Assert.True(tier.Validator.FormValidationByFormName("usrctlKeySettingsApco"))
        Assert.Empty(host.Prompts)

        ' Giving key 2 the same action and the same InZone parameter creates the duplicate. The
        ' prompt is formatted with key numbers 1 and 2 in that order.
        provider.Field("FunctionKey2").ValueLong(1) = pcapps_functionKey_t.PCAPPS_FK_GRP_SCAN_ACTIVITY
        provider.Field("FK2Parameter1").ValueString(1) = Resources.InZone
        Assert.False(tier.Validator.FormValidationByFormName("usrctlKeySettingsApco"))
        Assert.Equal(String.Format(Resources.FunctionKeys_Tk0_And_Tk1_HaveBothBeenSetToBackgroundinzoneOrTalkgroupScanGroupsOnlyOneFunctionKeyCan, 1, 2), host.Prompts.Single())
    End Sub

    ''' <summary>
    ''' A new file of the shipped TM9000 schema holds a radio menu (item 1004) whose first record
    ''' closes its ring, and the tier validates a change of that record's check box.
    ''' </summary>
    <Fact>
    Public Sub MenuValidation_ANewFileHasARadioMenuThatTheTierValidates()
        Dim host As New TM9000Host()
        ' The stub's SchemaFile points at TM9000_0001.dat in the Data folder of the test's base
        ' directory, and ParentVersion is empty.
        Dim version = Make(Of IversionInfo)(Function(n, a)
                                                Select Case n
                                                    Case "get_Version" : Return "0001"
                                                    Case "get_ParentVersion" : Return String.Empty
                                                    Case "get_SchemaFile" : Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "TM9000_0001.dat")
                                                End Select
                                                Return NotCalled(n)
                                            End Function)
        ' ReadFile must return True before the tier is built, so a schema that fails to load stops
        ' the test here.
        Dim data As New DataProvider.clsProvider With {.TierKey = "TM9000.0001"}
        data.Initialise(host.Messenger)
        Assert.True(data.ReadFile(version, String.Empty, "en", String.Empty))
        Dim provider As Iprovider = data
        Dim tier = TM9000.Tier(provider, host)

        ' Record 1's next pointer is 1, so the first menu record links back to itself and closes
        ' the ring in a new file.
        Assert.Equal(1, provider.Field("DSDBM_APCO_MENU_NEXT").ValueLong(1))
        Dim disabled As Object = 0
        ' 0 is an unchecked box; the change is accepted on record 1.
        Assert.True(tier.Validator.ValidatingByUIID("DSDBM_APCO_MENU_ENABLED", disabled, 1))
    End Sub

    <Fact>
    Public Sub DistressFrequencies_RefusesABeaconFrequencyAfterAMaritimeOne()
        Dim host As New TM9000Host()
        ' Item 1123 starts with two channel records whose transmit frequencies are text in MHz
        ' with six decimals.
        Dim provider = New TM8200Data().Item(1123, "DSDBM_CHANNELS_UI", initial:=2).Text("ChannelTxFreqUI").Provider(host)
        provider.Items(1123).Fields("ChannelTxFreqUI").ValueString(1) = "156.800000"
        provider.Items(1123).Fields("ChannelTxFreqUI").ValueString(2) = "406.050000"
        Dim tier = TM9000.Tier(provider, host)
        Dim zones As New Global.TM9000.clsZones()

        ' Both records draw a prompt, in record order, and the whole check fails. The maritime
        ' warning is built from 156800000 and the beacon error from 406050000, the hertz values of
        ' "156.800000" and "406.050000".
        Assert.False(zones.FinalValidateDistressFrequencies(tier))
        Assert.Equal({zones.GetMaritimeFrequencyWarning(156800000), zones.GetDistressBeaconFrequencyError(406050000)}, host.Prompts)
    End Sub

    <Fact>
    Public Sub FinalValidation_RefusesABroadcastChannelWhoseTxNacIsTheRepeatOnNac()
        Dim host As New TM9000Host()
        ' Profile 4's only channel is a broadcast channel (item 1123); the stored channel (item 5) is another profile's.
        Dim provider = New TM8200Data().
            Item(200, "DSDBM_CHANNEL_PROFILES").Field("DSDBM_NETWORK_MODULATION_TYPE", 6).
            Item(237, "DSDBM_APCO_REPEATER").Field("DSDBM_APCO_REPEATER_PROFILE_ID", 4).Text("DSDBM_NETWORK_REPEAT_ON_NAC_HEX", "293").
            Item(5, "DSDBM_CHANNELS").Field("ChannelNetworkIdUI").Text("DSDBM_CHANNEL_APCO_TX_NAC_HEX", "F7E").
            Item(1123, "DSDBM_CHANNELS_UI", uiids:=False).Field("ChannelNetworkIdUI", 4).Text("ChannelRxFreqUI").Text("ChannelTxFreqUI").Text("DSDBM_CHANNEL_APCO_TX_NAC_HEX", "293").Field("TxSignallingUI").
            Provider(host)
        Dim tier = TM9000.Tier(provider, host)

        ' Repeater profile ID 4 matches the broadcast channel's network ID 4, so that channel's Tx
        ' NAC "293" is compared with the profile's repeat-on NAC "293". The stored channel's "F7E"
        ' does not prevent the refusal, and the final check fails with exactly one prompt.
        Assert.False(New Global.TM9000.clsRepeaterNetwork().FinalValidateCTCSSTones(tier, True))
        Assert.Equal(Resources.TxNacValueForRepeaterProfileChannelCannotBeSameAsRepeatOnNacOfTheRepeaterProfile, host.Prompts.Single())
    End Sub

    <Fact>
    Public Sub FieldValidation_ANewKeyReferenceFollowsIntoEveryNetworkReference()
        Dim host As New TM9000Host()
        ' Every reference starts at 1, the same as the key's own reference, so each one counts as
        ' pointing at that key.
        Dim provider = New TM8200Data().
            Item(222, "DSDBM_APCO_ENCRYPT_KEY").Field("DSDBM_APCO_ENCRYPT_KEY_REFERENCE", 1).
            Item(200, "DSDBM_CHANNEL_PROFILES").Field("DSDBM_NETWORK_APCO_ENCRYPT_KEY_REFERENCE", 1).Field("DSDBM_NETWORK_APCO_INDIVIDUAL_ENCRYPT_KEY_REFERENCE", 1).Field("DSDBM_NETWORK_APCO_GPS_ENCRYPT_KEY_REFERENCE", 1).Field("DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_REFERENCE", 1).
            Item(202, "DSDBM_TALKGROUP_MEMBERS").Field("DSDBM_TALKGROUP_ENCRYPT_KEY_REFERENCE", 1).
            Item(230, "DSDBM_APCO_TRUNKED").Field("DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_KEY_REFERENCE", 1).Field("DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_KEY_REFERENCE", 1).
            Provider(host)
        Dim tier = TM9000.Tier(provider, host)

        Dim reference As Object = 5
        ' Changing the key's reference from 1 to 5 is accepted. The four network references on
        ' item 200 are expected to follow it. The talkgroup and patch references are seeded too
        ' but are not read back here.
        Assert.True(tier.Validator.ValidatingByUIID("DSDBM_APCO_ENCRYPT_KEY_REFERENCE", reference, 1))

        ' The kinds expand to the four DSDBM_NETWORK_APCO…_ENCRYPT_KEY_REFERENCE field names, read
        ' on record 1.
        Dim networkReferences = {"", "_INDIVIDUAL", "_GPS", "_USER_DATA"}.Select(Function(kind) provider.Items(200).Fields("DSDBM_NETWORK_APCO" & kind & "_ENCRYPT_KEY_REFERENCE").ValueLong(1))
        Assert.Equal({5, 5, 5, 5}, networkReferences)
        Assert.Empty(host.Prompts)
    End Sub

    <Fact>
    Public Sub FieldValidation_KeepsTheRepeaterSoftKeyWhenPermitRepeaterCannotBeUnchecked()
        Dim host As New TM9000Host()
        Dim provider = New TM8200Data().
            Item(200, "DSDBM_CHANNEL_PROFILES").Field("DSDBM_NETWORK_MODULATION_TYPE", 6).
            Item(1108, "DSDBM_DIGITAL_IO").Text("Action").
            HeadItem(83, "DSDBM_CONV_LSK").Field("DSDBM_CONV_LSK_ACCESS_MENU", 19).
            Provider(host)
        Dim tier = TM9000.Tier(provider, host)

        Dim unchecked As Object = 0
        ' The uncheck is refused with one prompt while a repeater profile exists. The
        ' head-partition soft-key menu keeps its 19, so the refusal changes no related setting.
        Assert.False(tier.Validator.ValidatingByUIID("DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS", unchecked, 1))
        Assert.Equal(Resources.CannotUncheckPermitRepeaterOperationsIfAtLeastOneTerminalRepeaterProfileExists, host.Prompts.Single())
        Assert.Equal(19, provider.HeadPartition.Items(83).Fields("DSDBM_CONV_LSK_ACCESS_MENU").ValueLong(1))
    End Sub

    <Fact>
    Public Sub FieldValidation_UncheckingPermitRepeaterClearsTheInputThatActivatesTheRepeater()
        Dim host As New TM9000Host()
        ' Unlike the previous test, the modulation type stays at its default and the uncheck is
        ' accepted. The digital input's action starts as ActivateRepeater.
        Dim provider = New TM8200Data().
            Item(200, "DSDBM_CHANNEL_PROFILES").Field("DSDBM_NETWORK_MODULATION_TYPE").
            Item(1108, "DSDBM_DIGITAL_IO").Text("Label").Text("Direction").Text("ActiveState").Text("Action", Resources.ActivateRepeater).Text("DebounceTime").Text("MirroredTo").
            HeadItem(83, "DSDBM_CONV_LSK").Field("DSDBM_CONV_LSK_ACCESS_MENU").
            Provider(host)
        Dim tier = TM9000.Tier(provider, host)

        Dim unchecked As Object = 0
        Assert.True(tier.Validator.ValidatingByUIID("DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS", unchecked, 1))
        ' Accepting the uncheck resets that input's action to NoAction, so no input is left
        ' activating a repeater the radio no longer permits.
        Assert.Equal(Resources.NoAction, provider.Items(1108).Fields("Action").ValueString(1))
    End Sub

    ''' <summary>
    ''' The four audio tap records of the Prog I/O screen (item 59).
    ''' </summary>
    Private Shared Function AudioTaps(host As TM9000Host) As Iprovider
        ' Item 59 starts with four records. The four type and unmute-condition fields are text
        ' fields that share the same mapping argument.
        Return New TM8200Data().
            Item(59, "DSDBM_AUDIO_IO", initial:=4).Field("AudioIOTapIn").Field("AudioIOTapOut").
                Text("TapInType", mapping:=758).Text("TapOutType", mapping:=758).Text("TapInUnmuteCondition", mapping:=758).Text("TapOutUnmuteCondition", mapping:=758).
            Provider(host)
    End Function

    <Fact>
    Public Sub FormValidation_RefusesAProgIOFormWithASpliceOnTheTapInOnly()
        Dim host As New TM9000Host()
        Dim provider = AudioTaps(host)
        ' Only record 1's tap-in type is set to splice, and its tap-out type stays at its default.
        ' The form refuses this with a single prompt.
        provider.Field("TapInType").ValueString(1) = Resources.ESplice
        Dim tier = TM9000.Tier(provider, host)

        Assert.False(tier.Validator.FormValidationByFormName("usrctlProgIO8200"))
        Assert.Equal(Resources.IfATapTypeIsSetToSpliceThenTheCorrespondingInOrOutTapTypeMustBeSpliceBothTapPointsMustAlsoBeIdentica, host.Prompts.Single())
    End Sub

    <Fact>
    Public Sub FieldValidation_TakesTapOutPointR3OnAudioRecord2()
        Dim host As New TM9000Host()
        Dim provider = AudioTaps(host)
        Dim tier = TM9000.Tier(provider, host)

        Dim r3 As Object = 3
        ' Record 2 is used, and the read-back on record 2 shows that the value 3 is stored on that
        ' record.
        Assert.True(tier.Validator.ValidatingByUIID("AudioIOTapOut", r3, 2))
        Assert.Equal(3, provider.Field("AudioIOTapOut").ValueLong(2))
        Assert.Empty(host.Prompts)
    End Sub

    ''' <summary>
    ''' The lone worker status label is looked up in the network's own status list (2), so the
    ''' status ID taken is 7, not 3, the ID of the same label in list 1.
    ''' </summary>
    <Fact>
    Public Sub FieldValidation_TakesTheLoneWorkerStatusIdOfTheNetworksOwnStatusList()
        Dim host As New TM9000Host()
        Dim provider = New TM8200Data().
            Item(21, "DSDBM_NETWORKS").Field("DSDBM_NETWORK_STATUSID_SET_ID", 2).
            Item(200, "DSDBM_CHANNEL_PROFILES").Field("DSDBM_NETWORK_APCO_LONEWORKER_STATUS").Text("DSDBM_NETWORK_APCO_VIRTUAL_LONEWORKER_STATUSIDLABEL").
            Item(208, "DSDBM_STATUSID_MEMBER_SET", initial:=2, uiids:=False).Field("DSDBM_STATUSID_MEMBER_SET_ID").Field("DSDBM_STATUS_ID").Text("DSDBM_STATUSID_VFIELD_LABEL", "Man down").
            Provider(host)
        Dim members = provider.Items(208)
        members.Fields("DSDBM_STATUSID_MEMBER_SET_ID").ValueLong(1) = 1
        members.Fields("DSDBM_STATUS_ID").ValueLong(1) = 3
        members.Fields("DSDBM_STATUSID_MEMBER_SET_ID").ValueLong(2) = 2
        members.Fields("DSDBM_STATUS_ID").ValueLong(2) = 7
        Dim tier = TM9000.Tier(provider, host)

        Dim label As Object = "Man down"
        ' The label is given as text, and on acceptance the validator writes the matching ID into
        ' the separate lone worker status field of record 1.
        Assert.True(tier.Validator.ValidatingByUIID("DSDBM_NETWORK_APCO_VIRTUAL_LONEWORKER_STATUSIDLABEL", label, 1))
        Assert.Equal(7, provider.Field("DSDBM_NETWORK_APCO_LONEWORKER_STATUS").ValueLong(1))
    End Sub

End Class
