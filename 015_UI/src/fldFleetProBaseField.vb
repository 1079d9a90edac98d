Imports XpaCore

Namespace UI
Partial Class fldFleetProBaseField

#Region "Initialization"

    Public Sub New()

        _allowFleetProMenu = True
        _initializationFinished = True

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Methods"

    Protected Overrides Function PrepareContextMenu() As System.Windows.Forms.ContextMenu

        Dim menu As New ContextMenu

        ' add the fleet pro add/remove contextmenuitems 
        menu.MenuItems.Add(TerminalSupportSoftwareResources.Properties.Resources.FleetPro_AddToSpreadsheet).Name = "Add"
        ' The names "Add" and "Remove" are the keys used by later lookups and RemoveByKey, so they
        ' must stay in step.
        menu.MenuItems.Add(TerminalSupportSoftwareResources.Properties.Resources.FleetPro_DisassociateFromSpreadsheet).Name = "Remove"

        AddHandler menu.MenuItems("Add").Click, AddressOf AddToSpreadSheetMenuItemClickEventHandler
        AddHandler menu.MenuItems("Remove").Click, AddressOf RemoveFromSpreadSheetMenuItemClickEventHandler

        ' add the fleetpro menuitems 
        UpdateFleetProContextMenuItems(menu)

        ' add the clipboard menu items
        UpdateClipboardMenuItems(menu)

        Return menu
    End Function

    Protected Function UpdateFleetProContextMenuItemsImpl(ByVal menu As System.Windows.Forms.ContextMenu, ByVal control As clsControlItem, ByVal uiid As String, ByVal recordNumber As Integer) As System.Windows.Forms.ContextMenu
        Dim myContextMenu As ContextMenu = menu
        Dim isInFleetConfig As Boolean

        '
        ' TPA-10718
        ' if the allowFleetProMenu property on this control is set to false
        ' do not display any fleetpro menu items
        '
        If (_allowFleetProMenu = False) And _initializationFinished Then
            myContextMenu.MenuItems.RemoveByKey("Add")
            myContextMenu.MenuItems.RemoveByKey("Remove")
        Else
            If Not myContextMenu.MenuItems.ContainsKey("Add") Then myContextMenu.MenuItems.Add(0, New MenuItem(TerminalSupportSoftwareResources.Properties.Resources.FleetPro_AddToSpreadsheet, AddressOf AddToSpreadSheetMenuItemClickEventHandler) With {.Name = "Add"})
            If Not myContextMenu.MenuItems.ContainsKey("Remove") Then myContextMenu.MenuItems.Add(1, New MenuItem(TerminalSupportSoftwareResources.Properties.Resources.FleetPro_DisassociateFromSpreadsheet, AddressOf RemoveFromSpreadSheetMenuItemClickEventHandler) With {.Name = "Remove"})
            ' get the parent control 
            Dim usrfrm As Iusrfrm = FindParentUserControl(Me)

            ' is the parent scnrec? is it even in fleetpro context? 
            If (Not IsNothing(usrfrm)) Then

                ' Does this field already exist in the Spread Sheet(FleetPro configuration)?
                isInFleetConfig = (CType(usrfrm, XPAUserControlBase).Iusrfrm_Enabler.IsFieldInFleetConfiguration(control, uiid, recordNumber))

                ' Add and Remove are enabled by opposite membership tests, so at most one of them
                ' is enabled at a time; both are disabled when fleet configuration is not in
                ' context.
                myContextMenu.MenuItems.Item("Add").Enabled = If(CommonGlobals.IsFleetProInContext AndAlso Not isInFleetConfig, True, False)
                myContextMenu.MenuItems.Item("Remove").Enabled = If(CommonGlobals.IsFleetProInContext AndAlso isInFleetConfig, True, False)
            Else
                ' Without an Iusrfrm ancestor there is no enabler to ask about membership, so both
                ' items stay disabled.
                myContextMenu.MenuItems.Item("Add").Enabled = False
                myContextMenu.MenuItems.Item("Remove").Enabled = False
            End If

        End If


        Return myContextMenu
    End Function


    ''' <summary>
    ''' This method gets fired on the ContextMenuPopup event. It updates the fleet pro and clipboard menu items.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Protected Overrides Sub ContextMenuPopupEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

        If Not sender Is Nothing Then
            Dim thisContextMenu As ContextMenu = DirectCast(sender, ContextMenu)
            ' Item states are rebuilt on every popup, because membership in the spreadsheet can
            ' change between openings.
            thisContextMenu = UpdateFleetProContextMenuItems(thisContextMenu)
            thisContextMenu = UpdateClipboardMenuItems(thisContextMenu)
        End If
    End Sub

    ''' <summary>
    ''' Adds the field to the Fleet Pro spreadsheet.
    ''' </summary>
    ''' <param name="field"></param>
    ''' <remarks></remarks>
    Protected Sub AddToSpreadsheetImpl(ByVal field As clsControlItem, ByVal uiid As String, ByVal recordNumber As Integer)
        ' Nothing happens unless the field sits on the main form; the cast of LoadedUsrControl
        ' throws if it is not an XPAUserControlBase.
        If Me.FindForm Is My.Forms.m_frmMain Then
            Dim pMainForm As frmMain = CType(Me.FindForm, frmMain)
            CType(pMainForm.LoadedUsrControl, XPAUserControlBase).Iusrfrm_Enabler.AddFieldToSpreadsheet(field, uiid, recordNumber)
        End If
    End Sub

    ''' <summary>
    ''' Removes the field from the Fleet Pro spreadsheet.
    ''' </summary>
    ''' <param name="field"></param>
    ''' <remarks></remarks>
    Protected Sub RemoveFromSpreadsheetImpl(ByVal field As clsControlItem, ByVal uiid As String, ByVal recordNumber As Integer)
        If Me.FindForm Is My.Forms.m_frmMain Then
            Dim pMainForm As frmMain = CType(Me.FindForm, frmMain)
            CType(pMainForm.LoadedUsrControl, XPAUserControlBase).Iusrfrm_Enabler.RemoveFieldFromSpreadsheet(field, uiid, recordNumber)
        End If
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Matches the constructor's initial value, so the designer only serializes False.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> _
    Public Property AllowFleetProMenu As Boolean
        Get
            Return _allowFleetProMenu
        End Get
        Set(value As Boolean)
            _allowFleetProMenu = value
        End Set
    End Property

#End Region

    Private Function FindParentUserControl(ByVal control As System.Windows.Forms.Control) As Iusrfrm
        Dim i As Iusrfrm = Nothing

        ' Walk up from the immediate parent, never the control itself, stopping at the first
        ' ancestor that implements Iusrfrm; returns Nothing when no ancestor does.
        While (IsNothing(i) And Not IsNothing(control))
            i = TryCast(control.Parent, Iusrfrm)
            control = control.Parent
        End While

        Return i
    End Function

End Class
End Namespace
