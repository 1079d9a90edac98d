' What the engine does around a write of the data (to a file or a radio): the tier's own
' pre-write processing, after the mapped fields have been transformed back into the data they
' show: a programming tier's derived items (a zone tier keeps one zone's channels and scan groups
' on show and every zone's apart; its FilteredChannels and FilteredGroups fields merge them back),
' a calibration tier's raw fields (written from the values its pages and calibrations set).
Partial Public Class clsTransformer

    ''' <summary>
    ''' Makes provider ready to be written: mapped fields are given to their tier's TransformFromUI,
    ''' record by record, the inverse of DeriveMappedFields after a read; then the tier's
    ''' PreWriteProcessing runs. A programming tier's mapped fields of stored items are transformed
    ''' as they are set (SetValueByUIID), so only those of its derived items (not written, only
    ''' shown) are; a calibration tier's mappings sit on the raw stored fields, which nothing sets
    ''' by UIID, so all of them are. Returns a copy of the data as it stood, from which
    ''' RestoreAfterWrite gives it back as the user sees it.
    ''' </summary>
    Private Function PrepareWrite(provider As Iprovider) As Iprovider
        Dim shown = NewProvider(TierName, mobjTier.CurrentTierInfo.CurrentVersion, String.Empty, String.Empty, True)
        CurrentProvider.CopyToProvider(shown)
        ForEachMappedField(provider, IsProgTier(), Sub(owner, field, record) owner.TransformFromUI(provider, field, record))
        mobjTier.ProviderOwner.PreWriteProcessing(provider, TierName)
        Return shown
    End Function

    ''' <summary>
    ''' After a write: the data goes back to shown (PrepareWrite's copy), as the user sees it, with the
    ''' ID trackers built again from it (the copy frees the IDs and takes none), and the page's grids,
    ''' which the write's transforms reached record by record, show it again.
    ''' </summary>
    Private Sub RestoreAfterWrite(shown As Iprovider)
        shown.CopyToProvider(CurrentProvider)
        CurrentProvider.InitialiseIDTrackerLists()
        CurrentProvider.Initialise(Me)
        RaiseEvent RefreshGrid(Me, New UIFieldEventArgs(String.Empty, String.Empty, 0, Nothing))
    End Sub

End Class
