Imports ADODB

' *******************************************************************************************
' * VB6StdDataFormat class
' *-----------------------------------------------------------------------------------------
' * See also %PROGRAM_FILES%\Common Files\Microsoft Shared\VBA\Vba6\VBALIB6.HLP
' *
' *-----------------------------------------------------------------------------------------
' * Conversion errors: 5
' *   - FormatEvent
' *   * IDataFormatDisp interface
' *     - SubFormatType property
' *     - LCID property
' *     - HaveTrueFalseNull property
' *******************************************************************************************

<VB6Object("StdFormat.StdDataFormat",
           TranslateEvents:="Format=FormatEvent6",
           IgnoreMembers:="SubFormatType,LCID,HaveTrueFalseNull")>
Public Class VB6StdDataFormat

    ''' <summary>
    ''' Changed is raised only for a real change while no COM object is attached; with one attached
    ''' it is relayed from the COM object's Changed event.
    ''' </summary>
    Public Event Changed As Events.VB6EventHandler
    Public Event FormatEvent6 As VB6StdDataFormatEventHandler
    Public Event UnFormat As VB6StdDataFormatEventHandler

    Dim m_Format As String = ""
    Dim m_FalseValue As Object = "False"
    Dim m_TrueValue As Object = "True"
    Dim m_NullValue As Object = ""
    Dim m_FirstDayOfWeek As StdFormat.FirstDayOfWeek = StdFormat.FirstDayOfWeek.fmtDayUseSystem
    Dim m_FirstWeekOfYear As StdFormat.FirstWeekOfYear = StdFormat.FirstWeekOfYear.fmtWeekUseSystem
    ''' <summary>
    ''' When set, the COM object owns every setting, and the fields only cache the values last read
    ''' from it.
    ''' </summary>
    Dim WithEvents m_InnerComObject As Global.StdFormat.StdDataFormatClass
    Dim m_Type As StdFormat.FormatType

    Public Property Format() As String
        Get
            ' Each read refreshes the field from the COM object, so values set on it directly are
            ' seen here.
            If (m_InnerComObject IsNot Nothing) Then m_Format = m_InnerComObject.Format
            Return m_Format
        End Get
        Set(ByVal value As String)
            ' The value goes through FixNullString before it is stored or compared.
            value = FixNullString(value)
            If (m_InnerComObject IsNot Nothing) Then
                m_InnerComObject.Format = value
            ElseIf (m_Format <> value) Then
                m_Format = value
                RaiseEvent Changed()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read-only here; without a COM object these keep their defaults "False", "True" and the empty
    ''' string.
    ''' </summary>
    Public ReadOnly Property FalseValue() As Object
        Get
            If (m_InnerComObject IsNot Nothing) Then m_FalseValue = m_InnerComObject.FalseValue
            Return m_FalseValue
        End Get
    End Property

    Public ReadOnly Property TrueValue() As Object
        Get
            If (m_InnerComObject IsNot Nothing) Then m_TrueValue = m_InnerComObject.TrueValue
            Return m_TrueValue
        End Get
    End Property

    Public ReadOnly Property NullValue() As Object
        Get
            If (m_InnerComObject IsNot Nothing) Then m_NullValue = m_InnerComObject.NullValue
            Return m_NullValue
        End Get
    End Property

    Public Property FirstDayOfWeek() As StdFormat.FirstDayOfWeek
        Get
            If (m_InnerComObject IsNot Nothing) Then m_FirstDayOfWeek = m_InnerComObject.FirstDayOfWeek
            Return m_FirstDayOfWeek
        End Get
        Set(ByVal value As StdFormat.FirstDayOfWeek)
            If (m_InnerComObject IsNot Nothing) Then
                m_InnerComObject.FirstDayOfWeek = value
            ElseIf (m_FirstDayOfWeek <> value) Then
                m_FirstDayOfWeek = value
                RaiseEvent Changed()
            End If
        End Set
    End Property

    Public Property FirstWeekOfYear() As StdFormat.FirstWeekOfYear
        Get
            If (m_InnerComObject IsNot Nothing) Then m_FirstWeekOfYear = m_InnerComObject.FirstWeekOfYear
            Return m_FirstWeekOfYear
        End Get
        Set(ByVal value As StdFormat.FirstWeekOfYear)
            If (m_InnerComObject IsNot Nothing) Then
                m_InnerComObject.FirstWeekOfYear = value
            ElseIf (m_FirstWeekOfYear <> value) Then
                m_FirstWeekOfYear = value
                RaiseEvent Changed()
            End If
        End Set
    End Property

    Public Property Type() As StdFormat.FormatType
        Get
            If (m_InnerComObject IsNot Nothing) Then m_Type = m_InnerComObject.Type
            Return m_Type
        End Get
        Set(ByVal value As StdFormat.FormatType)
            ' With a COM object the value is passed on unchecked; locally only four types are
            ' accepted, and any other new value throws.
            If (m_InnerComObject IsNot Nothing) Then
                m_InnerComObject.Type = value
            ElseIf (m_Type <> value) Then
                Select Case value
                    Case StdFormat.FormatType.fmtGeneral,
                         StdFormat.FormatType.fmtCustom,
                         StdFormat.FormatType.fmtCheckbox,
                         StdFormat.FormatType.fmtBoolean
                        m_Type = value
                        RaiseEvent Changed()

                    Case Else
                        Throw New Exception("Unsupported value for the Type property")
                End Select
            End If
        End Set
    End Property

    Public Function FormatValue(ByVal targetObject As Object, ByVal value As Object) As Object
        ' Nothing, DBNull and VB6Variant.Null all count as null.
        Dim isNullValue As Boolean = (value Is Nothing OrElse value.Equals(DBNull.Value) OrElse value.Equals(VB6Variant.Null))

        Select Case Type
            Case StdFormat.FormatType.fmtGeneral
            ' Unchanged
            Case StdFormat.FormatType.fmtCustom
                ' The custom pattern uses the current week settings, which may come from the COM
                ' object.
                value = VB6Methods.Format6(value, Me.Format, FirstDayOfWeek, FirstWeekOfYear)
            Case StdFormat.FormatType.fmtCheckbox
                If isNullValue Then
                    value = VBRUN.CheckBoxConstants.vbGrayed
                ElseIf value.Equals(False) OrElse value.Equals(0) Then
                    value = VBRUN.CheckBoxConstants.vbUnchecked
                Else
                    value = VBRUN.CheckBoxConstants.vbChecked
                End If
            Case StdFormat.FormatType.fmtBoolean
                If isNullValue Then
                    ' A Nothing replacement leaves the input value unchanged.
                    If (NullValue IsNot Nothing) Then value = NullValue
                ElseIf value.Equals(False) OrElse value.Equals(0) Then
                    If (FalseValue IsNot Nothing) Then value = FalseValue
                Else
                    If (TrueValue IsNot Nothing) Then value = TrueValue
                End If
        End Select

        ' Notify the change
        Dim args As New VB6StdDataValue(targetObject, value)
        ' Handlers may replace args.Value; the result is whatever the handlers leave there.
        RaiseEvent FormatEvent6(args)
        Return args.Value
    End Function

    Public Function UnformatValue(ByVal targetObject As Object, ByVal value As Object) As Object
        Dim isNullValue As Boolean = (value Is Nothing OrElse value.ToString = "")

        Select Case Type
            Case StdFormat.FormatType.fmtGeneral
            ' Unchanged
            Case StdFormat.FormatType.fmtCustom
            ' Unchanged
            Case StdFormat.FormatType.fmtCheckbox
                ' Nothing unformats to DBNull; otherwise only the CheckBoxConstants values match,
                ' so any other value unformats to True.
                If value Is Nothing OrElse value.Equals(VBRUN.CheckBoxConstants.vbGrayed) Then
                    value = DBNull.Value
                ElseIf value.Equals(VBRUN.CheckBoxConstants.vbUnchecked) Then
                    value = False
                Else
                    value = True
                End If
            Case StdFormat.FormatType.fmtBoolean
                ' NullValue is tested first, so when NullValue and FalseValue are equal the result
                ' is DBNull; any unmatched value becomes True.
                If value Is Nothing OrElse (NullValue IsNot Nothing AndAlso NullValue.Equals(value)) Then
                    value = DBNull.Value
                ElseIf FalseValue IsNot Nothing AndAlso FalseValue.Equals(value) Then
                    value = False
                Else
                    value = True
                End If
        End Select

        ' Notify the change
        Dim args As New VB6StdDataValue(targetObject, value)
        RaiseEvent UnFormat(args)
        Return args.Value
    End Function

    ''' <summary>
    ''' Attaching a COM object redirects all later reads and writes to it; the cached fields aren't
    ''' copied to it.
    ''' </summary>
    Public Property InnerComObject() As Global.StdFormat.StdDataFormatClass
        Get
            Return m_InnerComObject
        End Get
        Set(ByVal value As Global.StdFormat.StdDataFormatClass)
            m_InnerComObject = value
        End Set
    End Property

    Private Sub m_InnerComObject_Changed() Handles m_InnerComObject.Changed
        RaiseEvent Changed()
    End Sub

    Public Shared Function ConvertToFieldType(ByVal value As Object, ByVal fld As [Field]) As Object
        Return value
    End Function

    Public Shared Widening Operator CType(ByVal [var] As VB6Variant) As VB6StdDataFormat
        Return VB6Variant.ConvertToType(Of VB6StdDataFormat)([var])
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6StdDataFormat) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6StdDataFormat)(obj)
    End Operator

End Class
