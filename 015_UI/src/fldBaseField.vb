Option Strict On
Option Explicit On


Imports System.Xml
Imports System.Windows.Forms
Imports Garteno.Utilities

Namespace UI
''' <summary>
''' Base for calibration fields. Most Ifield members are overridable no-ops or return fixed defaults
''' (False, 0, Nothing, eEditFlags.eNONE), so a derived field answers an interface call only once it
''' overrides that member.
''' </summary>
Public Class fldBaseField
    Implements Ifield

    Private _id As String = String.Empty
    ''' <summary>
    ''' A name that identifies this control 
    ''' </summary>
    <System.ComponentModel.DefaultValue("")> _
    Public Property ID() As String
        Get
            Return _id
        End Get
        Set(ByVal Value As String)
            _id = Value
        End Set
    End Property

#Region "RecordNumber"
    ''' <summary>
    ''' Defaults to 1, not 0.
    ''' </summary>
    Private _recordNumber As Integer = 1
    ''' <summary>
    ''' Numbers if multiple items in a class are used
    ''' </summary>
    <System.ComponentModel.DefaultValue(1)> _
    Public Property RecordNumber() As Integer
        Get
            Return _recordNumber
        End Get
        Set(ByVal Value As Integer)
            _recordNumber = Value
        End Set
    End Property
#End Region

#Region "Caption"
    ''' <summary>
    ''' Descriptive text for the control. 
    ''' </summary>
    <System.ComponentModel.DefaultValue("Undefined")> _
    Public Overridable Property Caption As String
        Get
            ' The base always reports "Undefined" and discards any assigned value, so
            ' Ifield.SetName has no effect and Ifield.GetName returns this text unless a derived
            ' class overrides Caption.
            Return "Undefined"
        End Get
        Set(ByVal Value As String)
        End Set
    End Property
#End Region

#Region "Events"
    Friend Event Clicked As EventHandler(Of EventArgs)
    Friend Event DisplayUiid As EventHandler(Of Garteno.Utilities.EventArgs(Of String()))
    Friend Event ManualValidate As EventHandler(Of Ifield.ManualValidateEventArgs)
    Friend Event Escape As EventHandler(Of EventArgs)
    Public Event Change As EventHandler(Of EventArgs)
#End Region

#Region "Constructors"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' PrepareContextMenu is overridable and runs from this constructor, before a derived
        ' class's constructor body, so an override must not rely on state the derived constructor
        ' sets.
        Me.ContextMenu = PrepareContextMenu()
        ' If an override returns Nothing, the control has no context menu and no Popup handler is
        ' attached.
        If Me.ContextMenu IsNot Nothing Then AddHandler Me.ContextMenu.Popup, AddressOf ContextMenuPopupEventHandler

    End Sub

#End Region

#Region "Protected functions"
    ''' <summary>
    ''' enables <<Ctrl>><Left>click to display identifier information for the field.
    ''' </summary>
    ''' <param name="sender">the source of the click event</param>
    ''' <param name="e">the mouse click event arguments</param>
    Protected Overridable Sub ClickEventHandler(ByVal sender As System.Object, ByVal e As MouseEventArgs)
        ' Exact comparison: Ctrl held together with Shift or Alt does not count.
        If e.Button = MouseButtons.Left AndAlso Control.ModifierKeys = Keys.Control Then
            ' The payload order is Caption, then ID.
            OnDisplayUiid(Me, New Garteno.Utilities.EventArgs(Of String())(New String() {Me.Caption, Me.ID}))
        End If
    End Sub

    ''' <summary>
    ''' DisplayUiid is raised only where a derived class overrides this to call
    ''' RaiseDisplayUiidEvent.
    ''' </summary>
    Protected Overridable Sub OnDisplayUiid(ByVal sender As Object, ByVal eventArgs As Garteno.Utilities.EventArgs(Of String()))
        ' base class no-op
    End Sub

    ''' <summary>
    ''' Visual Basic allows RaiseEvent only in the declaring class, so derived classes raise Clicked
    ''' through this method.
    ''' </summary>
    Protected Sub RaiseClicked()
        RaiseEvent Clicked(Me, EventArgs.Empty)
    End Sub


    ''' <summary>
    ''' Creates the default Context Menu (containing Cut, Copy and Paste) and returns it.
    ''' The raison d'etre of this sub is to ensure that when the menu pops up, 
    ''' the clipboard options are enabled only if they are appropriate.
    ''' It can also be used to add additional items to the context menu.
    ''' </summary>
    Protected Overridable Function PrepareContextMenu() As ContextMenu
        ' The menu starts with no items, and the base UpdateClipboardMenuItems adds none.
        Dim cm As ContextMenu = New ContextMenu()
        UpdateClipboardMenuItems(cm)
        Return cm
    End Function

    ''' <summary>
    ''' enables the various controls to enable the Cut, Copy, Paste and Delete options as appropriate
    ''' </summary>
    ''' <param name="menu"></param>
    ''' <returns>returns the menu passed in</returns>
    Protected Overridable Function UpdateClipboardMenuItems(ByRef menu As System.Windows.Forms.ContextMenu) As System.Windows.Forms.ContextMenu
        ' Runs once when the menu is built and again on every popup. On popup only changes made to
        ' the passed menu take effect, because the handler keeps the returned reference in a local
        ' and never attaches it to the control.
        Return menu
    End Function

    Protected Overridable Sub ContextMenuPopupEventHandler(ByVal sender As Object, ByVal e As EventArgs)
        ' A Popup from any other sender type is ignored.
        Dim menu As ContextMenu = TryCast(sender, ContextMenu)
        If Not menu Is Nothing Then
            menu = UpdateClipboardMenuItems(menu)
        End If
    End Sub

    ''' <summary>
    ''' Creates a <code>tabIndex</code> attribute and adds it to the node passed in.
    ''' The idea here is to record the <code>Me.TabIndex</code> into the XML
    ''' </summary>
    ''' <param name="node">a child of which node will be the tab order</param>
    Protected Sub AddTabIndexAttribute(ByVal node As System.Xml.XmlNode)
        ' The attribute is named "index" and holds TabIndex as a decimal string. node must be an
        ' element within a document, because OwnerDocument is Nothing for an XmlDocument itself
        ' and Attributes is Nothing for non-element nodes.
        Dim TabIndex As XmlAttribute = node.OwnerDocument.CreateAttribute("index")
        TabIndex.Value = Me.TabIndex.ToString()
        ' Appending an attribute whose name is already present replaces it, so calling this twice
        ' leaves one attribute.
        node.Attributes.Append(TabIndex)
    End Sub

    Protected Sub AddEnabledAttribute(ByVal node As XmlNode)
        Dim enabledNode As XmlAttribute = node.OwnerDocument.CreateAttribute("enabled")
        ' Going through the interface picks up a derived override of Ifield_GetEnabled. The base
        ' writes "False".
        enabledNode.Value = CType(Me, Ifield).GetEnabled.ToString
        node.Attributes.Append(enabledNode)
    End Sub

#End Region

#Region "Interface implementation"
#Region "Ifield"
    Private _uiidNotfound As Boolean


    ''' <summary>
    ''' This control's Dispose disposes this item and clears it, so the control owns whatever item
    ''' is assigned through Ifield.WrapperCtrlItem.
    ''' </summary>
    Protected mobjWrapperCtrlItem As clsControlItem
    '*************************************************************
    '* Implementation of the Ifield Interface
    '*************************************************************
    ''' <summary>
    ''' indicates whether the UIID passed is not found in the UIID Collection
    ''' </summary>
    ''' <value><c>True</c> if the UIID passed is not found</value>
    ''' <returns>the settings of a private variable as described in the <see cref="Value">Set</see> statement</returns>
    Private Property GetUIIDNotFound() As Boolean Implements Ifield.GetUIIDNotFound
        <System.Diagnostics.DebuggerStepThrough()> Get
            Return _uiidNotfound
        End Get
        <System.Diagnostics.DebuggerStepThrough()> Set(ByVal Value As Boolean)
            _uiidNotfound = Value
        End Set
    End Property

    ''' <summary>
    ''' Select the complete text in the control
    ''' </summary>
    ''' <remarks>
    ''' This only applies to those fields which contain text. eg fldTextbox
    ''' </remarks>
    Friend Overridable Sub Ifield_SelectAll() Implements Ifield.SelectAll

    End Sub

    ''' <summary>
    ''' setHelpID sets the Help ID for the control. eg fldBaseField which automaticly contains the number
    ''' </summary>
    ''' <param name="HelpID">The help ID leading three digits are the field number</param>
    ''' <remarks>
    ''' Currently only UI.fldBaseField contains this
    ''' The others might use it on the display, but the may not currently.
    ''' </remarks>
    Friend Overridable Sub Ifield_SetHelpID(ByVal HelpID As Integer) Implements Ifield.SetHelpID
        ' The value is only stored here. It stays 0 until this is called.
        _helpId = HelpID
    End Sub

    Private _helpId As Integer
    Friend Overridable Function Ifield_GetHelpID() As Integer Implements Ifield.GetHelpID
        Return _helpId
    End Function

    ''' <summary>
    ''' Sets the control width
    ''' </summary>
    ''' <param name="Width">The new width of this control (in pixels)</param>
    Friend Overridable Sub Ifield_SetUIWidth(ByRef Width As Integer) Implements Ifield.SetUIWidth

    End Sub


    ''' <summary>
    ''' Findout what operations can be performed on this field.
    ''' </summary>
    ''' <returns>An long that represents the various style flags</returns>
    ''' <remarks>
    ''' Most fields contain numbers and therefore are <b>Non editable</b>
    ''' Only those fields that display a text string and are editable should have style options
    '''
    ''' </remarks>
    Friend Overridable Function Ifield_GetEditOperations() As eEditFlags Implements Ifield.GetEditOperations
        Return eEditFlags.eNONE
    End Function

    Friend Overridable Sub Ifield_Copy() Implements Ifield.Copy

    End Sub

    Friend Overridable Sub Ifield_Cut() Implements Ifield.Cut

    End Sub

    Friend Overridable Sub Ifield_Delete() Implements Ifield.Delete

    End Sub

    Friend Overridable Sub Ifield_Paste() Implements Ifield.Paste

    End Sub

    Friend Overridable Function Ifield_GetNavigatorStream() As Integer Implements Ifield.GetNavigatorStream
        Return 0
    End Function

    ''' <summary>
    ''' Same reason as RaiseClicked: lets derived classes raise DisplayUiid, which they cannot raise
    ''' directly.
    ''' </summary>
    Friend Sub RaiseDisplayUiidEvent(ByVal sender As System.Object, ByVal e As Garteno.Utilities.EventArgs(Of System.String()))
        RaiseEvent DisplayUiid(sender, e)
    End Sub

    ''' <summary>
    ''' Triggers up the 'Manually Validate' event in the parent object for further action
    ''' </summary>
    ''' <param name="sender">
    ''' The reference to the control raising the event
    ''' </param>
    ''' <param name="e">
    ''' A single argument (fldValueEventArgs) reporting the calibration value requested from the control
    ''' </param>
    ''' <remarks>This event only occurs when a field has been manually edited</remarks>
    ''' <seealso>Event ManualValidate</seealso>
    Friend Sub RaiseManualValidateEvent(ByVal sender As System.Object, ByVal e As Ifield.ManualValidateEventArgs)
        RaiseEvent ManualValidate(sender, e)
    End Sub

    Friend Overridable Function Ifield_GetEnabled() As Boolean Implements Ifield.GetEnabled
        ' The base reports the field as disabled.
        Return False
    End Function


    <System.Diagnostics.DebuggerStepThrough()> Friend Overridable Function Ifield_GetName() As String Implements Ifield.GetName
        ' again this seems to be dodgey -  if we ask for a name*, 
        ' but not use it to store anything we should expect to obrain the same value
        Return Caption
    End Function
    <System.Diagnostics.DebuggerStepThrough()> Friend Overridable Function Ifield_GetRecordNr() As Integer Implements Ifield.GetRecordNr
        Return RecordNumber
    End Function

    <System.Diagnostics.DebuggerStepThrough()> Friend Overridable Function Ifield_GetUIID() As String Implements Ifield.GetUIID
        Return ID
    End Function

    Friend Overridable Function Ifield_GetValue() As Object Implements Ifield.GetValue
        Return Nothing
    End Function

    Friend Overridable Function Ifield_GetTextValue() As String Implements Ifield.GetTextValue
        Return Convert.ToString(Ifield_GetValue())
    End Function

    Friend Overridable Function Ifield_GetVisible() As Boolean Implements Ifield.GetVisible
        Return False
    End Function

    Friend Overridable Sub Ifield_SetDisabled() Implements Ifield.SetDisabled

    End Sub

    Friend Overridable Sub Ifield_SetEnabled() Implements Ifield.SetEnabled

    End Sub

    Friend Overridable Sub Ifield_SetFocus() Implements Ifield.SetFocus

    End Sub

    Friend Overridable Sub Ifield_SetInvisible() Implements Ifield.SetInvisible

    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub Ifield_SetName(ByRef Name As String) Implements Ifield.SetName
        ' this seems to be dodgey -  if we set a name*, but not store it yet, to the control itself, 
        ' can we not expect it to be different to the instance that is stored?  - similarly, SetValue and GetValue
        Caption = Name
    End Sub

    ''' <summary>
    ''' The private implementations here are reachable only through an Ifield reference.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub Ifield_SetRecordNumber(ByRef lngNewRecordNumber As Integer) Implements Ifield.SetRecordNumber
        RecordNumber = lngNewRecordNumber
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub Ifield_SetUIID(ByRef UIID As String) Implements Ifield.SetUIID
        ID = UIID
    End Sub

    Friend Overridable Sub Ifield_SetValue(ByRef Value As Object) Implements Ifield.SetValue

    End Sub


    ''' <summary>
    ''' Holds the reference to the WrapperCtrlItem for this control.
    ''' </summary>
    Private Property WrapperCtrlItem() As clsControlItem Implements Ifield.WrapperCtrlItem
        Get
            ' Backs Ifield.WrapperCtrlItem. The property is private, so other code reaches it only
            ' through an Ifield reference.
            Return mobjWrapperCtrlItem
        End Get
        Set(value As clsControlItem)
            mobjWrapperCtrlItem = value
        End Set
    End Property
#End Region
#End Region

#Region "ChangeEvent"
    ''' <summary>
    ''' True means no Change event is currently being raised.
    ''' </summary>
    Private _protectMultipleChangeEvents As Boolean = True
    ''' <summary>
    ''' Raises the Escape Event
    ''' </summary>
    ''' <remarks>
    ''' The reasons why all event triggering code should be intercepted by an item in the base class
    ''' are: 
    ''' <list>
    ''' <item>The code in one place</item>
    ''' <item>SRS code remains invisible to the developer writing code in derived classes</item>
    ''' <item>Raising of some events may be susequently disabled (don't SRS when ...)</item>
    ''' <item>Raising of some events may result in a different event being raised</item>
    ''' <item>The raising of an implementation specific event may be a requirement for a later release</item>
    ''' </list>
    ''' </remarks>
    Protected Sub OnEscape()
        RaiseEvent Escape(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Raises the Change Event
    ''' </summary>
    ''' <remarks>
    ''' The reasons why all event triggering code should be intercepted by an item in the base class
    ''' are: 
    ''' <list>
    ''' <item>The code in one place</item>
    ''' <item>SRS code remains invisible to the developer writing code in derived classes</item>
    ''' <item>Raising of some events may be susequently disabled (don't SRS when ...)</item>
    ''' <item>Raising of some events may result in a different event being raised</item>
    ''' <item>The raising of an implementation specific event may be a requirement for a later release</item>
    ''' </list>
    ''' </remarks>
    Protected Sub OnChange()
        ' Guards re-entry: if a Change handler triggers OnChange again, the nested call raises
        ' nothing.
        If _protectMultipleChangeEvents Then
            _protectMultipleChangeEvents = False
            ' If a handler throws, the flag stays False and this control raises no further Change
            ' events.
            RaiseEvent Change(Me, EventArgs.Empty)
            _protectMultipleChangeEvents = True
        End If
    End Sub
#End Region

End Class
End Namespace
