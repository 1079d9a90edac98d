''' <summary>
''' Tests and conversions of VB6 Variant values, whether they come as a VB6Variant or as a plain
''' .NET value (Nothing standing for Empty, DBNull for Null).
''' </summary>
Public Module VB6VariantMethods

    ''' <summary>
    ''' VB6's Null.
    ''' </summary>
    Public ReadOnly Null6 As Object = DBNull.Value

    ''' <summary>
    ''' The value that an optional Variant parameter receives when the caller omits it.
    ''' </summary>
    Private Const MissingValue As String = "(Missing Value)" & vbVerticalTab & vbFormFeed

    Public Function CVar6(ByVal value As Object) As VB6Variant
        Return New VB6Variant(value)
    End Function

    ''' <summary>
    ''' The value a VB6Variant holds; any other value as it is.
    ''' </summary>
    Public Function GetVB6VariantValue(ByVal value As Object) As Object
        If TypeOf value Is VB6Variant Then Return DirectCast(value, VB6Variant).Value
        Return value
    End Function

    Public Function IsNull6(ByVal value As Object) As Boolean
        If TypeOf value Is VB6Variant Then Return DirectCast(value, VB6Variant).IsNull
        Return TypeOf value Is DBNull
    End Function

    Public Function IsEmpty6(ByVal value As Object) As Boolean
        If TypeOf value Is VB6Variant Then Return DirectCast(value, VB6Variant).IsEmpty
        Return value Is Nothing
    End Function

    Public Function IsMissing6(ByVal value As Object) As Boolean
        If TypeOf value Is VB6Variant Then Return DirectCast(value, VB6Variant).IsMissing
        Return MissingValue.Equals(value)
    End Function

    ''' <summary>
    ''' True for an object reference: neither Empty, nor Null, a string, a number, a date or an
    ''' array.
    ''' </summary>
    Public Function IsObject6(ByVal value As Object) As Boolean
        If TypeOf value Is VB6Variant Then Return DirectCast(value, VB6Variant).VarType = VariantType.Object
        Return value IsNot Nothing AndAlso Not (TypeOf value Is String OrElse TypeOf value Is ValueType OrElse TypeOf value Is DBNull OrElse TypeOf value Is Array)
    End Function

    ''' <summary>
    ''' Turns the value of an omitted optional parameter into a Missing Variant, so that
    ''' IsMissing6 and the Variant conversions see it as VB6 does.
    ''' </summary>
    Public Sub FixOptionalParameter6(ByRef value As Object)
        If TypeOf value IsNot VB6Variant AndAlso IsMissing6(value) Then value = New VB6Variant(value)
    End Sub

    ''' <summary>
    ''' The default member of an object; values that aren't objects as they are.
    ''' </summary>
    Public Function GetDefaultMemberIfObject(ByVal value As Object) As Object
        If IsObject6(value) Then Return VB6SpecialMethods.GetDefaultMember6(value)
        Return value
    End Function

End Module
