Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports Xunit

''' <summary>
''' Upgrading a TM9000 configuration to another database version, as the host runs it through the
''' provider owner.
''' </summary>
Public Class BackwardsCompatibilityTests

    ''' <summary>
    ''' Database 302: the inhibit source IDs are four fields of each network (item 200); database 320
    ''' keeps them as records of item 209, one per ID and profile.
    ''' </summary>
    Private Shared Function Data() As TM8200Data
        ' The same builder makes both source and destination. Version 302 sits in item 39 and in
        ' the head, MaxGroupMembers is 16, and items 209, 146, 147 and the menu tables start with
        ' no records. The single inhibit ID field of 209 allows values up to 16777215.
        Return New TM8200Data().
            Item(39, "DSDBM_DATABASE_VERSION").Field("Databaseversion", 302).
            Item(21, "DSDBM_NETWORKS").Field("NetworkPointer").
            Item(200, "DSDBM_CHANNEL_PROFILES").Field("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID_1").Field("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID_2").Field("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID_3").Field("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID_4").
            Item(209, "DSDBM_APCO_INHIBIT_IDS", initial:=0).Field("DSDBM_APCO_INHIBIT_PROFILE_ID").Field("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID", max:=16777215).
            Item(16, "DSDBM_SCAN_GROUPS").Field("MaxGroupMembers", 16).
            Item(146, "DSDBM_MDC1200_NETWORKS", initial:=0).Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").
            Item(147, "DSDBM_MDC1200_SEQUENCES", initial:=0).Field("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID").
            HeadItem(39, "DSDBM_DATABASE_VERSION").Field("Databaseversion", 302).
            HeadItem(4, "DSDBM_MENU_ENTRY_POINTS", initial:=0).Field("DSDBM_MENU_ENTRY_POINT").Field("DSDBM_MENU_ENTRY_POINT_ID").
            HeadItem(5, "DSDBM_MENU_STRUCTURE", initial:=0).Field("DSDBM_MENU_PARENT").Text("DSDBM_MENU_STRING").Field("DSDBM_MENU_WINDOW_ID").Field("DSDBM_MENU_LABEL_ID")
    End Function

    <Fact>
    Public Sub Version302To320_MovesTheInhibitSourceIdsIntoTheirOwnRecords()
        Dim host As New TM9000Host()
        Dim source = Data().Provider(host)
        Dim destination = Data().Provider(host)
        ' Network pointer 3 is the profile that the new inhibit records must carry.
        source.Items(21).Fields("NetworkPointer").ValueLong(1) = 3
        For index = 1 To 4
            ' This loop writes 101 to 104 into the four numbered inhibit fields of profile record
            ' 1.
            source.Items(200).Fields("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID_" & index).ValueLong(1) = 100 + index
        Next
        ' The tier runs on the source. The destination is a separate provider, and it is filled
        ' only by the compatibility run.
        Dim tier = TM9000.Tier(source, host)

        Assert.True(tier.ProviderOwner.RunBackwardsCompatibility(tier, "TM9000.0302", source, "TM9000.0320", destination, False))

        Dim inhibits = destination.Items(209)
        ' There is one item 209 record per numbered field, so four in all. Each carries profile 3
        ' and holds the IDs in field order, 101 through 104.
        Assert.Equal(4, inhibits.RecordCount)
        Assert.Equal({3, 3, 3, 3}, Enumerable.Range(1, 4).Select(Function(r) inhibits.Fields("DSDBM_APCO_INHIBIT_PROFILE_ID").ValueLong(r)))
        Assert.Equal({101, 102, 103, 104}, Enumerable.Range(1, 4).Select(Function(r) inhibits.Fields("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID").ValueLong(r)))
        ' The upgrade raises MaxGroupMembers from 16 to 50 and writes version 320, all without
        ' prompting.
        Assert.Equal(50, destination.Items(16).Fields("MaxGroupMembers").ValueLong(1))
        Assert.Equal(320, destination.Field("Databaseversion").ValueLong(1))
        Assert.Empty(host.Prompts)
    End Sub

    <Fact>
    Public Sub Version257To256_RefusesMoreThan512Channels()
        Dim host As New TM9000Host()
        ' The lambda builds a fresh provider on each call, so source and destination never share
        ' records. Item 5 starts with 513 channel records and allows up to 1024.
        Dim channels = Function() New TM8200Data().
            Item(39, "DSDBM_DATABASE_VERSION").Field("Databaseversion", 257).
            Item(5, "DSDBM_CHANNELS", initial:=513, max:=1024).Field("DSDBM_CHANNEL_CHANNEL_NUMBER").
            HeadItem(39, "DSDBM_DATABASE_VERSION").Field("Databaseversion", 257).
            Provider(host)
        Dim source = channels()
        Dim tier = TM9000.Tier(source, host)

        ' Going down to 256 with 513 channels is refused. The run returns False, and the only
        ' prompt is the 512-channel limit.
        Assert.False(tier.ProviderOwner.RunBackwardsCompatibility(tier, "TM9000.0257", source, "TM9000.0256", channels(), False))
        Assert.Equal(Resources.TheDatabaseVersionYouAreTryingToSaveOrProgramOnlySupportsUpTo512ChannelsInTotaldeleteSomeChannelsToM, host.Prompts.Single())
    End Sub

    <Fact>
    Public Sub Version421To420_RefusesMoreThan30Zones()
        Dim host As New TM9000Host()
        Dim zones = Function() New TM8200Data().
            Item(39, "DSDBM_DATABASE_VERSION").Field("Databaseversion", 421).
            Item(7, "DSDBM_CIB", initial:=31).Field("CibChannelBlockRec").
            HeadItem(39, "DSDBM_DATABASE_VERSION").Field("Databaseversion", 421).
            Provider(host)
        Dim source = zones()
        ' One channel in each of 31 zones; the stored zone is the zone record minus one.
        For record = 1 To 31
            ' CibChannelBlockRec values run 0 to 30, so there are 31 distinct zones.
            source.Items(7).Fields("CibChannelBlockRec").ValueLong(record) = record - 1
        Next
        Dim tier = TM9000.Tier(source, host)

        ' Target 420 takes at most 30 zones, so 31 are refused. The prompt is formatted with 30.
        Assert.False(tier.ProviderOwner.RunBackwardsCompatibility(tier, "TM9000.0421", source, "TM9000.0420", zones(), False))
        Assert.Equal(String.Format(Resources.TheTargetDatabaseVersionOnlySupportsUpTo_ZonesPleaseDeleteTheExtraZones, 30), host.Prompts.Single())
    End Sub

    <Fact>
    Public Sub Version320To302_KeepsTheTwoInhibitSourceIdsOfAProfile()
        Dim host As New TM9000Host()
        ' At version 320, profile record 1 has APCO profile ID 3, and both item 209 records belong
        ' to profile 3. That match is how the downgrade links them.
        Dim data = Function() New TM8200Data().
            Item(39, "DSDBM_DATABASE_VERSION").Field("Databaseversion", 320).
            Item(21, "DSDBM_NETWORKS").Field("SignallingType").
            Item(200, "DSDBM_CHANNEL_PROFILES").Field("DSDBM_NETWORK_APCO_PROFILE_ID", 3).Field("DSDBM_NETWORK_MODULATION_TYPE").Field("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID_1").Field("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID_2").Field("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID_3").Field("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID_4").
            Item(209, "DSDBM_APCO_INHIBIT_IDS", initial:=2).Field("DSDBM_APCO_INHIBIT_PROFILE_ID", 3).Field("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID", max:=16777215).
            Item(16, "DSDBM_SCAN_GROUPS").Field("Scantype").
            Item(73, "DSDBM_ALPHA_LABELS").Field("DSDBM_ALPHA_LABEL_TYPE").
            Item(147, "DSDBM_MDC1200_SEQUENCES", initial:=0).Field("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID").Field("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE").Field("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE").
            HeadItem(39, "DSDBM_DATABASE_VERSION").Field("Databaseversion", 320).
            HeadItem(4, "DSDBM_MENU_ENTRY_POINTS", initial:=0).Field("DSDBM_MENU_ENTRY_POINT").Field("DSDBM_MENU_ENTRY_POINT_ID").
            HeadItem(5, "DSDBM_MENU_STRUCTURE", initial:=0).Field("DSDBM_MENU_PARENT").Text("DSDBM_MENU_STRING").Field("DSDBM_MENU_WINDOW_ID").Field("DSDBM_MENU_LABEL_ID").
            Provider(host)
        Dim source = data()
        source.Items(209).Fields("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID").ValueLong(1) = 101
        source.Items(209).Fields("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID").ValueLong(2) = 102
        Dim destination = data()
        Dim tier = TM9000.Tier(source, host)

        Assert.True(tier.ProviderOwner.RunBackwardsCompatibility(tier, "TM9000.0320", source, "TM9000.0302", destination, False))

        ' The two records' IDs, 101 and 102, fill fields _1 and _2 of profile record 1, in record
        ' order.
        Assert.Equal({101, 102}, {1, 2}.Select(Function(n) destination.Items(200).Fields("DSDBM_NETWORK_APCO_INHIBIT_SRC_ID_" & n).ValueLong(1)))
        Assert.Empty(host.Prompts)
    End Sub

End Class
