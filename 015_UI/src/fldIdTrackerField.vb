Imports System.ComponentModel
Imports System.Linq
Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports Transformer

Namespace UI
Partial Class fldIdTrackerField
    Inherits fldComboField

    ''' <summary>
    ''' Items with an empty value are listed under this none text instead.
    ''' </summary>
    Private ReadOnly _noneString As String = Resources.Info_None

    <DefaultValue(False)>
    Public Property Editable As Boolean
        Get
            Return Combo1.DropDownStyle = ComboBoxStyle.DropDown
        End Get
        Set(value As Boolean)
            Combo1.DropDownStyle = If(value, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
        End Set
    End Property

    Public Sub New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Read the current control value from the processor and update the combo.
    ''' </summary>
    Protected Overrides Sub OnComboEnter()
        Dim value As String
        value = TransformerInterface.GetValueByUIID(ID, Ifield_GetRecordNr()).ToString
        UpdateComboItems(value)
    End Sub

    Protected Overridable Function GetComboItems() As ComboItems
        Dim combo_items As New ComboItems

        If TransformerInterface.GetComboItemsByUIID(ID, Ifield_GetRecordNr, combo_items, ComboItemsType.items) Then
            Return combo_items
        End If
        ' Nothing when the processor gives no items for this field; UpdateComboItems then lists
        ' only the current value.
        Return Nothing
    End Function


    Private Function ReplaceNullWithNone(input As String) As String
        If Not String.IsNullOrEmpty(input) Then
            Return input
        Else
            Return _noneString
        End If
    End Function

    ''' <summary>
    ''' Rebuild the combo's items, add the value if it is missing and select it.
    ''' </summary>
    ''' <param name="value">the value to be shown in the combo</param>
    ''' <remarks></remarks>
    Private Sub UpdateComboItems(ByVal value As String)
        Dim values As New ComboItems
        Dim combo_items As ComboItems = GetComboItems()

        If combo_items IsNot Nothing Then
            ' Empty item values are shown as the none text, but keys are kept, so selection still
            ' works by key.
            values.AddRange(combo_items.Select(Function(kv) New KeyValuePair(Of String, String)(kv.Key, ReplaceNullWithNone(kv.Value))))
        End If
        If values IsNot Nothing Then
            ' The current value may not be among the processor's items; it is put first so it can
            ' still be shown, e.g. an empty value appears as the none text.
            If Not values.ContainsKey(value) Then
                values.Insert(0, value, ReplaceNullWithNone(value))
            End If
            DataSource = values
            ' An empty string also equals Nothing here, so empty and "Undefined" values are listed
            ' but not selected.
            If value <> Nothing AndAlso value <> "Undefined" Then
                Combo1.SelectedValue = value
            End If
        End If
    End Sub

    Friend Overrides Sub Ifield_SetValue(ByRef dbValue As Object)
        UpdateComboItems(dbValue.ToString)
    End Sub

End Class
End Namespace
