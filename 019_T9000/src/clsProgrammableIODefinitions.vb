Imports Types

Public Class clsProgrammableIODefinitions

    Private _initialisedTiers As New HashSet(Of clsProgIODefs)()

    Public Sub InitialiseProgrammableIODefinitions(tier As Itier)

        'Needs to happen just once per tier, so (unlike radio channel reads, where we want
        'to read each time the screen is displayed) cache which transitions have been done
        ' A tier is known by its own definitions: a tier made anew (a file opened again) has empty
        ' ones.
        If _initialisedTiers.Contains(tier.ProgIODefinitions) Then Return

        ' The tier is marked before initialising, so if the call below throws, this instance never
        ' retries that tier.
        _initialisedTiers.Add(tier.ProgIODefinitions)

        modProgrammableIODefinitions.InitialiseProgIOCollections(tier)

    End Sub

End Class
