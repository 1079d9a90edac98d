Option Explicit On

Imports Types
Imports DorteTia.VB6Library

''' <summary>
''' Provider owner for the cal tier that forwards most work to module helpers, passing them the
''' primary tier. Members that use _primaryTier need Initialize to have run first, because it stays
''' Nothing until then.
''' </summary>
Public Class clsCalBaseProvOwn
    Implements IproviderOwner

    Private _primaryTier As ICalTier

    Private Function IproviderOwner_BackwardsCompatibility(objTier As Itier, SourceKey As String, SourceProvider As Iprovider, DestKey As String, _
                                    DestProvider As Iprovider, blnLastBackwardsCompatibilityCall As Boolean) As Boolean _
    Implements IproviderOwner.BackwardsCompatibility
        ' Backwards compatibility is not supported, and any call throws.
        Throw New NotSupportedException()
    End Function

    Private Function IproviderOwner_GetBandDesc(ByVal objProvider As Iprovider) As String _
    Implements IproviderOwner.GetBandDesc
        ' The combo position comes from record 1 of the provider's Band_t9k_cal field. Only the
        ' first two characters of that band's Display text are returned, or fewer if the text is
        ' shorter.
        Return Left$(_primaryTier.BandLimits.GetBandLimitsByComboBoxPosition(ByVal6(objProvider.Field("Band_t9k_cal").ValueLong(1))).Display, 2)
    End Function

    Private Function IproviderOwner_GetComboItemsByUIID(provider As Iprovider, uiid As String, recordNumber As Integer, comboItems As List(Of String)) As Boolean Implements IproviderOwner.GetComboItemsByUIID
        Return modComboItems.GetComboItemsByUIID(_primaryTier, provider, uiid, recordNumber, comboItems)
    End Function

    Sub ModifyComboItemsByUiid(provider As Iprovider, uiid As String, recordNumber As Integer, comboItems As ComboItems)
    End Sub

    Function GetRelationshipsByUiid(provider As Iprovider, foreignKeyUiid As String, foreignKeyRecordNumber As Integer) As IForeignKeyRelationship
        Return Nothing
    End Function

    Private Sub IproviderOwner_GetCurrentFrequencyRanges(ByRef RxMin As Integer, ByRef RxMax As Integer, ByRef TxMin As Integer, ByRef TxMax As Integer, ByRef Divisor As String) Implements IproviderOwner.GetCurrentFrequencyRanges
        ' The band is taken from record 1 of the current provider's Band_t9k_cal field.
        IProviderOwner_GetFrequencyRanges(ByVal6(_primaryTier.CurrentProvider.Field("Band_t9k_cal").ValueLong(1)), RxMin, RxMax, TxMin, TxMax, Divisor)
    End Sub
   
    ''' <summary>
    ''' Band indexes the band table directly. A value outside 0 to 12 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Sub IproviderOwner_GetFrequencyRanges(ByRef Band As Integer, ByRef RxMin As Integer, ByRef RxMax As Integer, ByRef TxMin As Integer, ByRef TxMax As Integer, ByRef Divisor As String) Implements IproviderOwner.GetFrequencyRanges
        Dim chanBandLimit As ChanBandLimits = _primaryTier.BandLimits.GetBandLimitsByComboBoxPosition(Band)

        RxMin = chanBandLimit.FreqMin
        RxMax = chanBandLimit.FreqMax

        ' Transmit uses the same limits as receive.
        TxMin = chanBandLimit.FreqMin
        TxMax = chanBandLimit.FreqMax

        Divisor = chanBandLimit.Divisor

    End Sub

    Private Sub IproviderOwner_Initialize(ByVal objTier As Itier, ByVal delegateTier As Itier) Implements IproviderOwner.Initialize
        ' Throws InvalidCastException if objTier does not implement ICalTier.
        _primaryTier = DirectCast(objTier, ICalTier)
    End Sub

    Private Function IproviderOwner_PostAddProcessing(ByVal provider As Iprovider, ByVal gridID As String) As Boolean Implements IproviderOwner.PostAddProcessing
        'No need to do anything
    End Function

    Private Function IproviderOwner_PostInsertProcessing(ByVal Provider As Iprovider, ByVal GridID As String, ByVal RecordNr As Integer) As Boolean Implements IproviderOwner.PostInsertProcessing
        'No need to do anything
    End Function

    Private Function IproviderOwner_PostDeleteProcessing(ByVal objProvider As Iprovider, ByVal strGridID As String, ByVal strUIID As String, ByVal lngDeletedRecordNr As Integer) As Boolean Implements IproviderOwner.PostDeleteProcessing
        'No need to do anything
    End Function

    Private Sub IproviderOwner_PostReadProcessing(ByVal Provider As Iprovider, ByVal TierName As String) Implements IproviderOwner.PostReadProcessing
        'No need to do anything
    End Sub

    ''' <summary>
    ''' Runs before every write, so the derived values stored with the data match the edited
    ''' calibration values.
    ''' </summary>
    Private Sub IproviderOwner_PreWriteProcessing(ByVal Provider As Iprovider, ByVal TierName As String) Implements IproviderOwner.PreWriteProcessing
        'Calculate tcxo sanity check value
        'CTXX 310 Instruct Cal Spec and Data Tiers to recalc sqrts
        modvalCalTCXO.SetVCXOSanityValue(_primaryTier)
        modCal.SetPwrLevelSqrts(_primaryTier)

    End Sub

    Private Function IproviderOwner_TransformFromUI(ByVal provider As Iprovider, ByVal field As IdbField, ByVal recordNumber As Integer) As Boolean Implements IproviderOwner.TransformFromUI
        Return modTransformFromUI.TransformFromUI(_primaryTier, provider, field, recordNumber)
    End Function

    Private Function IproviderOwner_TransformToUI(ByVal provider As Iprovider, ByVal field As IdbField, ByVal recordNumber As Integer) As Boolean Implements IproviderOwner.TransformToUI
        Return modTransformToUI.TransformToUI(_primaryTier, provider, field, recordNumber)
    End Function

    ''' <summary>
    ''' Record reordering is not supported, so these do nothing.
    ''' </summary>
    Public Sub MoveRecordUpByGridId(ByVal gridId As String, ByVal currentRow As Integer)
        
    End Sub
    Public Sub MoveRecordDownByGridId(ByVal gridId As String, ByVal currentRow As Integer)
        
    End Sub
End Class
