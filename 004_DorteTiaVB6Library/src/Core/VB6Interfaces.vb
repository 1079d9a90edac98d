''' <summary>
''' A control or component that migrated code reaches by name and control-array index.
''' </summary>
Public Interface IVB6Component
    Property Name() As String
    ReadOnly Property Index() As Short
    ReadOnly Property Parent() As Object
End Interface

''' <summary>
''' A visible control of this library.
''' </summary>
Public Interface IVB6Control
    Inherits IVB6Component
End Interface

''' <summary>
''' A form, user control or other top-level container: it owns the Controls collection and the
''' components (timers, menus, lightweight controls) that aren't Windows Forms controls.
''' </summary>
Public Interface IVB6ComponentContainer
    ReadOnly Property Controls6() As VB6ControlCollection
    ReadOnly Property Components6() As List(Of Object)
    ''' <summary>
    ''' The container that disposes the form's components.
    ''' </summary>
    ReadOnly Property ComponentsNET() As System.ComponentModel.IContainer
    ''' <summary>
    ''' The lightweight controls that the container paints, in Components6 order; set to Nothing
    ''' to have the list rebuilt.
    ''' </summary>
    Property LightweightControls() As List(Of VB6LightweightControl)
    Sub Invalidate()
End Interface

''' <summary>
''' A control that can hold other controls (frame, picture box, panel).
''' </summary>
Public Interface IVB6ControlContainer
    ''' <summary>
    ''' Converts a horizontal coordinate in the container's scale (twips) to pixels.
    ''' </summary>
    Function ToPixelsX(ByVal x As Single) As Integer
    Function ToPixelsY(ByVal y As Single) As Integer
End Interface

''' <summary>
''' A control that copies its own settings when a new control-array element is created from it.
''' </summary>
Public Interface IVB6CopyProperties
    Sub CopyFrom(ByVal source As Object)
End Interface

''' <summary>
''' A control whose children aren't in its Controls collection.
''' </summary>
Public Interface IVB6HasChildControls
    Function GetContainedControls() As IEnumerable(Of Object)
End Interface

''' <summary>
''' A component that isn't a Windows Forms control, and so knows its form explicitly.
''' </summary>
Public Interface IVB6HasParentForm
    Property ParentForm() As IVB6ComponentContainer
End Interface

Public Interface IVB6FixedString
    Property Value() As String
    Property ValueAsciiZ() As String
End Interface

''' <summary>
''' An array whose lower bounds need not be zero.
''' </summary>
Public Interface IVB6Array
    Function LBound(Optional ByVal rank As Integer = 1) As Integer
    Function UBound(Optional ByVal rank As Integer = 1) As Integer
    Sub Clear()
    Function Clone(ByVal deepCloning As Boolean) As Object
End Interface
