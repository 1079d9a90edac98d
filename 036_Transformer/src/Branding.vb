Imports System.Reflection

''' <summary>
''' The build's branding: the application's name and whether this is an alpha build (it is not;
''' menu items for unsupported features stay hidden).
''' </summary>
Public NotInheritable Class Branding

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property IsAlphaBuild As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' What follows the version number where the program shows it: nothing in a release build.
    ''' </summary>
    Public Shared ReadOnly Property VersionSuffix As String
        Get
            Return If(IsAlphaBuild, " (alpha)", String.Empty)
        End Get
    End Property

    ''' <summary>
    ''' The product name of the program that runs, or its assembly name where it has none.
    ''' </summary>
    Public Shared Function GetApplicationName() As String
        Dim program = If(Assembly.GetEntryAssembly(), Assembly.GetExecutingAssembly())
        Dim product = program.GetCustomAttribute(Of AssemblyProductAttribute)()
        If product IsNot Nothing AndAlso Not String.IsNullOrEmpty(product.Product) Then
            Return product.Product
        End If
        Return program.GetName().Name
    End Function

End Class

Public Module modBranding

    Public Function GetApplicationName() As String
        Return Branding.GetApplicationName()
    End Function

End Module
