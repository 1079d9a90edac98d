Imports System.ComponentModel
Imports DorteTia.VB6Library.Events
Imports MSMAPI

''' <summary>
''' Left and Top are listed in IgnoreMembers, and this class defines no properties by those names.
''' Every other member below forwards one to one to the COM object.
''' </summary>
<VB6Object("MSMAPI.MAPIMessages", IgnoreMembers:="Left|Top", TypeLibrary:="MSMAPI", DependsOnAssemblies:="MSMapi.dll"), _
ToolboxItem(True)> _
Public Class VB6MAPIMessages
  Inherits VB6Component

#Region " Control declaration "

  ''' <summary>
  ''' This field is the only state the wrapper holds. Every property reads and writes this object
  ''' directly, so nothing is cached and each get returns the COM object's current value.
  ''' </summary>
  Private Control As MSMAPI.MAPIMessages

  Public Sub New()

    ' The COM class is created here, so construction throws a COMException when MAPIMessages is
    ' not registered on the machine. That includes construction by the designer.
    Control = New MAPIMessagesClass
  End Sub

  ''' <summary>
  ''' Empty string is the default. Only a non-empty caption is written to designer code, and
  ''' resetting the property in the grid sets it back to empty.
  ''' </summary>
  <Category("Behavior"), _
      DefaultValue("")> _
  Public Property AddressCaption() As String
    Get
      Return Control.AddressCaption
    End Get
    Set(ByVal Value As String)
      Control.AddressCaption = Value
    End Set
  End Property

  ''' <summary>
  ''' The default is boxed as Short to match the property type. DefaultValueAttribute compares with
  ''' Equals, and a boxed Integer 1 never equals a boxed Short 1, so a plain 1 would make the
  ''' designer always serialize the value.
  ''' </summary>
  <Category("Behavior"), _
      DefaultValue(CShort(1))> _
  Public Property AddressEditFieldCount() As Short
    Get
      Return Control.AddressEditFieldCount
    End Get
    Set(ByVal Value As Short)
      Control.AddressEditFieldCount = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue("")> _
  Public Property AddressLabel() As String
    Get
      Return Control.AddressLabel
    End Get
    Set(ByVal Value As String)
      Control.AddressLabel = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue(False)> _
  Public Property AddressModifiable() As Boolean
    Get
      Return Control.AddressModifiable
    End Get
    Set(ByVal Value As Boolean)
      Control.AddressModifiable = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue(False)> _
  Public Property AddressResolveUI() As Boolean
    Get
      Return Control.AddressResolveUI
    End Get
    Set(ByVal Value As Boolean)
      Control.AddressResolveUI = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue("")> _
  Public Property FetchMsgType() As String
    Get
      Return Control.FetchMsgType
    End Get
    Set(ByVal Value As String)
      Control.FetchMsgType = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue(False)> _
  Public Property FetchSorted() As Boolean
    Get
      Return Control.FetchSorted
    End Get
    Set(ByVal Value As Boolean)
      Control.FetchSorted = Value
    End Set
  End Property

  <Category("Behavior"), _
      DefaultValue(False)> _
  Public Property FetchUnreadOnly() As Boolean
    Get
      Return Control.FetchUnreadOnly
    End Get
    Set(ByVal Value As Boolean)
      Control.FetchUnreadOnly = Value
    End Set
  End Property


  ''' <summary>
  ''' This property is runtime-only: it is hidden from the property grid and never written to
  ''' designer code. Its value therefore comes only from code that runs, never from the form file.
  ''' The same holds for every property marked this way below.
  ''' </summary>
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
  Public Property AttachmentCount() As Integer
    Get
      Return Control.AttachmentCount
    End Get
    Set(ByVal Value As Integer)
      Control.AttachmentCount = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property AttachmentIndex() As Integer
    Get
      Return Control.AttachmentIndex
    End Get
    Set(ByVal Value As Integer)
      Control.AttachmentIndex = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property AttachmentName() As String
    Get
      Return Control.AttachmentName
    End Get
    Set(ByVal Value As String)
      Control.AttachmentName = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property AttachmentPathName() As String
    Get
      Return Control.AttachmentPathName
    End Get
    Set(ByVal Value As String)
      Control.AttachmentPathName = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property AttachmentPosition() As Integer
    Get
      Return Control.AttachmentPosition
    End Get
    Set(ByVal Value As Integer)
      Control.AttachmentPosition = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property AttachmentType() As Short
    Get
      Return Control.AttachmentType
    End Get
    Set(ByVal Value As Short)
      Control.AttachmentType = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property MsgConversationID() As String
    Get
      Return Control.MsgConversationID
    End Get
    Set(ByVal Value As String)
      Control.MsgConversationID = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property MsgCount() As Integer
    Get
      Return Control.MsgCount
    End Get
    Set(ByVal Value As Integer)
      Control.MsgCount = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property MsgDateReceived() As String
    Get
      Return Control.MsgDateReceived
    End Get
    Set(ByVal Value As String)
      Control.MsgDateReceived = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property MsgID() As String
    Get
      Return Control.MsgID
    End Get
    Set(ByVal Value As String)
      Control.MsgID = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property MsgIndex() As Integer
    Get
      Return Control.MsgIndex
    End Get
    Set(ByVal Value As Integer)
      Control.MsgIndex = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property MsgNoteText() As String
    Get
      Return Control.MsgNoteText
    End Get
    Set(ByVal Value As String)
      Control.MsgNoteText = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property MsgOrigAddress() As String
    Get
      Return Control.MsgOrigAddress
    End Get
    Set(ByVal Value As String)
      Control.MsgOrigAddress = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property MsgOrigDisplayName() As String
    Get
      Return Control.MsgOrigDisplayName
    End Get
    Set(ByVal Value As String)
      Control.MsgOrigDisplayName = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property MsgRead() As Boolean
    Get
      Return Control.MsgRead
    End Get
    Set(ByVal Value As Boolean)
      Control.MsgRead = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property MsgReceiptRequested() As Boolean
    Get
      Return Control.MsgReceiptRequested
    End Get
    Set(ByVal Value As Boolean)
      Control.MsgReceiptRequested = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property MsgSent() As Boolean
    Get
      Return Control.MsgSent
    End Get
    Set(ByVal Value As Boolean)
      Control.MsgSent = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property MsgSubject() As String
    Get
      Return Control.MsgSubject
    End Get
    Set(ByVal Value As String)
      Control.MsgSubject = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property MsgType() As String
    Get
      Return Control.MsgType
    End Get
    Set(ByVal Value As String)
      Control.MsgType = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property RecipAddress() As String
    Get
      Return Control.RecipAddress
    End Get
    Set(ByVal Value As String)
      Control.RecipAddress = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property RecipCount() As Integer
    Get
      Return Control.RecipCount
    End Get
    Set(ByVal Value As Integer)
      Control.RecipCount = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property RecipDisplayName() As String
    Get
      Return Control.RecipDisplayName
    End Get
    Set(ByVal Value As String)
      Control.RecipDisplayName = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property RecipIndex() As Integer
    Get
      Return Control.RecipIndex
    End Get
    Set(ByVal Value As Integer)
      Control.RecipIndex = Value
    End Set
  End Property

  <Browsable(False), _
      DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property RecipType() As Short
    Get
      Return Control.RecipType
    End Get
    Set(ByVal Value As Short)
      Control.RecipType = Value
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

  Public Sub Compose()
    Control.Compose()
  End Sub

  Public Sub Copy()
    Control.Copy()
  End Sub

  ''' <summary>
  ''' Nothing means the argument was omitted, so it is swapped for Missing.Value, which COM interop
  ''' passes as an omitted optional argument. Nothing itself would arrive as an empty variant, which
  ''' counts as a supplied value. As a result, a caller cannot pass an empty variant explicitly.
  ''' Send and Show below follow the same rule.
  ''' </summary>
  Public Sub Delete(Optional ByVal vObj As Object = Nothing)
    If vObj Is Nothing Then vObj = System.Reflection.Missing.Value
    CType(Control, IMapiMessages).Delete(vObj)
  End Sub

  Public Sub Fetch()
    Control.Fetch()
  End Sub

  Public Sub Forward()
    Control.Forward()
  End Sub

  Public Sub Reply()
    Control.Reply()
  End Sub

  Public Sub ReplyAll()
    Control.ReplyAll()
  End Sub

  Public Sub ResolveName()
    Control.ResolveName()
  End Sub

  Public Sub Save()
    Control.Save()
  End Sub

  Public Sub Send(Optional ByVal vDialog As Object = Nothing)
    If vDialog Is Nothing Then vDialog = System.Reflection.Missing.Value
    CType(Control, IMapiMessages).Send(vDialog)
  End Sub

  Public Sub Show(Optional ByVal vDetails As Object = Nothing)
    If vDetails Is Nothing Then vDetails = System.Reflection.Missing.Value
    CType(Control, IMapiMessages).Show(vDetails)
  End Sub

#End Region

  ''' <summary>
  ''' This operator is Widening, so a VB6Variant converts to this type implicitly, without CType,
  ''' even under Option Strict On. The conversion work is left to ConvertToType.
  ''' </summary>
  Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6MAPIMessages
    Return VB6Variant.ConvertToType(Of VB6MAPIMessages)(var)
  End Operator

  ''' <summary>
  ''' This is the reverse direction and is also implicit, so the wrapper can be assigned wherever a
  ''' VB6Variant is expected.
  ''' </summary>
  Public Shared Widening Operator CType(ByVal obj As VB6MAPIMessages) As VB6Variant
    Return VB6Variant.ConvertFromType(Of VB6MAPIMessages)(obj)
  End Operator

End Class
