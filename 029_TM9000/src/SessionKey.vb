Option Strict On
Option Explicit On

''' <summary>
''' Key serial and profile record are set only in the constructor. Equals and GetHashCode are not
''' overridden, so two instances with equal values compare as different.
''' </summary>
Public Class SessionKey

    ' The key will be a KeySerial and profile record
    Private _keySerial As UInt32
    Private _profileRecord As Integer

    Public Sub New(keySerial As UInt32, profileRecord As Integer)
        _keySerial = keySerial
        _profileRecord = profileRecord
    End Sub

    Public ReadOnly Property KeySerial As UInt32
        Get
            Return _keySerial
        End Get
    End Property

    Public ReadOnly Property ProfileRecord As Integer
        Get
            Return _profileRecord
        End Get
    End Property

End Class
