Imports Garteno.XpaPublicInterface
Imports Types
Imports Xunit
Imports Resources = TerminalSupportSoftwareResources.Properties.Resources

Public Class LicenceTests

    <Fact>
    Public Sub ALicenceKeyFileIsRefusedAndNoTrunkingKeyIsAttached()
        Using host As New Host("TM8100")
            Dim file = TempFile("dfe")
            ' A file of plain text is not a valid licence key. EnableFeatures reports failure with
            ' the invalid-key message, and ValidateSoftwareFeatureEnabler throws
            ' SoftwareFeatureEnablerException.
            IO.File.WriteAllText(file, "licence")
            Dim result = host.Transformer.SfeProcessor.EnableFeatures(file, True)
            Assert.False(result.Successful)
            Assert.Contains(Resources.SFE_InvalidLicenceKey, result.ErrorMessage)
            Assert.Throws(Of SoftwareFeatureEnablerException)(Function() host.Transformer.SfeProcessor.ValidateSoftwareFeatureEnabler(file))

            Dim messenger As ITransMessage = host.Engine
            Dim message As String = Nothing
            ' No key was attached, so decrementing the count of key 1 fails and a non-empty
            ' message comes back through the reference argument.
            Assert.False(messenger.TryDecrementKeyCounts({1UI}, message))
            Assert.False(String.IsNullOrEmpty(message))
        End Using
    End Sub

End Class
