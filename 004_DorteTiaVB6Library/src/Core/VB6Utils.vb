Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports DorteTia.VB6Library.Events

''' <summary>
''' Helpers that the controls and modules of this library share: raising VB6 events by name,
''' control-array names and indexes, colors, twips and the parent form of components.
''' </summary>
Public NotInheritable Class VB6Utils

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Classes of the client program by ProgID, filled by ParseClientAssembly; CreateObject6
    ''' creates these instead of COM objects.
    ''' </summary>
    Public Shared ReadOnly TypesWithProgID As New Dictionary(Of String, Type)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' Name of the mouse event that a control is about to raise through its base class.
    ''' </summary>
    <ThreadStatic()>
    Public Shared IgnoreThisEvent As String

    ''' <summary>
    ''' True when the code runs inside a designer rather than in the program.
    ''' </summary>
    Public Shared ReadOnly Property IsDesignMode() As Boolean
        Get
            Return LicenseManager.UsageMode = LicenseUsageMode.Designtime
        End Get
    End Property

#Region "Events"

    ''' <summary>
    ''' Raises the event eventName of sender: each handler of it is invoked with args, and the
    ''' values that a handler changes ByRef are written back to args for the next handler and for
    ''' the raiser.
    ''' </summary>
    Public Shared Sub DispatchEvent(ByVal sender As Object, ByVal eventName As String, ByVal ParamArray args() As Object)
        If sender Is Nothing Then Return
        Dim handlers As [Delegate] = GetEventDelegate(sender, eventName)
        If handlers Is Nothing Then Return
        For Each handler As [Delegate] In handlers.GetInvocationList()
            Try
                handler.DynamicInvoke(args)
            Catch ex As TargetInvocationException
                Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            End Try
        Next
    End Sub

    ''' <summary>
    ''' The delegate behind a VB event: the compiler keeps it in the field named after the event
    ''' with the suffix "Event". The most derived declaration wins, as Shadows events are.
    ''' </summary>
    Private Shared Function GetEventDelegate(ByVal sender As Object, ByVal eventName As String) As [Delegate]
        Dim t As Type = sender.GetType()
        While t IsNot Nothing
            Dim fi As FieldInfo = t.GetField(eventName & "Event", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
            If fi IsNot Nothing AndAlso GetType([Delegate]).IsAssignableFrom(fi.FieldType) Then
                Return CType(fi.GetValue(sender), [Delegate])
            End If
            t = t.BaseType
        End While
        Return Nothing
    End Function

    ''' <summary>
    ''' Raises a VB6 mouse event (Button, Shift, X, Y in twips) for a Windows Forms mouse event.
    ''' </summary>
    Public Shared Sub DispatchMouseEvent(ByVal sender As Control, ByVal e As MouseEventArgs, ByVal eventName As String)
        Dim button As Short = MouseButtonToVB6(e.Button)
        Dim shift As Short = ShiftToVB6(Control.ModifierKeys)
        Dim x As Single = PixelsToTwipsX(e.X)
        Dim y As Single = PixelsToTwipsY(e.Y)
        Dim args() As Object = New Object() {button, shift, x, y}
        DispatchEvent(sender, eventName, args)
    End Sub

    ''' <summary>
    ''' The state of the mouse and of the Shift, Ctrl and Alt keys, with the mouse position
    ''' relative to ctrl; scaleMode 1 gives twips, any other value pixels.
    ''' </summary>
    Public Shared Sub GetMouseInfo(ByVal ctrl As Object, ByRef button As Short, ByRef shift As Short, ByRef x As Single, ByRef y As Single, ByVal scaleMode As Integer)
        button = MouseButtonToVB6(Control.MouseButtons)
        shift = ShiftToVB6(Control.ModifierKeys)
        Dim pos As Point = Control.MousePosition
        Dim c As Control = TryCast(ctrl, Control)
        If c IsNot Nothing Then pos = c.PointToClient(pos)
        If scaleMode = VBRUN.ScaleModeConstants.vbTwips Then
            x = PixelsToTwipsX(pos.X)
            y = PixelsToTwipsY(pos.Y)
        Else
            x = pos.X
            y = pos.Y
        End If
    End Sub

    Private Shared Function MouseButtonToVB6(ByVal buttons As MouseButtons) As Short
        Dim result As Short = 0
        If (buttons And MouseButtons.Left) <> 0 Then result = result Or 1S
        If (buttons And MouseButtons.Right) <> 0 Then result = result Or 2S
        If (buttons And MouseButtons.Middle) <> 0 Then result = result Or 4S
        Return result
    End Function

    Private Shared Function ShiftToVB6(ByVal keys As Keys) As Short
        Dim result As Short = 0
        If (keys And Keys.Shift) <> 0 Then result = result Or 1S
        If (keys And Keys.Control) <> 0 Then result = result Or 2S
        If (keys And Keys.Alt) <> 0 Then result = result Or 4S
        Return result
    End Function

#End Region

#Region "Control arrays and containers"

    ''' <summary>
    ''' Elements of a control array are named after the array with a three-digit index, e.g.
    ''' "mnuFile_005"; any other name belongs to a single control.
    ''' </summary>
    Private Shared ReadOnly ArrayElementName As New Regex("^(?<name>.+)_(?<index>\d{3})$")

    Private Shared Function GetComponentName(ByVal obj As Object) As String
        If TypeOf obj Is IVB6Component Then Return DirectCast(obj, IVB6Component).Name
        If TypeOf obj Is Control Then Return DirectCast(obj, Control).Name
        If TypeOf obj Is ToolStripItem Then Return DirectCast(obj, ToolStripItem).Name
        Return ""
    End Function

    ''' <summary>
    ''' The control's index in its control array, or -1 for a single control.
    ''' </summary>
    Public Shared Function GetControlIndex(ByVal obj As Object) As Short
        Dim m As Match = ArrayElementName.Match(If(GetComponentName(obj), ""))
        If m.Success Then Return CShort(m.Groups("index").Value)
        Return -1
    End Function

    ''' <summary>
    ''' The name of the control, without the index of a control-array element.
    ''' </summary>
    Public Shared Function GetControlName(ByVal obj As Object) As String
        Dim name As String = If(GetComponentName(obj), "")
        Dim m As Match = ArrayElementName.Match(name)
        If m.Success Then Return m.Groups("name").Value
        Return name
    End Function

    ''' <summary>
    ''' The form or user control that holds a control or component.
    ''' </summary>
    Public Shared Function GetComponentContainer(ByVal obj As Object) As IVB6ComponentContainer
        If TypeOf obj Is IVB6HasParentForm Then Return DirectCast(obj, IVB6HasParentForm).ParentForm
        Dim c As Control = TryCast(obj, Control)
        If c IsNot Nothing Then c = c.Parent
        While c IsNot Nothing AndAlso TypeOf c IsNot IVB6ComponentContainer
            c = c.Parent
        End While
        Return TryCast(c, IVB6ComponentContainer)
    End Function

    ''' <summary>
    ''' The container whose scale a lightweight control's coordinates are given in.
    ''' </summary>
    Public Shared Function GetControlContainer(ByVal ctrl As VB6LightweightControl) As IVB6ControlContainer
        Return TryCast(ctrl.GetNetContainer(), IVB6ControlContainer)
    End Function

    ''' <summary>
    ''' Moves a component that isn't a control to another form: it leaves the Components6 of
    ''' the old one and joins that of the new one, which is returned.
    ''' </summary>
    Public Shared Function SetParentForm(ByVal component As Object, ByVal newParent As IVB6ComponentContainer) As IVB6ComponentContainer
        Dim oldParent As IVB6ComponentContainer = DirectCast(component, IVB6HasParentForm).ParentForm
        If oldParent Is newParent Then Return newParent
        If oldParent IsNot Nothing Then
            oldParent.Components6.Remove(component)
            oldParent.LightweightControls = Nothing
        End If
        If newParent IsNot Nothing Then
            newParent.Components6.Add(component)
            newParent.LightweightControls = Nothing
        End If
        Return newParent
    End Function

    ''' <summary>
    ''' Copies the public read-write properties of source to dest, as a new control-array element
    ''' takes those of the first one. Name, Index, Parent and the container links aren't copied;
    ''' "*nonbrowsable*" in filter copies the properties hidden from the designer too.
    ''' </summary>
    Public Shared Sub CopyProperties(ByVal source As Object, ByVal dest As Object, ByVal filter As String)
        Dim withNonBrowsable As Boolean = filter IsNot Nothing AndAlso filter.IndexOf("*nonbrowsable*", StringComparison.OrdinalIgnoreCase) >= 0
        For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(source)
            If pd.IsReadOnly Then Continue For
            If Not withNonBrowsable AndAlso Not pd.IsBrowsable Then Continue For
            Select Case pd.Name
                Case "Name", "Index", "Parent", "ParentForm", "Site", "Container", "Owner", "OwnerItem", "Visible", "Controls", "TabIndex"
                    Continue For
            End Select
            If pd.ComponentType IsNot Nothing AndAlso Not pd.ComponentType.IsInstanceOfType(dest) Then Continue For
            Try
                pd.SetValue(dest, pd.GetValue(source))
            Catch ex As Exception
                ' a property that the new element refuses keeps its own value
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Opens the help file at the given topic for a form, as VB6's HelpContextID does.
    ''' </summary>
    Public Shared Sub ShowHelp(ByVal parent As Control, ByVal helpFile As String, ByVal hwnd As IntPtr, ByVal helpContextID As Integer, ByVal command As Integer)
        If String.IsNullOrEmpty(helpFile) Then Return
        Help.ShowHelp(parent, helpFile, HelpNavigator.TopicId, helpContextID.ToString())
    End Sub

#End Region

#Region "Colors, twips, text and pens"

    ''' <summary>
    ''' An OLE color: &amp;H00BBGGRR, or a system color when the high bit is set (&amp;H800000nn,
    ''' nn being the GetSysColor index).
    ''' </summary>
    Public Shared Function FromOleColor(ByVal oleColor As Integer) As Color
        Return ColorTranslator.FromOle(oleColor)
    End Function

    Public Shared Function ToOleColor(ByVal color As Color) As Integer
        Return ColorTranslator.ToOle(color)
    End Function

    Private Shared Function ScreenDpi() As SizeF
        Using gr As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            Return New SizeF(gr.DpiX, gr.DpiY)
        End Using
    End Function

    Public Shared Function PixelsToTwipsX(ByVal pixels As Double) As Double
        Return pixels * 1440.0 / ScreenDpi().Width
    End Function

    Public Shared Function PixelsToTwipsY(ByVal pixels As Double) As Double
        Return pixels * 1440.0 / ScreenDpi().Height
    End Function

    Public Shared Function TwipsToPixelsX(ByVal twips As Double) As Integer
        Return CInt(twips * ScreenDpi().Width / 1440.0)
    End Function

    Public Shared Function TwipsToPixelsY(ByVal twips As Double) As Integer
        Return CInt(twips * ScreenDpi().Height / 1440.0)
    End Function

    Public Shared Function TextWidth(ByVal text As String, ByVal gr As Graphics, ByVal font As Font) As Integer
        Return CInt(Math.Ceiling(gr.MeasureString(text, font).Width))
    End Function

    Public Shared Function TextHeight(ByVal text As String, ByVal gr As Graphics, ByVal font As Font) As Integer
        Return CInt(Math.Ceiling(gr.MeasureString(text, font).Height))
    End Function

    ''' <summary>
    ''' The dash style of a VB6 BorderStyle (Line, Shape) or DrawStyle.
    ''' </summary>
    Public Shared Function VB6BorderStyleToNetDrawStyle(ByVal borderStyle As VBRUN.BorderStyleConstants) As DashStyle
        Select Case borderStyle
            Case VBRUN.BorderStyleConstants.vbBSDash
                Return DashStyle.Dash
            Case VBRUN.BorderStyleConstants.vbBSDot
                Return DashStyle.Dot
            Case VBRUN.BorderStyleConstants.vbBSDashDot
                Return DashStyle.DashDot
            Case VBRUN.BorderStyleConstants.vbBSDashDotDot
                Return DashStyle.DashDotDot
            Case Else
                Return DashStyle.Solid
        End Select
    End Function

    ''' <summary>
    ''' A pen for the VB6 drawing settings. Only the copy-pen draw mode exists in GDI+, so
    ''' drawMode, the fill color and the fill style don't change the pen.
    ''' </summary>
    Public Shared Function CreatePen(ByVal color As Color, ByVal width As Single, ByVal dashStyle As DashStyle, ByVal drawMode As VBRUN.DrawModeConstants, ByVal fillColor As Object, ByVal fillStyle As VBRUN.FillStyleConstants, ByVal lineCap As LineCap) As Pen
        Dim result As New Pen(color, Math.Max(width, 1))
        result.DashStyle = dashStyle
        result.StartCap = lineCap
        result.EndCap = lineCap
        Return result
    End Function

#End Region

#Region "Client program"

    Private Shared s_ClientParsed As Boolean

    ''' <summary>
    ''' Registers in TypesWithProgID the classes of the client program, by their ProgId
    ''' attribute and by their full name, once.
    ''' </summary>
    Public Shared Sub ParseClientAssembly()
        SyncLock TypesWithProgID
            If s_ClientParsed Then Return
            s_ClientParsed = True
            Dim assemblies As New List(Of Assembly) From {VB6SpecialMethods.ClientAssembly}
            For Each asm As Assembly In AppDomain.CurrentDomain.GetAssemblies()
                If Not asm.GlobalAssemblyCache AndAlso Not asm.IsDynamic AndAlso Not assemblies.Contains(asm) Then assemblies.Add(asm)
            Next
            For Each asm As Assembly In assemblies
                For Each t As Type In Functions.GetAssemblyTypes(asm, False)
                    If Not t.IsClass OrElse t.IsAbstract OrElse t.GetConstructor(Type.EmptyTypes) Is Nothing Then Continue For
                    Dim progId As Runtime.InteropServices.ProgIdAttribute = Nothing
                    If Functions.TryGetCustomAttribute(t, progId) AndAlso Not TypesWithProgID.ContainsKey(progId.Value) Then TypesWithProgID.Add(progId.Value, t)
                    If t.FullName IsNot Nothing AndAlso Not TypesWithProgID.ContainsKey(t.FullName) Then TypesWithProgID.Add(t.FullName, t)
                Next
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' The ID of the process whose window has the input focus, as far as this process can tell:
    ''' its own while one of its forms is active, otherwise 0.
    ''' </summary>
    Public Shared Function GetForegroundProcessID() As Integer
        If Form.ActiveForm IsNot Nothing Then Return Process.GetCurrentProcess().Id
        Return 0
    End Function

    ''' <summary>
    ''' Pumps messages until one of this program's forms has the input focus.
    ''' </summary>
    Public Shared Sub WaitUntilInputFocus()
        While Form.ActiveForm Is Nothing
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
    End Sub

#End Region

#Region "Display"

    ''' <summary>
    ''' The text VB6 shows for a value in MsgBox and Print: "" for Empty, "Null" for Null.
    ''' </summary>
    Public Shared Function GetDisplayString(ByVal value As Object) As String
        If TypeOf value Is VB6Variant Then Return DirectCast(value, VB6Variant).ToString()
        If value Is Nothing Then Return ""
        If TypeOf value Is DBNull Then Return "Null"
        Return CStr(value)
    End Function

    ''' <summary>
    ''' The text Debug.Print writes for one value. Tab(n) sets format to the column to reach (-1
    ''' for Tab without argument: the next print zone), Spc(n) gives n blanks, and numbers are
    ''' followed by a blank and, when not negative, preceded by one, as VB6 prints them.
    ''' </summary>
    Public Shared Function PrepareValueForPrint(ByRef format As Integer, ByVal value As Object) As String
        format = 0
        If TypeOf value Is TabInfo Then
            Dim column As Short = DirectCast(value, TabInfo).Column
            format = If(column <= 0, -1, CInt(column))
            Return ""
        ElseIf TypeOf value Is SpcInfo Then
            Return Space(DirectCast(value, SpcInfo).Count)
        End If
        value = VB6VariantMethods.GetVB6VariantValue(value)
        Dim text As String = GetDisplayString(value)
        If TypeOf value Is ValueType AndAlso IsNumeric(value) AndAlso TypeOf value IsNot Boolean AndAlso TypeOf value IsNot Date Then
            If CDbl(value) >= 0 Then text = " " & text
            text &= " "
        End If
        Return text
    End Function

    ''' <summary>
    ''' A screen position in pixels for one in twips.
    ''' </summary>
    Public Shared Function TwipsToPixelPoint(ByVal x As Integer, ByVal y As Integer) As Point
        Return New Point(TwipsToPixelsX(x), TwipsToPixelsY(y))
    End Function

#End Region

End Class
