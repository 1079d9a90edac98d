Imports Types

Public Class clsProgrammableIODefinitions

    Private _initialisedTiers As New HashSet(Of String)()

    Public Sub InitialiseProgrammableIODefinitions(tier As Itier)

        'Needs to happen just once per tier, so (unlike radio channel reads, where we want
        'to read each time the screen is displayed) cache which transitions have been done
        If _initialisedTiers.Contains(tier.TierName) Then Return

        ' The tier is marked before initialising, so if the call below throws, this instance never
        ' retries that tier.
        _initialisedTiers.Add(tier.TierName)

        modProgrammableIODefinitions.InitialiseProgIOCollections(tier)

    End Sub

End Class
