Imports System.ComponentModel

''' <summary>
''' Represents the MDI form parent of a VB6 application, foundamental for this type of applications.
''' </summary>
<System.ComponentModel.DefaultEvent("Load")> _
<VB6Object("VB.MDIForm", TranslateProperties:="Controls=Controls6", IgnoreMembers:="LockControls|NegotiateMenus|NegotiateToolbars", DefaultMember:="Controls")> _
Public Class VB6MdiForm
    Inherits VB6Form

    ''' <summary>
    ''' Holds a single parent for the whole application. Each constructor overwrites it, so the
    ''' most recently constructed MDI form is the one returned, and Dispose clears it.
    ''' </summary>
    Private Shared m_Instance As VB6MdiForm
    ''' <summary>
    ''' A child form waiting for this parent to load. OnLoad shows it if set, and never clears
    ''' the field.
    ''' </summary>
    Friend Shared PendingMdiChildForm As VB6Form

    Public Sub New()
        IsMdiContainer = True
        ScrollBars = True
        ' Registering here means GetMdiInstance returns this form instead of creating a
        ' subclass instance through reflection.
        m_Instance = Me
    End Sub

#Region "Protected stuff"

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        m_Instance = Nothing ' global var retains object alive
        MyBase.Dispose(disposing)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        ' Activate MDI child form (a VB6 behavior)
        ' sets the focus on MDI client's first MDI child
        Dim c As MdiClient = Me.MdiClientWindow
        If PendingMdiChildForm IsNot Nothing Then
            ' This runs after MyBase.OnLoad, so the parent's Load handlers finish before the
            ' child appears.
            PendingMdiChildForm.Show()
        End If
    End Sub

#End Region

#Region "Public properties"

    ''' <summary>
    ''' Returns a reference to the MDI parent or Nothing if no MDI parent is defined.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As VB6MdiForm
        Get
            ' Passes True, so when no parent exists one is created, or an exception is thrown
            ' if the client assembly defines no VB6MdiForm subclass. The result is never
            ' Nothing.
            Return GetMdiInstance(True)
        End Get
    End Property

    ''' <summary>
    ''' When createIfNothing is False, this only returns the current instance, which may be
    ''' Nothing.
    ''' </summary>
    Friend Shared Function GetMdiInstance(Optional ByVal createIfNothing As Boolean = False) As VB6MdiForm
        ' since we don't allow multiple surface designers for the single document,
        ' the initialization shouldn't be affected by race-conditions
        If m_Instance Is Nothing AndAlso createIfNothing Then
            ' search types defined in current assembly
            Dim tp As Type
            Dim obj As Object
            ' Only the first subclass found is instantiated. With several subclasses, the
            ' enumeration order of GetAssemblyTypes decides which one is used.
            For Each tp In Functions.GetAssemblyTypes(VB6SpecialMethods.ClientAssembly, True)
                If tp.IsSubclassOf(GetType(VB6MdiForm)) Then
                    ' create an instance of the VB6MdiForm subclass
                    obj = tp.InvokeMember(Nothing, Reflection.BindingFlags.CreateInstance, Nothing, Nothing, Nothing)
                    m_Instance = DirectCast(obj, VB6MdiForm)
                    Return m_Instance
                End If
            Next
            ' if we get here then no VB6MdiForm is defined so far
            Throw New Exception("No MDI parent form is defined in client application")
        End If
        ' Nothing here means no parent exists and createIfNothing was False.
        Return m_Instance
    End Function

    ''' <summary>
    ''' Returns a reference to the currently selected MDI child form.
    ''' </summary>
    <System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ActiveForm() As Object
        Get
            ' Nothing when no MDI child is active.
            Return Me.ActiveMdiChild
        End Get
    End Property

    Private m_AutoShowChildren As Boolean = True

    ''' <summary>
    ''' When True sets MDI applications to show all child forms automatically when their parent form is displayed.
    ''' </summary>
    <System.ComponentModel.Category("Behavior"), System.ComponentModel.DefaultValue(True)> _
    Public Property AutoShowChildren() As Boolean
        Get
            Return m_AutoShowChildren
        End Get
        Set(ByVal Value As Boolean)
            m_AutoShowChildren = Value
        End Set
    End Property

    ''' <summary>
    ''' Arranges child forms in this MDI parent form
    ''' </summary>
    Public Sub Arrange(ByVal arrangement As VBRUN.FormArrangeConstants)
        ' Each VB6 arrangement constant maps one-to-one to an MdiLayout. Any other value is
        ' reported through InvalidPropertyValue, and no layout is applied.
        Select Case arrangement
            Case VBRUN.FormArrangeConstants.vbTileHorizontal
                LayoutMdi(MdiLayout.TileHorizontal)
            Case VBRUN.FormArrangeConstants.vbTileVertical
                LayoutMdi(MdiLayout.TileVertical)
            Case VBRUN.FormArrangeConstants.vbCascade
                LayoutMdi(MdiLayout.Cascade)
            Case VBRUN.FormArrangeConstants.vbArrangeIcons
                LayoutMdi(MdiLayout.ArrangeIcons)
            Case Else
                ' we should never get here
                VB6Errors.InvalidPropertyValue("Invalid value for Arrange argument")
        End Select
    End Sub

    ''' <summary>
    ''' Sets the color of the MDI client area.
    ''' </summary>
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            ' Colour and picture are stored on the MdiClient, because that control covers the
            ' client area of an MDI container.
            Return Me.MdiClientWindow.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Me.MdiClientWindow.BackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns or sets the image displayed in the MDI client area.
    ''' </summary>
    <System.ComponentModel.Localizable(True), System.ComponentModel.Category("Appearance"), _
    System.ComponentModel.DefaultValue(GetType(System.Drawing.Image), Nothing), _
     VB6BinaryProperty(VB6BinaryFormat.ByteArray0)> _
    Public Shadows Property Picture() As System.Drawing.Image
        Get
            Return Me.MdiClientWindow.BackgroundImage
        End Get
        Set(ByVal Value As System.Drawing.Image)
            Me.MdiClientWindow.BackgroundImage = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets a value indicating whether scroll bars are displayed on this MDI parent form.
    ''' </summary>
    <System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property ScrollBars() As Boolean
        Get
            ' ScrollBars is only an alias of AutoScroll. The constructor sets it True, which
            ' matches the DefaultValue on AutoScroll.
            Return AutoScroll
        End Get
        Set(ByVal Value As Boolean)
            AutoScroll = Value
        End Set
    End Property

    ''' <summary>
    ''' Indicates whether the form's control can automatically scroll to show its child controls.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> _
    Public Overrides Property AutoScroll() As Boolean
        Get
            Return MyBase.AutoScroll
        End Get
        Set(ByVal value As Boolean)
            ' MDI form sets MdiClient.AutoScroll to true when MdiParent.AutoScroll is set to true.
            ' Rest value of IsMdiContainer to avoid auto-scroll disabled needlessly.
            Dim oldIsMdiContainer As Boolean = MyBase.IsMdiContainer
            MyBase.AutoScroll = value
            MyBase.IsMdiContainer = oldIsMdiContainer
        End Set
    End Property

#End Region

#Region "Private methods"

    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach to whichever MdiClient gets assigned.
    ''' They only fire after MdiClientWindow has been read at least once.
    ''' </summary>
    Private WithEvents InnerMdiClient As MdiClient

    Protected ReadOnly Property MdiClientWindow() As MdiClient
        Get
            ' The lookup is cached once found. If no MdiClient is among Controls yet, the
            ' field stays Nothing and the search repeats on the next read.
            If InnerMdiClient Is Nothing Then
                For Each c As Control In Me.Controls
                    InnerMdiClient = TryCast(c, MdiClient)
                    If InnerMdiClient IsNot Nothing Then
                        Exit For
                    End If
                Next
            End If
            Return InnerMdiClient
        End Get
    End Property

#End Region

#Region "Private event handlers"

    ''' <summary>
    ''' The MdiClient covers the form's surface, so its clicks are re-raised as the form's own
    ''' VB6 events, with DoubleClick named "DblClick".
    ''' </summary>
    Private Sub MdiClient_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InnerMdiClient.Click
        VB6Utils.DispatchEvent(CType(Me, IVB6ComponentContainer), "Click")
    End Sub

    Private Sub MdiClient_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles InnerMdiClient.DoubleClick
        VB6Utils.DispatchEvent(CType(Me, IVB6ComponentContainer), "DblClick")
    End Sub

    ''' <summary>
    ''' Mouse events are forwarded with their arguments under the form's VB6 event names.
    ''' </summary>
    Private Sub MdiClient_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles InnerMdiClient.MouseDown
        VB6Utils.DispatchMouseEvent(Me, e, "MouseDown")
    End Sub

    Private Sub MdiClient_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles InnerMdiClient.MouseMove
        VB6Utils.DispatchMouseEvent(Me, e, "MouseMove")
    End Sub

    Private Sub MdiClient_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles InnerMdiClient.MouseUp
        VB6Utils.DispatchMouseEvent(Me, e, "MouseUp")
    End Sub

#End Region

    ''' <summary>
    ''' These conversions let the form be passed wherever a VB6Variant is expected.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6MdiForm
        Return VB6Variant.ConvertToType(Of VB6MdiForm)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6MdiForm) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6MdiForm)(obj)
    End Operator

End Class
