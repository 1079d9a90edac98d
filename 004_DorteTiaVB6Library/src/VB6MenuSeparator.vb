Imports System.ComponentModel

''' <summary>
''' A fixed separator item. Unlike a VB6Menu whose Caption became "-", it has no menu item to
''' switch back to.
''' </summary>
<VB6Object("VB.Menu***", IgnoreMembers:="WindowList", DefaultMember:="Enabled")> _
<System.ComponentModel.ToolboxItem(False)> _
Public Class VB6MenuSeparator
    Inherits System.Windows.Forms.ToolStripSeparator
    Implements IVB6Component

    Public Shadows Property Name() As String Implements IVB6Component.Name
        Get
            Return MyBase.Name
        End Get
        Set(ByVal value As String)
            MyBase.Name = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Index() As Int16 Implements IVB6Component.Index
        Get
            ' Index within its control array, resolved through VB6Utils.
            Return VB6Utils.GetControlIndex(Me)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parent() As Object Implements IVB6Component.Parent
        Get
            ' This isn't a VB6Menu, so only the owner strip's user control or form is checked,
            ' and the climb through owner items is skipped.
            Return VB6Menu.GetMenuParent(Me)
        End Get
    End Property


    <System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property Caption() As String
        Get
            ' Always "-", and assignments are ignored, so this item can't become a normal menu
            ' item.
            Return "-"
        End Get
        Set(ByVal Value As String)
            ' do nothing
        End Set
    End Property

    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6MenuSeparator
        Return VB6Variant.ConvertToType(Of VB6MenuSeparator)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6MenuSeparator) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6MenuSeparator)(obj)
    End Operator

End Class
