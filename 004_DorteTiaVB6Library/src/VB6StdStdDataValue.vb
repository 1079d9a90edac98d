''' <summary>
''' Argument passed to the Format and UnFormat handlers; Value is the default member, so handlers
''' can read and replace it directly.
''' </summary>
<VB6Object("StdFormat.StdDataValue", DefaultMember:="Value")>
Public Class VB6StdDataValue

    Private m_Value As Object
    Private m_TargetObject As Object

    ''' <summary>
    ''' Friend, so only the library creates it when it raises those events.
    ''' </summary>
    Friend Sub New(ByVal targetObject As Object, ByVal value As Object)
        Me.TargetObject = targetObject
        Me.Value = value
    End Sub

    ''' <summary>
    ''' What a handler stores here is returned by FormatValue or UnformatValue without conversion.
    ''' </summary>
    Public Property Value() As Object
        Get
            Return m_Value
        End Get
        Set(ByVal value As Object)
            m_Value = value
        End Set
    End Property

    ''' <summary>
    ''' The object given to FormatValue or UnformatValue, passed through unchanged.
    ''' </summary>
    Public Property TargetObject() As Object
        Get
            Return m_TargetObject
        End Get
        Set(ByVal value As Object)
            m_TargetObject = value
        End Set
    End Property

    Public Shared Widening Operator CType(ByVal [var] As VB6Variant) As VB6StdDataValue
        Return VB6Variant.ConvertToType(Of VB6StdDataValue)([var])
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6StdDataValue) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6StdDataValue)(obj)
    End Operator

End Class

' *******************************************************************************************
' * VB6StdDataFormats
' *-----------------------------------------------------------------------------------------
' * Collection of VB6StdDataFormat objects; it resembles that one of VB6, but consider it
' * as a read-only collection.
' *-----------------------------------------------------------------------------------------
' * Conversion errors: 1
' *   - SubFormatType property (see StdFormat.dll for details)
' *******************************************************************************************

<VB6Object("StdFormat.StdDataFormats", DefaultMember:="Item")>
Public Class VB6StdDataFormats
    Implements IEnumerable

    ''' <summary>
    ''' Stored 0-based; Add and Item take 1-based indexes.
    ''' </summary>
    Private formats As New List(Of VB6StdDataFormat)

    Public Sub Add(ByVal dataFormat As VB6StdDataFormat, Optional ByVal index As Integer = -1)
        ' -1 appends; any other index inserts at that 1-based position, e.g. 1 inserts at the
        ' front and Count+1 appends, while 0 or a larger index throws.
        If index.Equals(-1) Then formats.Add(dataFormat) Else formats.Insert(index - 1, dataFormat)
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return formats.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As VB6StdDataFormat
        Get
            ' Item(1) is the first format; 0 or an index above Count throws
            ' ArgumentOutOfRangeException.
            Return formats(index - 1)
        End Get
    End Property

    ''' <summary>
    ''' Enumerates in list order; adding a format during enumeration makes the next step throw.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return formats.GetEnumerator()
    End Function

    Public Shared Widening Operator CType(ByVal [var] As VB6Variant) As VB6StdDataFormats
        Return VB6Variant.ConvertToType(Of VB6StdDataFormats)([var])
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6StdDataFormats) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6StdDataFormats)(obj)
    End Operator

End Class
