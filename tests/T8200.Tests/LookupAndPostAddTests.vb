Imports Xunit
Imports SharedResources = TerminalSupportSoftwareResources.Properties.Resources

''' <summary>
''' Lookups and the work the TM8200 tier does after an edit or before a write, called as the
''' screens and the write call them.
''' </summary>
Public Class LookupAndPostAddTests

    ''' <summary>
    ''' Tx processing may not be turned off for a control status whose value a fixed-format status
    ''' burst uses (here value 7, burst "07"); turning it on is always allowed.
    ''' </summary>
    <Fact>
    Public Sub ControlStatusTx_TurningOffIsRefusedWhileAStatusBurstUsesTheValue()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(1115, "DSDBM_ITEM_1115", uiids:=False).Field("ValueTracker", 7).
            Item(1104, "DSDBM_STATUS_BURST", uiids:=False).Text("BurstSequence", "07").
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)

        Dim txOff As Object = 0
        Assert.False(tier.Validator.ValidatingByUIID("ControlStatusTx", txOff, 1))
        Assert.Equal(String.Format(SharedResources.TxProcessingMustBeYesForThisControlStatusValue_Tk0_AsThereIsAFixedFormatStatusBurstThatUsesThatValue, 7), host.Prompts.Single())

        Dim txOn As Object = 1
        Assert.True(tier.Validator.ValidatingByUIID("ControlStatusTx", txOn, 1))
        Assert.Single(host.Prompts)
    End Sub

End Class
