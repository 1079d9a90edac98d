Imports System.Runtime.InteropServices

' *******************************************************************************************
' * VB6FixedString
' *-----------------------------------------------------------------------------------------
' * Fixed length string.
' *-----------------------------------------------------------------------------------------
' * Warning: this class doesn't directly support string comparison; you should explicitly
' * convert the VB6FixedString object to String, so reference equality semantics is
' * avoided and regular string comparison is used instead.
' * FixedString1 = FixedString2  'NO
' * FixedString1 = FixedString2.ToString   'OK
' *
' *-----------------------------------------------------------------------------------------
' * Conversion errors: 
' *   - none;
' *   - note: conversion error for user defined type FixedString fields
' *******************************************************************************************

Public Class VB6FixedString
    Implements IVB6FixedString

    ''' <summary>
    ''' After any assignment Buffer holds exactly BufferSize characters, padded with spaces or null
    ''' characters.
    ''' </summary>
    Private Buffer As String
    Private BufferSize As Integer

    ''' <summary>
    ''' A new string starts as size null characters, e.g. size 4 holds four vbNullChar.
    ''' </summary>
    Public Sub New(ByVal size As Integer)
        BufferSize = size
        Buffer = GetEmptyBuffer(size)
    End Sub

    <DispId(0)>
    Public Property Value() As String Implements IVB6FixedString.Value
        Get
            ' Buffer is already full length, so no padding is added and the stored spaces or nulls
            ' come back as they are.
            Return Truncate(Buffer, BufferSize, vbNullChar)
        End Get
        Set(ByVal value As String)
            ' stored string is padded/truncated to fixed length
            Buffer = Truncate(value, BufferSize)
        End Set
    End Property

    ''' <summary>
    ''' For example, size 5 holding "ab" plus three spaces returns "ab" plus three nulls; TrimEnd
    ''' removes whitespace, not null characters.
    ''' </summary>
    Public Property ValueAsciiZ() As String Implements IVB6FixedString.ValueAsciiZ
        Get
            ' the AsciiZ value: remove trailing blanks, then pad with zeros
            Return Truncate(Buffer.TrimEnd(), BufferSize, vbNullChar)
        End Get
        Set(ByVal value As String)
            ' stored string is padded/truncated to fixed length
            Buffer = Truncate(value, BufferSize, vbNullChar)
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return Value
    End Function

    ''' <summary>
    ''' string1 must not be Nothing, because reading its Value throws.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal string1 As VB6FixedString) As String
        Return string1.Value
    End Operator

    Public Shared Function GetEmptyBuffer(ByVal size As Integer) As String
        Return New String(vbNullChar, size)
    End Function

    ''' <summary>
    ''' Always returns exactly size characters: Nothing becomes all padChar, longer input is cut and
    ''' shorter input is padded; a negative size throws.
    ''' </summary>
    Public Shared Function Truncate(ByVal value As String, ByVal size As Integer, Optional ByVal padChar As Char = " "c) As String
        If value Is Nothing Then
            Return New String(padChar, size)
        ElseIf value.Length > size Then
            Return value.Remove(size)
        Else
            Return value.PadRight(size, padChar)
        End If
    End Function

    ''' <summary>
    ''' Trailing blanks are dropped before null padding, e.g. "ab " with size 4 gives "ab" plus two
    ''' nulls.
    ''' </summary>
    Public Shared Function MakeAsciiZ(ByVal value As String, ByVal size As Integer) As String
        Return Truncate(FixNullString(value).TrimEnd(), size, vbNullChar)
    End Function

    Public Shared Widening Operator CType(ByVal [var] As VB6Variant) As VB6FixedString
        Return VB6Variant.ConvertToType(Of VB6FixedString)([var])
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6FixedString) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6FixedString)(obj)
    End Operator

End Class
