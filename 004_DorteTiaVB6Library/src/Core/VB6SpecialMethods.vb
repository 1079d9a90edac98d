Imports System.Reflection

''' <summary>
''' Members that migrated code needs where VB6 had a language feature rather than a function: a
''' property passed by value, default members, and the client program's identity.
''' </summary>
Public Module VB6SpecialMethods

    ''' <summary>
    ''' Returns its argument. VB6 passed a property's value to a ByRef parameter as a copy;
    ''' wrapping the property in ByVal6 keeps that, whatever the callee does with the parameter.
    ''' </summary>
    Public Function ByVal6(Of T)(ByVal value As T) As T
        Return value
    End Function

    ''' <summary>
    ''' The value of an object's default member (the DefaultMember of its VB6Object attribute, or
    ''' the member named by DefaultMemberAttribute), when it is a property or function that takes
    ''' no argument; any other value is returned as it is.
    ''' </summary>
    Public Function GetDefaultMember6(ByVal value As Object) As Object
        If TypeOf value Is VB6Variant Then value = DirectCast(value, VB6Variant).Value
        If Not VB6VariantMethods.IsObject6(value) Then Return value

        Dim t As Type = value.GetType()
        Dim memberName As String = Nothing
        Dim attr As VB6ObjectAttribute = Nothing
        If Functions.TryGetCustomAttribute(t, attr) Then memberName = attr.DefaultMember
        If String.IsNullOrEmpty(memberName) Then
            Dim dm As DefaultMemberAttribute = Nothing
            If Functions.TryGetCustomAttribute(t, dm) Then memberName = dm.MemberName
        End If
        If String.IsNullOrEmpty(memberName) Then Return value

        For Each mi As MemberInfo In t.GetMember(memberName, MemberTypes.Property Or MemberTypes.Method Or MemberTypes.Field, BindingFlags.Public Or BindingFlags.Instance)
            Select Case mi.MemberType
                Case MemberTypes.Property
                    Dim pi As PropertyInfo = DirectCast(mi, PropertyInfo)
                    If pi.CanRead AndAlso pi.GetIndexParameters().All(Function(p) p.IsOptional) Then
                        Return pi.GetValue(value, pi.GetIndexParameters().Select(Function(p) p.DefaultValue).ToArray())
                    End If
                Case MemberTypes.Method
                    Dim meth As MethodInfo = DirectCast(mi, MethodInfo)
                    If meth.ReturnType IsNot GetType(Void) AndAlso meth.GetParameters().All(Function(p) p.IsOptional) Then
                        Return meth.Invoke(value, meth.GetParameters().Select(Function(p) p.DefaultValue).ToArray())
                    End If
                Case MemberTypes.Field
                    Return DirectCast(mi, FieldInfo).GetValue(value)
            End Select
        Next
        Return value
    End Function

    ''' <summary>
    ''' As GetDefaultMember6, but a value that already is a T is returned as it is.
    ''' </summary>
    Public Function GetDefaultMember6(Of T)(ByVal value As Object) As Object
        If TypeOf value Is T Then Return value
        Return GetDefaultMember6(value)
    End Function

    ''' <summary>
    ''' The assembly of the program that uses this library.
    ''' </summary>
    Public ReadOnly Property ClientAssembly() As Assembly
        Get
            Dim result As Assembly = Assembly.GetEntryAssembly()
            If result Is Nothing Then result = Assembly.GetExecutingAssembly()
            Return result
        End Get
    End Property

    Public ReadOnly Property ClientInfo() As ApplicationServices.AssemblyInfo
        Get
            Return New ApplicationServices.AssemblyInfo(ClientAssembly)
        End Get
    End Property

    Public ReadOnly Property ClientProcess() As Process
        Get
            Return Process.GetCurrentProcess()
        End Get
    End Property

    Public ReadOnly Property ClientOpenForms() As FormCollection
        Get
            Return Application.OpenForms
        End Get
    End Property

    ''' <summary>
    ''' App.HelpFile of the client program.
    ''' </summary>
    Public Property ClientHelpFile() As String = ""

End Module
