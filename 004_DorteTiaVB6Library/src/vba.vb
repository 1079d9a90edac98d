Option Strict Off
Option Explicit On

Public Class VBA
    Inherits System.Object

    Public Enum VbCalendar
        vbCalGreg = 0
        vbCalHijri = 1
    End Enum

    ''' <summary>
    ''' Paired names share values 0 to 8; converting a number back yields only one name.
    ''' </summary>
    Public Enum VbIMEStatus
        vbIMENoOp = 0
        vbIMEModeNoControl = 0
        vbIMEOn = 1
        vbIMEModeOn = 1
        vbIMEOff = 2
        vbIMEModeOff = 2
        vbIMEDisable = 3
        vbIMEModeDisable = 3
        vbIMEHiragana = 4
        vbIMEModeHiragana = 4
        vbIMEKatakanaDbl = 5
        vbIMEModeKatakana = 5
        vbIMEKatakanaSng = 6
        vbIMEModeKatakanaHalf = 6
        vbIMEAlphaDbl = 7
        vbIMEModeAlphaFull = 7
        vbIMEAlphaSng = 8
        vbIMEModeAlpha = 8
        vbIMEModeHangulFull = 9
        vbIMEModeHangul = 10
    End Enum

    ''' <summary>
    ''' vbProperCase, 3, equals vbUpperCase Or vbLowerCase; only values from vbWide up are separate
    ''' bits.
    ''' </summary>
    Public Enum VbStrConv
        vbUpperCase = 1
        vbLowerCase = 2
        vbProperCase = 3
        vbWide = 4
        vbNarrow = 8
        vbKatakana = 16
        vbHiragana = 32
        vbUnicode = 64
        vbFromUnicode = 128
    End Enum
End Class
