Imports Microsoft.VisualBasic.CompilerServices

''' <summary>
''' Each helper raises the classic numbered error through Err.Raise, which throws, so code after a
''' call does not run. A Nothing message selects the standard text; any other string, even an empty
''' one, replaces it.
''' </summary>
Public Class VB6Errors

    Friend Shared Sub UnhandledExceptionHandler(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        ' With a debugger attached nothing is shown, so the debugger can handle the exception
        ' itself.
        If Debugger.IsAttached Then Exit Sub

        If Not VB6Config.LogFatalErrors Then Exit Sub

        ' ExceptionObject need not derive from Exception; this text covers that case.
        Dim description As String = "(unmanaged exception: unable to provide details)"
        Dim ex As Exception = TryCast(e.ExceptionObject, Exception)

        If ex IsNot Nothing Then
            description = ex.StackTrace
        End If

        ' Two carriage returns leave a blank line between the heading and the stack trace.
        Dim msg As String = String.Format("The application has encountered a fatal error.{0}{0}{1}", ControlChars.Cr, description)

        VB6Methods.MsgBox6(msg, MsgBoxStyle.Critical, "Fatal error")
    End Sub

    Public Shared Sub UnsupportedMember(ByVal obj As Object, Optional ByVal message As String = Nothing)
        ' In design mode nothing is raised, whatever the configuration says.
        If Not VB6Utils.IsDesignMode Then
            If Not VB6Config.ThrowOnUnsupportedMembers Then Exit Sub

            If message Is Nothing Then
                message = "Unsupported member"
            ElseIf Not message.Contains(" ") Then
                message = "Unsupported member: " & message
            End If

            Err.Raise(999, Description:=message)
        End If
    End Sub

    Public Shared Sub CheckSupportedValue(ByVal obj As Object, ByVal value As Object, ByVal validValue As Object, ByVal message As String)
        ' Object.Equals compares boxed values by value and treats two Nothing values as equal.
        If Not Object.Equals(value, validValue) Then
            UnsupportedMember(obj, message)
        End If
    End Sub

    Public Shared Sub InvalidProcedureCall(Optional ByVal msg As String = Nothing)
        If msg Is Nothing Then msg = "Invalid procedure call or argument"

        Err.Raise(5, Description:=msg)
    End Sub

    Public Shared Sub SubscriptOutOfRange(Optional ByVal msg As String = Nothing)
        If msg Is Nothing Then msg = "Subscript out of range"

        Err.Raise(9, Description:=msg)
    End Sub

    Public Shared Sub InvalidUseOfNull(Optional ByVal msg As String = Nothing)
        If msg Is Nothing Then msg = "Invalid use of Null"

        Err.Raise(94, Description:=msg)
    End Sub

    Public Shared Sub InvalidPropertyValue(Optional ByVal msg As String = Nothing)
        If msg Is Nothing Then msg = "Invalid property value"

        Err.Raise(380, Description:=msg)
    End Sub

    Public Shared Sub ReadOnlyProperty(Optional ByVal message As String = Nothing)
        If message Is Nothing Then
            message = "Property is read-only"
        End If

        Err.Raise(383, Description:=message)
    End Sub

    Public Shared Sub InvalidPropertyArrayIndex(Optional ByVal message As String = Nothing)
        If message Is Nothing Then
            message = "Invalid property array index"
        End If

        Err.Raise(381, Description:=message)
    End Sub

    Public Shared Sub DeviceUnavailable(Optional ByVal message As String = Nothing)
        If message Is Nothing Then
            message = "Device unavailable"
        End If

        Err.Raise(68, Description:=message)
    End Sub

    Public Shared Sub FileNotFound(Optional ByVal message As String = Nothing)
        If message Is Nothing Then
            message = "File not found"
        End If

        Err.Raise(53, Description:=message)
    End Sub

    Public Shared Sub OutOfMemory(Optional ByVal message As String = Nothing)
        If message Is Nothing Then
            message = "Out of memory"
        End If

        Err.Raise(7, Description:=message)
    End Sub

    Public Shared Sub PathNotFound(Optional ByVal message As String = Nothing)
        If message Is Nothing Then
            message = "Path not found"
        End If

        Err.Raise(76, Description:=message)
    End Sub

    Public Shared Sub NullReference(Optional ByVal message As String = Nothing)
        If message Is Nothing Then
            message = "Object variable or With block variable not set"
        End If

        Err.Raise(91, Description:=message)
    End Sub

    Public Shared Sub ObjectRequired(Optional ByVal msg As String = Nothing)
        If msg Is Nothing Then msg = "Object required"

        Err.Raise(424, Description:=msg)
    End Sub

    Public Shared Sub TypeMismatch(Optional ByVal message As String = Nothing)
        If message Is Nothing Then
            message = "Type mismatch"
        End If

        Err.Raise(13, Description:=message)
    End Sub

    Public Shared Sub CantUnload(Optional ByVal message As String = Nothing)
        If message Is Nothing Then
            message = "Can't load or unload this object"
        End If

        Err.Raise(361, Description:=message)
    End Sub

    Public Shared Sub ObjectDoesntSupportPropertyOrMethod(Optional ByVal message As String = Nothing)
        If message Is Nothing Then
            message = "Object doesn't support this property or method"
        End If

        Err.Raise(438, Description:=message)
    End Sub

End Class
