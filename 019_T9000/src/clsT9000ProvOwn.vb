Imports Types


''' <summary>
''' _tier is only set in Initialize. Every member that uses _tier must not be called before
''' Initialize.
''' </summary>
Public Class clsT9000ProvOwn
    Implements IproviderOwner

    Private _tier As Itier

#Region " IproviderOwner Methods "

    Private Function IproviderOwner_BackwardsCompatibility(ByVal objTier As Itier, _
                                                   ByVal SourceKey As String, _
                                                   ByVal SourceProvider As Iprovider, _
                                                   ByVal DestKey As String, _
                                                   ByVal DestProvider As Iprovider, _
                                                   ByVal blnLastBackwardsCompatibilityCall As Boolean) _
                                                    As Boolean Implements IproviderOwner.RunBackwardsCompatibility
        ' Always throws, so this owner never takes part in backwards compatibility conversion.
        Throw New NotSupportedException()
    End Function

    Private Function IproviderOwner_GetBandDesc(ByVal objProvider As Iprovider) _
                                        As String Implements IproviderOwner.GetBandDesc

        Dim lngEnumeratedBand As Integer
        Dim strBandDesc As String = String.Empty

        lngEnumeratedBand = objProvider.Field("Band_t9k").ValueLong(1) 'One record for the whole object.
        ' Keeps only the first two characters of the band display text. Left returns the whole
        ' string if it is shorter.
        strBandDesc = Left(GetBandLimitsByBandEnum(lngEnumeratedBand).Display, 2)
        Return strBandDesc
    End Function

    Private Function IproviderOwner_GetComboItemsByUIID(ByVal provider As Iprovider,
                                                ByVal uiid As String,
                                                ByVal recordNumber As Integer,
                                                ByVal comboItems As List(Of String)) As Boolean _
                                                Implements IproviderOwner.GetComboItemsByUIID

        Return modComboItems.GetComboItemsByUIID(_tier, provider, uiid, recordNumber, comboItems)
    End Function

    Public Sub ModifyComboItemsByUiid(ByVal provider As Iprovider,
                                      ByVal uiid As String,
                                      ByVal recordNumber As Integer,
                                      ByVal comboItems As ComboItems) Implements IproviderOwner.ModifyComboItemsByUiid
    End Sub

    Public Function GetRelationshipsByUiid(ByVal provider As Iprovider,
                                           ByVal foreignKeyUiid As String,
                                           ByVal foreignKeyRecordNumber As Integer) As IForeignKeyRelationship Implements IproviderOwner.GetRelationshipsByUiid
        Return Nothing
    End Function

    Private Sub IproviderOwner_GetCurrentFrequencyRanges(ByRef RxMin As Integer,
                                                 ByRef RxMax As Integer,
                                                 ByRef TxMin As Integer,
                                                 ByRef TxMax As Integer,
                                                 ByRef Divisor As String) _
                                                Implements IproviderOwner.GetCurrentFrequencyRanges
        Dim lngBand As Integer

        ' Reads the band from the tier's current provider, not from a passed provider. The current
        ' provider must therefore exist.
        lngBand = _tier.CurrentProvider.Field("Band_t9k").ValueLong(1)
        IproviderOwner_GetFrequencyRanges(lngBand, RxMin, RxMax, TxMin, TxMax, Divisor)
    End Sub

    Private Sub IproviderOwner_GetFrequencyRanges(ByRef Band As Integer,
                                          ByRef RxMin As Integer,
                                          ByRef RxMax As Integer,
                                          ByRef TxMin As Integer,
                                          ByRef TxMax As Integer,
                                          ByRef Divisor As String) _
                                         Implements IproviderOwner.GetFrequencyRanges

        'Declare the variables
        Dim objBandLimits As ChanBandLimits

        ' Receive and transmit get the same minimum and maximum. No separate transmit range is
        ' kept for a band.
        objBandLimits = GetBandLimitsByBandEnum(Band).Clone
        ' The values are returned through the ByRef arguments.
        RxMin = objBandLimits.FreqMin
        RxMax = objBandLimits.FreqMax
        TxMin = objBandLimits.FreqMin
        TxMax = objBandLimits.FreqMax
        Divisor = objBandLimits.Divisor
    End Sub

    Private Sub IproviderOwner_Initialize(tier As Itier, delegateTier As Itier) Implements IproviderOwner.Initialize
        _tier = tier
    End Sub

    Private Function IproviderOwner_PostAddProcessing(ByVal provider As Iprovider,
                                              ByVal gridId As String) As Boolean Implements IproviderOwner.PostAddProcessing
        ' Adds are checked against the tier, while inserts are checked with the provider alone.
        Return CheckAddedRecord(_tier, provider, gridId)
    End Function

    Private Function IproviderOwner_PostInsertProcessing(ByVal provider As Iprovider,
                                                 ByVal gridId As String,
                                                 ByVal recordNumber As Integer) As Boolean Implements IproviderOwner.PostInsertProcessing
        Return CheckInsertedRecord(provider, gridId, recordNumber)
    End Function

    Private Function IproviderOwner_PostDeleteProcessing(ByVal provider As Iprovider,
                                                 ByVal gridId As String,
                                                 ByVal uiid As String,
                                                 ByVal deletedRecordNumber As Integer) As Boolean Implements IproviderOwner.PostDeleteProcessing
        Return RecordDeleted(_tier, provider, gridId, uiid, deletedRecordNumber)
    End Function

    Private Sub IproviderOwner_PostReadProcessing(ByVal provider As Iprovider, ByVal tierName As String) Implements IproviderOwner.PostReadProcessing

    End Sub

    Private Sub IproviderOwner_PreWriteProcessing(ByVal provider As Iprovider,
                                          ByVal tierName As String) _
                                         Implements IproviderOwner.PreWriteProcessing

        ' Items "50" and "61" are padded up to their minimum before every write. The written data
        ' then always holds at least MinRecords of each. Existing records are left untouched.
        While provider.Items("50").RecordCount < provider.Items("50").MinRecords
            provider.Items("50").AddRecord()
        End While

        While provider.Items("61").RecordCount < provider.Items("61").MinRecords
            provider.Items("61").AddRecord()
        End While

    End Sub

    Private Function IproviderOwner_TransformFromUI(ByVal provider As Iprovider,
                                            ByVal tierField As IdbField,
                                            ByVal recordNumber As Integer) As Boolean Implements IproviderOwner.TransformFromUI

        ' Both transform directions go through _tier, so the Initialize precondition applies here
        ' too.
        Return TransformFromUI(_tier, provider, tierField, recordNumber)
    End Function

    Private Function IproviderOwner_TransformToUI(ByVal provider As Iprovider,
                                          ByVal tierField As IdbField,
                                          ByVal recordNumber As Integer) As Boolean Implements IproviderOwner.TransformToUI

        Return TransformToUI(_tier, provider, tierField, recordNumber)
    End Function

    Public Sub MoveRecordDownByGridId(ByVal gridId As String, ByVal currentRow As Integer) Implements IproviderOwner.MoveRecordDownByGridId
    End Sub

    Public Sub MoveRecordUpByGridId(ByVal gridId As String, ByVal currentRow As Integer) Implements IproviderOwner.MoveRecordUpByGridId
    End Sub

#End Region

End Class
