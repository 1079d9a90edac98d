''' <summary>
''' Every member has a do-nothing default, so a subclass overrides only what it needs.
''' </summary>
Public MustInherit Class VB6ObjectSupportBase
    Public Overridable Function ParseProperties(ByVal info As Object) As Object
        Return Nothing
    End Function
    Public Overridable Function GeneratePropertyCode(ByVal info As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' Leaves nestedXml unchanged and returns the one-argument result.
    ''' </summary>
    Public Overridable Function GeneratePropertyCode(ByVal info As Object, ByRef nestedXml As String) As String
        Return GeneratePropertyCode(info)
    End Function
    Public Overridable Function GenerateEpilogueCode(ByVal info As Object) As String
        Return ""
    End Function
End Class
