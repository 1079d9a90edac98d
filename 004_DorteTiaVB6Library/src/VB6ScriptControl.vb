Imports System.ComponentModel
Imports MSScriptControl
Imports DorteTia.VB6Library.Events

''' <summary>
''' TranslateEvents renames the engine's Error and Timeout events to ErrorEvent6 and TimeoutEvent6.
''' This keeps them apart from the Error property and the Timeout property.
''' </summary>
<ToolboxItem(True)> _
<DefaultEvent("ErrorEvent6")> _
<VB6Object("MSScriptControlCtl.ScriptControl", _
           AlternateName:="MSScriptControl.ScriptControl.1", _
           TranslateEvents:="Error=ErrorEvent6,Timeout=TimeoutEvent6", _
           DefaultPropertyValues:="Language=VBScript", _
           DependsOnAssemblies:="MSScriptControl.dll", _
           TypeLibrary:="MSScriptControl", TypeLibraryNamespace:="MSScriptControl", _
           IgnoreMembers:="Left|Top", _
           DefaultMember:="_AboutBox")> _
Public Class VB6ScriptControl
    Inherits VB6Component

    ''' <summary>
    ''' The field is declared as the ScriptControl interface so WithEvents can bind the Error and
    ''' Timeout handlers below.
    ''' </summary>
    Private WithEvents Control As ScriptControl = New ScriptControlClass

#Region "Properties"
    <DefaultValue(True)> _
    Public Property AllowUI() As Boolean
        Get
            Return Control.AllowUI
        End Get
        Set(ByVal Value As Boolean)
            Control.AllowUI = Value
        End Set
    End Property

    ''' <summary>
    ''' The default VBScript comes from DefaultPropertyValues in the VB6Object attribute, not from a
    ''' DefaultValue here.
    ''' </summary>
    Public Property Language() As String
        Get
            Return Control.Language
        End Get
        Set(ByVal Value As String)
            Control.Language = Value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue only guides designer serialization. It does not set the engine's timeout.
    ''' </summary>
    <DefaultValue(10000)> _
    Public Property Timeout() As Integer
        Get
            ' The cast to IScriptControl selects the Timeout property, because ScriptControl also
            ' exposes a Timeout event of the same name. The value is in milliseconds, so 10000 is
            ' 10 seconds.
            Return DirectCast(Control, IScriptControl).Timeout
        End Get
        Set(ByVal Value As Integer)
            DirectCast(Control, IScriptControl).Timeout = Value
        End Set
    End Property

    <DefaultValue(False)> _
    Public Property UseSafeSubset() As Boolean
        Get
            Return Control.UseSafeSubset
        End Get
        Set(ByVal Value As Boolean)
            Control.UseSafeSubset = Value
        End Set
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property CodeObject() As Object
        Get
            Return Control.CodeObject
        End Get
    End Property

    <Browsable(False)> _
      <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
      Public Property SitehWnd() As Integer
        Get
            Return Control.SitehWnd
        End Get
        Set(ByVal Value As Integer)
            Control.SitehWnd = Value
        End Set
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property State() As ScriptControlStates
        Get
            Return Control.State
        End Get
        Set(ByVal Value As ScriptControlStates)
            Control.State = Value
        End Set
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property [Error]() As MSScriptControl.Error
        Get
            ' The cast selects the Error property rather than the Error event of the same name.
            Return DirectCast(Control, IScriptControl).Error
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Modules() As MSScriptControl.Modules
        Get
            Return Control.Modules
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Procedures() As MSScriptControl.Procedures
        Get
            Return Control.Procedures
        End Get
    End Property
#End Region

#Region "Method"
    Public Sub _AboutBox()
        Control._AboutBox()
    End Sub

    Public Sub AddCode(ByVal code As String)
        Control.AddCode(code)
    End Sub

    Public Sub AddObject(ByVal name As String, ByVal obj As Object, Optional ByVal AddMembers As Boolean = False)
        DirectCast(Control, IScriptControl).AddObject(name, obj, AddMembers)
    End Sub

    Public Function Eval(ByVal Expression As String) As Object
        Return Control.Eval(Expression)
    End Function

    Public Sub ExecuteStatement(ByVal Statement As String)
        Control.ExecuteStatement(Statement)
    End Sub

    Public Sub Reset()
        Control.Reset()
    End Sub

    Public Function Run(ByVal procedureName As String, ByVal ParamArray parameters() As Object) As Object
        ' The ParamArray is forwarded as a single array. A call with no extra arguments passes an
        ' empty array.
        Return DirectCast(Control, IScriptControl).Run(procedureName, parameters)
    End Function
#End Region

#Region "Events"
    Public Event ErrorEvent6 As VB6EventHandler

    Private Sub Control_Error() Handles Control.Error
        ' The legacy event name "Error" is passed, not ErrorEvent6, matching the TranslateEvents
        ' mapping.
        VB6EventDispatcher.Raise(Me, "Error")
    End Sub

    Public Event TimeoutEvent6 As VB6EventHandler

    Private Sub Control_Timeout() Handles Control.Timeout
        VB6EventDispatcher.Raise(Me, "Timeout")
    End Sub
#End Region

#Region "Conversion Operators"
    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6ScriptControl
        Return VB6Variant.ConvertToType(Of VB6ScriptControl)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6ScriptControl) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6ScriptControl)(obj)
    End Operator
#End Region

End Class
