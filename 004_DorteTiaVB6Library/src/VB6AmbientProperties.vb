Imports System.Reflection

''' <summary>
''' Supplies VB6 ambient values for a user control, read from its container.
''' </summary>
<VB6Object("VBRUN.AmbientProperties")> _
Public Class VB6AmbientProperties
    Private Control As VB6UserControl
    Friend m_UserMode As Boolean = False
    Friend WithEvents Container As System.Windows.Forms.Control

    Public Event AmbientChanged As DorteTia.VB6Library.Events.VB6ByrefStringEventHandler

    Friend Sub New(ByVal userControl As VB6UserControl)
        Me.Control = userControl
        ' Until Container is replaced, the ambient values are those of a new default Form. Because
        ' Container is WithEvents, assigning another control moves the change handlers to it.
        Me.Container = New Form
    End Sub

    ' *** properties ***

    Public ReadOnly Property BackColor() As System.Drawing.Color
        Get
            Return Container.BackColor
        End Get
    End Property

    Public ReadOnly Property DisplayAsDefault() As Boolean
        Get
            Dim def As System.Windows.Forms.Control = GetContainerProperty(Of System.Windows.Forms.Control)("AcceptButton")
            ' If the container has no AcceptButton property, def is Nothing and the result is
            ' False.
            Return Control.Equals(def)
        End Get
    End Property

    Public ReadOnly Property DisplayName() As String    'BSTR
        Get
            Return Control.Name
        End Get
    End Property

    Public ReadOnly Property Font() As System.Drawing.Font
        Get
            Return Container.Font
        End Get
    End Property

    Public ReadOnly Property ForeColor() As System.Drawing.Color
        Get
            Return Container.ForeColor
        End Get
    End Property

    Public ReadOnly Property LocaleID() As Integer
        Get
            Return System.Globalization.CultureInfo.CurrentUICulture.LCID
        End Get
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.AmbientProperties_MessageReflect)> _
    <Obsolete("The MessageReflect property isn't supported. This replacement property always returns False.")> _
    Public ReadOnly Property MessageReflect() As Boolean
        Get
            Return False
        End Get
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.AmbientProperties_Palette)> _
    <Obsolete("The Palette property isn't supported. This replacement property always returns Nothing.")> _
    Public ReadOnly Property Palette() As System.Drawing.Image
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property RightToLeft() As Boolean
        Get
            ' A missing property or a failed conversion to Boolean yields False.
            Return GetContainerProperty(Of Boolean)("RightToLeft", False)
        End Get
    End Property

    Public ReadOnly Property ScaleUnits() As String
        Get
            ' Falls back to vbTwips when the container has no ScaleMode property. The enum
            ' member's name is returned, for example "vbTwips".
            Return GetContainerProperty(Of VBRUN.ScaleModeConstants)("ScaleMode", VBRUN.ScaleModeConstants.vbTwips).ToString
        End Get
    End Property

    <Obsolete("The ShowGrabHandles property isn't supported. This replacement property always returns False.")> _
    <VB6Annotation(WarningID:=VB6WarningID.AmbientProperties_ShowGrabHandles)> _
    Public ReadOnly Property ShowGrabHandles() As Boolean
        Get
            Return False
        End Get
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.AmbientProperties_ShowHatching)> _
    <Obsolete("The ShowHatching property isn't supported. This replacement property always returns False.")> _
    Public ReadOnly Property ShowHatching() As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property SupportsMnemonics() As Boolean
        Get
            Return True
        End Get
    End Property

    <Obsolete("The TextAlign property isn't supported. This replacement property always returns 0-General.")> _
    <VB6Annotation(WarningID:=VB6WarningID.AmbientProperties_TextAlign)> _
    Public ReadOnly Property TextAlign() As Integer
        Get
            Return 0
        End Get
    End Property

    <Obsolete("The UIDead property isn't supported. This replacement property always returns False.")> _
    <VB6Annotation(WarningID:=VB6WarningID.AmbientProperties_UIDead)> _
    Public ReadOnly Property UIDead() As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property UserMode() As Boolean
        Get
            Return m_UserMode
        End Get
    End Property


    ' *** private events ***    
    Private Sub Container_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Container.BackColorChanged
        ' Handlers receive the ambient property's name, here "BackColor".
        RaiseEvent AmbientChanged("BackColor")
    End Sub

    Private Sub Container_ForeColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Container.ForeColorChanged
        RaiseEvent AmbientChanged("ForeColor")
    End Sub

    Private Sub Container_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Container.FontChanged
        RaiseEvent AmbientChanged("Font")
    End Sub


    ' *** private methods ***
    Private Function GetContainerProperty(Of T)(ByVal propertyName As String, Optional ByVal defaultValue As T = Nothing) As T
        ' Any exception in lookup or conversion, including an ambiguous match or a failed cast to
        ' T, returns defaultValue, so ambient reads never throw.
        Try
            ' Only public properties with exactly this name are found.
            Dim pInfo As PropertyInfo = Container.GetType().GetProperty(propertyName)
            If pInfo Is Nothing Then
                Return defaultValue
            Else
                Return CType(pInfo.GetValue(Container, Nothing), T)
            End If
        Catch
            Return defaultValue
        End Try
    End Function

#Region "IsInternalOnly members"

    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6AmbientProperties
        Return VB6Variant.ConvertToType(Of VB6AmbientProperties)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6AmbientProperties) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6AmbientProperties)(obj)
    End Operator

#End Region

End Class
