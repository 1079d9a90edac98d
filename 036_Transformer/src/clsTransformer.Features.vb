' The software features of the tier, as the features dialog lists them, and the database window
' of the tier's data.
Partial Public Class clsTransformer

    ''' <summary>
    ''' Every feature of the tier, as new copies that a caller fills with what the radio reports
    ''' (the features dialog takes fresh ones before each read, so that values from an earlier read
    ''' do not remain). No licence is taken as enabling here: a copy starts without one, whatever
    ''' forRadioData.
    ''' </summary>
    Private Function GetSoftwareFeatures(forRadioData As Boolean) As IEnumerable(Of SoftwareFeatureEnabler) Implements Itransformer.GetSoftwareFeatures
        Return TierFeatures().Select(Function(f) New SoftwareFeatureEnabler(f.Description, f.ID, f.FeatureCode)).ToList()
    End Function

    ''' <summary>
    ''' Shows the database window (006) on the tier's data, again each time it asks to be reopened
    ''' (after programming the radio from it, whose progress then ends). True when it closed with its
    ''' changes committed; False without a tier or when cancelled.
    ''' </summary>
    Private Function ShowDatabaseForm(parentForm As Object) As Boolean Implements Itransformer.ShowDatabaseForm
        If CurrentProvider Is Nothing Then
            Return False
        End If
        ' The window's Program button reads the CommPort setting through the provider's messenger.
        CurrentProvider.Initialise(Me)
        Dim cancel As Boolean
        Dim reopen = True
        Do While reopen
            CurrentProvider.ShowDatabaseForm(parentForm, cancel, reopen)
            If reopen Then
                RaiseProcessingEnd()
            End If
        Loop
        If cancel Then
            Return False
        End If
        TierHasChanges = True
        Return True
    End Function

End Class
