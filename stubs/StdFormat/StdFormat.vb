' Stand-in for the StdFormat interop assembly (Microsoft Data Formatting Object Library, the
' StdDataFormat COM class), which no registry serves. It keeps the settings that
' 004_DorteTiaVB6Library's VB6StdDataFormat reads and writes on an attached object, and raises
' Changed when one of them changes.
Namespace StdFormat

    Public Enum FirstDayOfWeek
        fmtDayUseSystem = 0
    End Enum

    Public Enum FirstWeekOfYear
        fmtWeekUseSystem = 0
    End Enum

    Public Enum FormatType
        fmtGeneral = 0
    End Enum

    Public Class StdDataFormatClass
        Public Event Changed()

        Private m_Format As String = ""
        Private m_FalseValue As Object = "False"
        Private m_TrueValue As Object = "True"
        Private m_NullValue As Object = ""
        Private m_FirstDayOfWeek As FirstDayOfWeek
        Private m_FirstWeekOfYear As FirstWeekOfYear
        Private m_Type As FormatType

        Public Property Format As String
            Get
                Return m_Format
            End Get
            Set(ByVal value As String)
                SetValue(m_Format, value)
            End Set
        End Property

        Public Property FalseValue As Object
            Get
                Return m_FalseValue
            End Get
            Set(ByVal value As Object)
                SetValue(m_FalseValue, value)
            End Set
        End Property

        Public Property TrueValue As Object
            Get
                Return m_TrueValue
            End Get
            Set(ByVal value As Object)
                SetValue(m_TrueValue, value)
            End Set
        End Property

        Public Property NullValue As Object
            Get
                Return m_NullValue
            End Get
            Set(ByVal value As Object)
                SetValue(m_NullValue, value)
            End Set
        End Property

        Public Property FirstDayOfWeek As FirstDayOfWeek
            Get
                Return m_FirstDayOfWeek
            End Get
            Set(ByVal value As FirstDayOfWeek)
                SetValue(m_FirstDayOfWeek, value)
            End Set
        End Property

        Public Property FirstWeekOfYear As FirstWeekOfYear
            Get
                Return m_FirstWeekOfYear
            End Get
            Set(ByVal value As FirstWeekOfYear)
                SetValue(m_FirstWeekOfYear, value)
            End Set
        End Property

        Public Property Type As FormatType
            Get
                Return m_Type
            End Get
            Set(ByVal value As FormatType)
                SetValue(m_Type, value)
            End Set
        End Property

        Private Sub SetValue(Of T)(ByRef field As T, ByVal value As T)
            If Object.Equals(field, value) Then Return
            field = value
            RaiseEvent Changed()
        End Sub
    End Class

End Namespace
