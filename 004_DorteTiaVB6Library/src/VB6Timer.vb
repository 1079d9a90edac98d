Imports System.ComponentModel

<ToolboxItem(True), _
 DefaultEvent("Timer"), _
 VB6Object("VB.Timer", DefaultPropertyValues:="Interval=0", DefaultMember:="Enabled", IgnoreMembers:="Left|Top")> _
Public Class VB6Timer
    Inherits System.Windows.Forms.Timer
    Implements IVB6Component, IVB6HasParentForm

    Public Sub New(ByVal container As IContainer)
        MyBase.New(container)
    End Sub

    ' *********************************************
    '  Public Properties
    ' *********************************************
    <Browsable(False), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overloads ReadOnly Property NetObject() As System.Windows.Forms.Timer
        Get
            Return Me
        End Get
    End Property

    Private m_Name As String = ""
    <Browsable(False), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property Name() As String Implements IVB6Component.Name
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property

    <Browsable(False), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Index() As Short Implements IVB6Component.Index
        Get
            ' Computed on every read rather than stored.
            Return VB6Utils.GetControlIndex(Me)
        End Get
    End Property

    Private m_Parent As Object
    <Browsable(False), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property Parent() As Object Implements IVB6Component.Parent
        Get
            Return m_Parent
        End Get
    End Property

    <Browsable(False)> _
    Public Property ParentForm() As IVB6ComponentContainer Implements IVB6HasParentForm.ParentForm
        Get
            Return m_Parent
        End Get
        Set(ByVal Value As IVB6ComponentContainer)
            m_Parent = VB6Utils.SetParentForm(Me, Value)
        End Set
    End Property
    <ParenthesizePropertyName(True)> _
    Public Property Name6() As String
        Get
            Return Name
        End Get
        Set(ByVal Value As String)
            Name = Value
        End Set
    End Property
    Private m_Interval As Integer = 0
    <DefaultValue(0), _
     Category("Behavior"), _
     Localizable(True)> _
    Public Shadows Property Interval() As Integer
        Get
            Return m_Interval
        End Get
        Set(ByVal Value As Integer)
            m_Interval = Value
            SetIntervalEnabled()
        End Set
    End Property
    Private m_Enabled As Boolean = True
    <DefaultValue(True), Category("Behavior"), Localizable(True)> _
     Public Overloads Property Enabled() As Boolean
        Get
            ' Reports the requested state, which stays True with Interval 0 even though the base
            ' timer is not running.
            Return m_Enabled
        End Get
        Set(ByVal Value As Boolean)
            m_Enabled = Value
            SetIntervalEnabled()
        End Set
    End Property
    ''' <summary>
    ''' Interval 0 means stopped, so the base timer is disabled and never given 0, since a Windows
    ''' Forms Timer rejects intervals below 1. The base interval is set only when the timer is both
    ''' nonzero and enabled.
    ''' </summary>
    Private Sub SetIntervalEnabled()
        If m_Interval = 0 OrElse Not m_Enabled Then
            MyBase.Enabled = False
        Else
            MyBase.Interval = m_Interval
            MyBase.Enabled = m_Enabled
        End If
    End Sub

    Public Event Timer As DorteTia.VB6Library.Events.VB6EventHandler

    ' *********************************************
    '  Protected Methods
    ' *********************************************
    Private IgnoreTimerEvents As Boolean
    Protected Overrides Sub OnTick(ByVal e As System.EventArgs)
        ' The base Tick event is raised on every tick, before and regardless of the guard below.
        MyBase.OnTick(e)
        ' A tick arriving while the Timer event is still being handled, for example through a
        ' nested message loop, is dropped, not queued.
        If IgnoreTimerEvents Then Exit Sub
        Try
            IgnoreTimerEvents = True
            DorteTia.VB6Library.Events.VB6EventDispatcher.Raise(Me, "Timer")
        Finally
            ' Cleared in Finally so an exception from a handler does not silence later ticks.
            IgnoreTimerEvents = False
        End Try
    End Sub

    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6Timer
        Return VB6Variant.ConvertToType(Of VB6Timer)(var)
    End Operator
    Public Shared Widening Operator CType(ByVal obj As VB6Timer) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6Timer)(obj)
    End Operator
End Class
