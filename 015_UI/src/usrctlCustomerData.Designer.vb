Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlCustomerData
    Inherits XPAUserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlCustomerData))
        Me.CustomerData = New fldGridField()
        Me.FldTextField1 = New fldTextField()
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION = New fldTextField()
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION = New fldTextField()
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION = New fldTextField()
        Me.SuspendLayout()
        '
        'CustomerData
        '
        Me.CustomerData.AllowUserToDeleteRows = True
        resources.ApplyResources(Me.CustomerData, "CustomerData")
        Me.CustomerData.ButtonAdd = True
        Me.CustomerData.ButtonDelete = True
        Me.CustomerData.ButtonInsert = True
        Me.CustomerData.ButtonRepeat = False
        Me.CustomerData.Fields = "|DSDBM_CUSTOMER_DATA_LABEL|2500 |Text|0|-1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "|DSDBM_CUSTOMER_DATA_VALUE|0 |Text|0|-1"
        Me.CustomerData.ID = "CustomerData"
        Me.CustomerData.Name = "CustomerData"
        '
        'FldTextField1
        '
        Me.FldTextField1.Caption = "DSDBM_CUSTOMER_DATA_VIRTUAL_UNIT_ID"
        Me.FldTextField1.ID = "DSDBM_CUSTOMER_DATA_VIRTUAL_UNIT_ID"
        Me.FldTextField1.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.FldTextField1, "FldTextField1")
        Me.FldTextField1.Name = "FldTextField1"
        Me.FldTextField1.NavigatorStream = XPAFieldBase.NavigatorStreamIDs.UnNavigated
        Me.FldTextField1.ReadOnly = False
        '
        'DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION
        '
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.Caption = "DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION"
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.ID = "DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION"
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION, "DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION")
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.Name = "DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION"
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.NavigatorStream = XPAFieldBase.NavigatorStreamIDs.UnNavigated
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.ReadOnly = False
        '
        'DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION
        '
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION.Caption = "DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION"
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION.ID = "DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION"
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION, "DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION")
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION.Name = "DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION"
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION.NavigatorStream = XPAFieldBase.NavigatorStreamIDs.UnNavigated
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION.ReadOnly = False
        '
        'DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION
        '
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION.Caption = "DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION"
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION.ID = "DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION"
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION, "DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION")
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION.Name = "DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION"
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION.NavigatorStream = XPAFieldBase.NavigatorStreamIDs.UnNavigated
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION.ReadOnly = False
        '
        'usrctlCustomerData
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION)
        Me.Controls.Add(Me.DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION)
        Me.Controls.Add(Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION)
        Me.Controls.Add(Me.FldTextField1)
        Me.Controls.Add(Me.CustomerData)
        Me.Name = "usrctlCustomerData"
        Me.Controls.SetChildIndex(Me.CustomerData, 0)
        Me.Controls.SetChildIndex(Me.FldTextField1, 0)
        Me.Controls.SetChildIndex(Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION, 0)
        Me.Controls.SetChildIndex(Me.DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION, 0)
        Me.Controls.SetChildIndex(Me.DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CustomerData As fldGridField
    Friend WithEvents FldTextField1 As fldTextField
    Friend WithEvents DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION As fldTextField
    Friend WithEvents DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION As fldTextField
    Friend WithEvents DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION As fldTextField

End Class
End Namespace
