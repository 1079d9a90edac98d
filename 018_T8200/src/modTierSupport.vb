Option Strict On
Option Explicit On

Module modTierSupport
    Private _localTier As clsLocalTierSupport

    ''' <summary>
    ''' Created on first access. After ResetLocalTierSupport, the next access builds a new instance.
    ''' </summary>
    Public ReadOnly Property gobjLocalTier As clsLocalTierSupport
        Get
            If _localTier Is Nothing Then
                _localTier = New clsLocalTierSupport
            End If
            Return _localTier
        End Get
    End Property

    Friend Sub ResetLocalTierSupport()
        _localTier = Nothing
    End Sub
End Module
