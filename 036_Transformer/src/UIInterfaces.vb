' The contracts between the screens of the user interface and their fields. The engine calls none
' of them: the screens' controls implement them and the screens' enabler drives them. Members that
' name a class of the user interface itself (its control wrapper, its XML writer, its own event
' argument classes) are not declared here, as this library is below it.

''' <summary>
''' The enabler of a screen: it loads the screen's fields from the engine and checks them.
''' </summary>
Public Interface Ienabler
    Sub ForceSaveToCurrentField()
    Function HelpContextID() As String
    Sub InitialiseFields(Optional recordNumber As Integer = -1)
    ReadOnly Property OKToLeaveForm As Boolean
    Function ValidateForm(closingForm As Boolean) As Boolean
End Interface

''' <summary>
''' A field of a screen, bound to one UIID and record.
''' </summary>
Public Interface Ifield
    Event Change As EventHandler(Of EventArgs)
    Event Clicked As EventHandler(Of EventArgs)
    Event DisplayUiid As EventHandler(Of EventArgs(Of String()))
    Event Escape As EventHandler(Of EventArgs)

    Sub Copy()
    Sub Cut()
    Sub Delete()
    Sub Paste()
    Sub SelectAll()
    Function GetEditOperations() As eEditFlags
    Function GetEnabled() As Boolean
    Function GetHelpID() As Integer
    Function GetName() As String
    Function GetNavigatorStream() As Integer
    Function GetRecordNr() As Integer
    Function GetTextValue() As String
    Function GetUIID() As String
    Property GetUIIDNotFound As Boolean
    Function GetValue() As Object
    Function GetVisible() As Boolean
    Sub SetDisabled()
    Sub SetEnabled()
    Sub SetFocus()
    Sub SetHelpID(helpId As Integer)
    Sub SetInvisible()
    Sub SetName(newName As String)
    Sub SetRecordNumber(newRecordNumber As Integer)
    Sub SetUIID(uiid As String)
    Sub SetUIWidth(uiWidth As Integer)
    Sub SetValue(newValue As Object)
End Interface

''' <summary>
''' A grid field: its columns are UIIDs, its rows the records of their item.
''' </summary>
Public Interface Igrid
    Event SelectedRowChanged As EventHandler(Of EventArgs(Of Integer))
    Event AddRecord As EventHandler(Of EventArgs)
    Event SortColumnByUIID As EventHandler(Of EventArgs(Of String))

    Sub AppendRow(newRow As DataRow, enabledDisabledStates As List(Of List(Of Boolean)))
    Sub InsertRow(newRow As DataRow, enabledDisabledStates As List(Of List(Of Boolean)), recordNumber As Integer)
    Function GetEnableByCellCollection() As Boolean()
    Function GetGridID() As String
    Function GetUIIDList() As String
    Function Rebind() As Boolean
    Sub SetColumnDisabled(uiid As String)
    Sub SetColumnEnabled(uiid As String)
    Sub SetColumns()
    Sub SetEnabledDisabledState(arrEnabledDisabledState As List(Of List(Of Boolean)))
    Sub SetEnabledDisabledState(arrEnabledDisabledState As List(Of List(Of Boolean)), recordNumber As Integer)
    Sub SetSelectedRow(rowNumber As Integer)
    Sub SetValue(uiid As String, recordNumber As Integer, value As Object)
End Interface

''' <summary>
''' A navigator: it picks the record (Position) of the guide UIID that the fields below it show.
''' </summary>
Public Interface Inavigator
    Event PositionChanged As EventHandler(Of EventArgs(Of String))
    Event ValidateForm As EventHandler(Of System.ComponentModel.CancelEventArgs)

    ReadOnly Property GridID As String
    ReadOnly Property GuideUIID As String
    WriteOnly Property GuideValue As String
    ReadOnly Property NavigatorStream As Integer
    Property Position As Integer
    ReadOnly Property StoragePositionUIID As String
    ReadOnly Property SubNavigator As String
    Sub SetPositionAndUpdateDropDown(lngPosition As Integer)
    Sub UpdateDropDownLabel()
End Interface

''' <summary>
''' A tree of check boxes over the records of its UIIDs.
''' </summary>
Public Interface Itree
    Property UiidProperty(strUIID As String) As Boolean
    Property UiidValue(strUIID As String, lngRec As Integer) As Object
    ReadOnly Property UiidList As String
    Sub LoadTree()
End Interface

''' <summary>
''' A screen: its controls, the field that has the focus, its enabler and help topic.
''' </summary>
Public Interface Iusrfrm
    ReadOnly Property ActiveFieldControl As Ifield
    ReadOnly Property Controls As Control.ControlCollection
    Function Enabler() As Ienabler
    ReadOnly Property HelpId As String
End Interface

''' <summary>
''' A control that the printed report of a screen shows.
''' </summary>
Public Interface IXMLReportable
    ReadOnly Property ProcessChildren As Boolean
End Interface

''' <summary>
''' A drop-down field.
''' </summary>
Public Interface IComboField
    Event SelectionChangeCommitted As EventHandler(Of EventArgs)
    Property Enabled As Boolean
    Property Text As String
    Property LabelWidthFactor As Double
End Interface

Public Interface ILabelWidth
    Property LabelWidthFactor As Double
End Interface

Public Interface IEnabled
    Property Enabled As Boolean
End Interface

Public Interface ICaption
    Property Caption As String
End Interface

''' <summary>
''' The steps of a calibration, shown one at a time.
''' </summary>
Public Interface ICalInstructions
    ReadOnly Property InstructionSetId As String
    WriteOnly Property Instructions As IEnumerable(Of String)
    Property GoToStepNumber As Integer
End Interface
