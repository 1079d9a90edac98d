' What the engine does around a write of the data (to a file or a radio): the tier's own
' pre-write processing, after the mapped fields of the derived items have been transformed back
' into the data they show (a zone tier keeps one zone's channels and scan groups on show and every
' zone's apart; its FilteredChannels and FilteredGroups fields merge them back).
Partial Public Class clsTransformer

    ''' <summary>
    ''' Makes provider ready to be written: every mapped field of a derived item (one that is not
    ''' written, only shown) is given to its tier's TransformFromUI, record by record, the inverse of
    ''' DeriveMappedFields after a read; then the tier's PreWriteProcessing runs. A copy of the data
    ''' as it stands is kept, from which RestoreAfterWrite gives it back as the user sees it.
    ''' </summary>
    Private Sub PrepareWrite(provider As Iprovider)
        mobjShownData = NewProvider(TierName, mobjTier.CurrentTierInfo.CurrentVersion, String.Empty, String.Empty, True)
        CurrentProvider.CopyToProvider(mobjShownData)
        For Each partition As IdbPartition In provider.colPartitions
            For Each item As IdbItem In partition.Items
                If item.Derived Then
                    For Each field As IdbField In item.Fields
                        If field.MappingID <> 0 Then
                            Dim owner = OwnerTier(field)
                            For record = 1 To item.RecordCount
                                owner.ProviderOwner.TransformFromUI(provider, field, record)
                            Next
                        End If
                    Next
                End If
            Next
        Next
        mobjTier.ProviderOwner.PreWriteProcessing(provider, TierName)
    End Sub

    ''' <summary>
    ''' After a write: the data goes back to what it was before PrepareWrite, as the user sees it.
    ''' </summary>
    Private Sub RestoreAfterWrite()
        mobjShownData.CopyToProvider(CurrentProvider)
        mobjShownData = Nothing
        CurrentProvider.Initialise(Me)
    End Sub

    ''' <summary>
    ''' The data as the user saw it before a write (PrepareWrite).
    ''' </summary>
    Private mobjShownData As Iprovider

End Class
