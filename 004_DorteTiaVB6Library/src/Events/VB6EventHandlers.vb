Namespace Events

    Public Delegate Sub VB6EventHandler()
    ''' <summary>
    ''' Every argument is ByRef, so a handler can change the button, shift state or position, and
    ''' the dispatchers below copy those changes back; the ByVal form next to it passes copies only.
    ''' </summary>
    Public Delegate Sub VB6MouseEventHandler(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Delegate Sub VB6ByValMouseEventHandler(ByVal Button As Short, ByVal Shift As Short, ByVal X As Single, ByVal Y As Single)
    Public Delegate Sub VB6ByrefShortEventHandler(ByRef Value As Short)
    Public Delegate Sub VB6ByrefStringEventHandler(ByRef Value As String)
    Public Delegate Sub VB6HitTestEventHandler(ByRef X As Single, ByRef Y As Single, ByRef HitResult As Short)
    Public Delegate Sub VB6GetDataMemberEventHandler(ByRef DataMember As String, ByRef Data As Object)
    Public Delegate Sub VB6AsyncPropertyEventHandler(ByRef AsyncProp As VB6AsyncProperty)
    ''' <summary>
    ''' Description and CancelDisplay are ByRef, so a handler can reword the error or set
    ''' CancelDisplay; the other arguments are copies.
    ''' </summary>
    Public Delegate Sub VB6RemoteDataErrorEventHandler(ByVal Number As Integer, ByRef Description As String, ByVal Scode As Integer, ByVal Source As String, ByVal HelpFile As String, ByVal HelpContext As Integer, ByRef CancelDisplay As Boolean)

    ''' <summary>
    ''' Base of the dispatchers that raise a VB6 event to its handlers. A dispatcher instance binds
    ''' one handler to a control-array index: its EventHandler method, hooked to the event of one
    ''' element, hands the event to that handler with the element's index.
    ''' </summary>
    Public MustInherit Class VB6EventDispatcherBase

        ''' <summary>
        ''' Invokes handler; a negative index means a single control, otherwise the handler is a
        ''' control-array handler that receives the index first. Values that handlers change
        ''' ByRef are written back to args.
        ''' </summary>
        Public MustOverride Sub Dispatch(ByVal handler As [Delegate], ByVal index As Short, ByVal ParamArray args() As Object)

        Public Property Handler As [Delegate]
        ''' <summary>
        ''' -1 marks a single control; Dispatch treats any negative index the same way, and 0 or
        ''' above selects the control-array delegate form.
        ''' </summary>
        Public Property Index As Short = -1

        ''' <summary>
        ''' Returns this same instance, so an EventHandler method that calls DispatchEvent through
        ''' it reaches this dispatcher's own Handler and Index.
        ''' </summary>
        Protected ReadOnly Property Interceptor As VB6EventDispatcherBase
            Get
                Return Me
            End Get
        End Property

        Public Sub DispatchEvent(ByVal args() As Object)
            ' With no Handler set, the event is dropped and args stay as given, so ByRef values
            ' come back to the raiser unchanged.
            If Handler IsNot Nothing Then Dispatch(Handler, Index, args)
        End Sub
    End Class

    ''' <summary>
    ''' Dispatcher of the events that have no arguments.
    ''' </summary>
    Public Class VB6EventDispatcher
        Inherits VB6EventDispatcherBase

        Public Delegate Sub ArrayEventHandler(ByRef index As Short)

        ''' <summary>
        ''' The handler must be of the delegate type that the index selects, or CType throws
        ''' InvalidCastException; for example, Index 2 with a plain VB6EventHandler fails.
        ''' </summary>
        Public Overrides Sub Dispatch(ByVal handler As [Delegate], ByVal index As Short, ByVal ParamArray args() As Object)
            If index < 0 Then
                CType(handler, VB6EventHandler).Invoke()
            Else
                ' index goes ByRef to the handler, but it is Dispatch's own ByVal copy, so a
                ' handler that changes it alters neither the Index property nor the caller.
                CType(handler, ArrayEventHandler).Invoke(index)
            End If
        End Sub

        Public Sub EventHandler()
            Interceptor.DispatchEvent(New Object() {})
        End Sub

        Public Shared Sub Raise(ByVal sender As Object, ByVal eventName As String)
            VB6Utils.DispatchEvent(sender, eventName)
        End Sub
    End Class

    Public Class VB6MouseEventDispatcher
        Inherits VB6EventDispatcherBase

        Public Delegate Sub ArrayEventHandler(ByRef index As Short, ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

        Public Overrides Sub Dispatch(ByVal handler As [Delegate], ByVal index As Short, ByVal ParamArray args() As Object)
            ' args needs at least four elements, in the order button, shift, x, y; CShort throws
            ' OverflowException for a button value such as 40000 and rounds a fraction such as 1.5
            ' to 2.
            Dim button As Short = CShort(args(0)), shift As Short = CShort(args(1)), x As Single = CSng(args(2)), y As Single = CSng(args(3))
            If index < 0 Then
                CType(handler, VB6MouseEventHandler).Invoke(button, shift, x, y)
            Else
                CType(handler, ArrayEventHandler).Invoke(index, button, shift, x, y)
            End If
            ' Writes the possibly changed values back into the caller's array, which is how
            ' EventHandler and Raise hand ByRef changes back to their callers.
            args(0) = button : args(1) = shift : args(2) = x : args(3) = y
        End Sub

        Public Sub EventHandler(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
            ' Boxing copies the ByRef values into args; after the dispatch they are read back, so
            ' a handler that changes X, for instance, changes the caller's X.
            Dim args() As Object = New Object() {Button, Shift, X, Y}
            Interceptor.DispatchEvent(args)
            Button = CShort(args(0)) : Shift = CShort(args(1)) : X = CSng(args(2)) : Y = CSng(args(3))
        End Sub

        Public Shared Sub Raise(ByVal sender As IVB6Component, ByVal eventName As String, ByRef button As Short, ByRef shift As Short, ByRef x As Single, ByRef y As Single)
            Dim args() As Object = New Object() {button, shift, x, y}
            ' The values are read back from args after the call, so any change stored into the
            ' array reaches the caller's ByRef variables.
            VB6Utils.DispatchEvent(sender, eventName, args)
            button = CShort(args(0)) : shift = CShort(args(1)) : x = CSng(args(2)) : y = CSng(args(3))
        End Sub
    End Class

    Public Class VB6ByrefShortEventDispatcher
        Inherits VB6EventDispatcherBase

        Public Delegate Sub ArrayEventHandler(ByRef index As Short, ByRef Value As Short)

        Public Overrides Sub Dispatch(ByVal handler As [Delegate], ByVal index As Short, ByVal ParamArray args() As Object)
            ' Only args(0) is read; as in the mouse dispatcher, the value is copied out, handed
            ' ByRef to the handler and stored back into args(0).
            Dim value As Short = CShort(args(0))
            If index < 0 Then
                CType(handler, VB6ByrefShortEventHandler).Invoke(value)
            Else
                CType(handler, ArrayEventHandler).Invoke(index, value)
            End If
            args(0) = value
        End Sub

        Public Sub EventHandler(ByRef Value As Short)
            Dim args() As Object = New Object() {Value}
            Interceptor.DispatchEvent(args)
            ' Unboxes the value that the dispatch stored, so a handler that sets Value to 0 leaves
            ' the caller's Value at 0.
            Value = CShort(args(0))
        End Sub

        Public Shared Sub Raise(ByVal sender As IVB6Component, ByVal eventName As String, ByRef value As Short)
            Dim args() As Object = New Object() {value}
            VB6Utils.DispatchEvent(sender, eventName, args)
            value = CShort(args(0))
        End Sub
    End Class

End Namespace

''' <summary>
''' Handler of the Format and UnFormat events of VB6StdDataFormat.
''' </summary>
Public Delegate Sub VB6StdDataFormatEventHandler(ByVal DataValue As VB6StdDataValue)
