Imports System.ComponentModel
Imports DorteTia.VB6Library.Events
Imports MSMAPI

''' <summary>
''' This has the same wrapper shape as VB6MAPIMessages: Left and Top are ignored, and each member
''' forwards to the COM session object.
''' </summary>
<VB6Object("MSMAPI.MAPISession", IgnoreMembers:="Left|Top", TypeLibrary:="MSMAPI", DependsOnAssemblies:="MSMapi.dll"), _
ToolboxItem(True)> _
Public Class VB6MAPISession
  Inherits VB6Component

#Region " Control declaration "

  Private Control As MSMAPI.MAPISession

  Public Sub New()

    ' Construction throws a COMException if the MAPISession class is not registered.
    Control = New MAPISessionClass
  End Sub

  <Category("Behavior"), _
      DefaultValue(True)> _
  Public Property DownLoadMail() As Boolean
    Get
      Return Control.DownLoadMail
    End Get
    Set(ByVal Value As Boolean)
      Control.DownLoadMail = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue(True)> _
  Public Property LogonUI() As Boolean
    Get
      Return Control.LogonUI
    End Get
    Set(ByVal Value As Boolean)
      Control.LogonUI = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue(False)> _
  Public Property NewSession() As Boolean
    Get
      Return Control.NewSession
    End Get
    Set(ByVal Value As Boolean)
      Control.NewSession = Value
    End Set
  End Property

  ''' <summary>
  ''' Any non-empty password set in the property grid differs from this empty default. It is
  ''' not serialized into the designer-generated code.
  ''' </summary>
  <Category("Behavior"), _
      DefaultValue(""), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property Password() As String
    Get
      Return Control.Password
    End Get
    Set(ByVal Value As String)
      Control.Password = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue("")> _
  Public Property UserName() As String
    Get
      Return Control.UserName
    End Get
    Set(ByVal Value As String)
      Control.UserName = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property Action() As Short
    Get
      Return Control.Action
    End Get
    Set(ByVal Value As Short)
      Control.Action = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property SessionID() As Integer
    Get
      Return Control.SessionID
    End Get
    Set(ByVal Value As Integer)
      Control.SessionID = Value
    End Set
  End Property

  Public Sub AboutBox( _
)
    Control.AboutBox()
  End Sub

  Public Sub SignOff()
    Control.SignOff()
  End Sub

  Public Sub SignOn()
    Control.SignOn()
  End Sub

#End Region

  ''' <summary>
  ''' These conversions are implicit in both directions, as for the other wrappers.
  ''' </summary>
  Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6MAPISession
    Return VB6Variant.ConvertToType(Of VB6MAPISession)(var)
  End Operator

  Public Shared Widening Operator CType(ByVal obj As VB6MAPISession) As VB6Variant
    Return VB6Variant.ConvertFromType(Of VB6MAPISession)(obj)
  End Operator

End Class
