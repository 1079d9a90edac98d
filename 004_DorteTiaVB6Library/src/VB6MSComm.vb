Imports System.ComponentModel
Imports DorteTia.VB6Library.Events
Imports MSCommLib

''' <summary>
''' DefaultEvent makes a designer double-click create an OnComm handler. CommPort is named as the
''' default member only in the attribute; this class declares no Default property.
''' </summary>
<VB6Object("MSCommLib.MSComm", DefaultMember:="CommPort", IgnoreMembers:="Left|Top", TypeLibrary:="MSCommLib", DependsOnAssemblies:="MSCommLib.dll"), _
ToolboxItem(True), _
DefaultEvent("OnComm")> _
Public Class VB6MSComm
  Inherits VB6Component

#Region " Control declaration "

  ''' <summary>
  ''' WithEvents is required for the Handles clause on Control_OnComm. Assigning a new object to
  ''' this field moves that handler to the new object automatically.
  ''' </summary>
  Private WithEvents Control As MSCommLib.MSComm

  Public Sub New()

    ' Construction throws a COMException when the MSComm class is not registered.
    Control = New MSCommLib.MSCommClass
  End Sub

  <Category("Behavior"), _
      DefaultValue(True)> _
  Public Property DTREnable() As Boolean
    Get
      Return Control.DTREnable
    End Get
    Set(ByVal Value As Boolean)
      Control.DTREnable = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue(False)> _
  Public Property EOFEnable() As Boolean
    Get
      Return Control.EOFEnable
    End Get
    Set(ByVal Value As Boolean)
      Control.EOFEnable = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue(False)> _
  Public Property NullDiscard() As Boolean
    Get
      Return Control.NullDiscard
    End Get
    Set(ByVal Value As Boolean)
      Control.NullDiscard = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue(False)> _
  Public Property RTSEnable() As Boolean
    Get
      Return Control.RTSEnable
    End Get
    Set(ByVal Value As Boolean)
      Control.RTSEnable = Value
    End Set
  End Property

  ''' <summary>
  ''' The default is typed as Int16 to match the Short property. A boxed Integer would never equal
  ''' the property value, so the designer would always serialize it.
  ''' </summary>
  <Category("Behavior"), _
      DefaultValue(CType(1, System.Int16))> _
  Public Property CommPort() As Short
    Get
      Return Control.CommPort
    End Get
    Set(ByVal Value As Short)
      Control.CommPort = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue(GetType(HandshakeConstants), "0")> _
  Public Property Handshaking() As HandshakeConstants
    Get
      Return Control.Handshaking
    End Get
    Set(ByVal Value As HandshakeConstants)
      Control.Handshaking = Value
    End Set
  End Property

  ''' <summary>
  ''' Short caps the buffer size at 32767, so larger sizes cannot be set through this wrapper. The
  ''' defaults are 1024 for input and 512 for output.
  ''' </summary>
  <Category("Behavior"), _
      DefaultValue(CType(1024, Short))> _
  Public Property InBufferSize() As Short
    Get
      Return Control.InBufferSize
    End Get
    Set(ByVal Value As Short)
      Control.InBufferSize = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue(CType(0, Short))> _
  Public Property InputLen() As Short
    Get
      Return Control.InputLen
    End Get
    Set(ByVal Value As Short)
      Control.InputLen = Value
    End Set
  End Property

  ''' <summary>
  ''' The Type-plus-string form converts "0" through the enum's converter, giving the member with
  ''' value 0. This lets the default compare equal to an enum-typed property value.
  ''' </summary>
  <Category("Behavior"), _
      DefaultValue(GetType(InputModeConstants), "0")> _
  Public Property InputMode() As InputModeConstants
    Get
      Return Control.InputMode
    End Get
    Set(ByVal Value As InputModeConstants)
      Control.InputMode = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue(CType(512, System.Int16))> _
  Public Property OutBufferSize() As Short
    Get
      Return Control.OutBufferSize
    End Get
    Set(ByVal Value As Short)
      Control.OutBufferSize = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue("?")> _
  Public Property ParityReplace() As String
    Get
      Return Control.ParityReplace
    End Get
    Set(ByVal Value As String)
      Control.ParityReplace = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue(CType(0, System.Int16))> _
  Public Property RThreshold() As Short
    Get
      Return Control.RThreshold
    End Get
    Set(ByVal Value As Short)
      Control.RThreshold = Value
    End Set
  End Property

  ''' <summary>
  ''' The default is compared as an exact string. A value such as "9600,N,8,1" differs from it only
  ''' by case and is still serialized.
  ''' </summary>
  <Category("Behavior"), _
      DefaultValue("9600,n,8,1")> _
  Public Property Settings() As String
    Get
      Return Control.Settings
    End Get
    Set(ByVal Value As String)
      Control.Settings = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue(CType(0, System.Int16))> _
  Public Property SThreshold() As Short
    Get
      Return Control.SThreshold
    End Get
    Set(ByVal Value As Short)
      Control.SThreshold = Value
    End Set
  End Property


  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property Break() As Boolean
    Get
      Return Control.Break
    End Get
    Set(ByVal Value As Boolean)
      Control.Break = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property CDHolding() As Boolean
    Get
      Return Control.CDHolding
    End Get
    Set(ByVal Value As Boolean)
      Control.CDHolding = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property CTSHolding() As Boolean
    Get
      Return Control.CTSHolding
    End Get
    Set(ByVal Value As Boolean)
      Control.CTSHolding = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property DSRHolding() As Boolean
    Get
      Return Control.DSRHolding
    End Get
    Set(ByVal Value As Boolean)
      Control.DSRHolding = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property CommEvent() As Short
    Get
      Return Control.CommEvent
    End Get
    Set(ByVal Value As Short)
      Control.CommEvent = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property CommID() As Integer
    Get
      Return Control.CommID
    End Get
    Set(ByVal Value As Integer)
      Control.CommID = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property InBufferCount() As Short
    Get
      Return Control.InBufferCount
    End Get
    Set(ByVal Value As Short)
      Control.InBufferCount = Value
    End Set
  End Property

  ''' <summary>
  ''' The value is passed through untouched in both directions. Its runtime type is whatever the COM
  ''' property returns or accepts.
  ''' </summary>
  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property Input() As Object
    Get
      Return Control.Input
    End Get
    Set(ByVal Value As Object)
      Control.Input = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property OutBufferCount() As Short
    Get
      Return Control.OutBufferCount
    End Get
    Set(ByVal Value As Short)
      Control.OutBufferCount = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property Output() As Object
    Get
      Return Control.Output
    End Get
    Set(ByVal Value As Object)
      Control.Output = Value
    End Set
  End Property

  ''' <summary>
  ''' PortOpen is never serialized, so designer code never opens the port. Code must set PortOpen to
  ''' True at runtime.
  ''' </summary>
  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property PortOpen() As Boolean
    Get
      Return Control.PortOpen
    End Get
    Set(ByVal Value As Boolean)
      Control.PortOpen = Value
    End Set
  End Property

  ''' <summary>
  ''' This property is also hidden from IntelliSense unless advanced members are shown. It can still
  ''' be used from code.
  ''' </summary>
  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
      EditorBrowsable(EditorBrowsableState.Advanced)> _
  Public Property CDTimeout() As Integer
    Get
      Return Control.CDTimeout
    End Get
    Set(ByVal Value As Integer)
      Control.CDTimeout = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
      EditorBrowsable(EditorBrowsableState.Advanced)> _
  Public Property CTSTimeout() As Integer
    Get
      Return Control.CTSTimeout
    End Get
    Set(ByVal Value As Integer)
      Control.CTSTimeout = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
      EditorBrowsable(EditorBrowsableState.Advanced)> _
  Public Property DSRTimeout() As Integer
    Get
      Return Control.DSRTimeout
    End Get
    Set(ByVal Value As Integer)
      Control.DSRTimeout = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
      EditorBrowsable(EditorBrowsableState.Advanced)> _
  Public Property Interval() As Integer
    Get
      Return Control.Interval
    End Get
    Set(ByVal Value As Integer)
      Control.Interval = Value
    End Set
  End Property


  Public Sub AboutBox( _
)
    Control.AboutBox()
  End Sub

#End Region

#Region " Events "

  Public Event OnComm As VB6EventHandler


#End Region

#Region " Event dispatchers "

  Private Sub Control_OnComm() Handles Control.OnComm
    ' The event is named here by the string "OnComm", which must stay equal to the event declared
    ' above if either is renamed. The sender passed is this wrapper, not the COM object.
    VB6EventDispatcher.Raise(Me, "OnComm")
  End Sub

#End Region

#Region " VB6 Extensions "

  ''' <summary>
  ''' These are implicit conversions to and from VB6Variant, as in the other wrappers.
  ''' </summary>
  Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6MSComm
    Return VB6Variant.ConvertToType(Of VB6MSComm)(var)
  End Operator

  Public Shared Widening Operator CType(ByVal obj As VB6MSComm) As VB6Variant
    Return VB6Variant.ConvertFromType(Of VB6MSComm)(obj)
  End Operator

#End Region

End Class
