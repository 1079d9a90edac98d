
''' <summary>
''' Shared state for the library assembly and for the default base types resolved from legacy type
''' names.
''' </summary>
Public Module ExternalObjectsHelpers

  Public LibraryNamespace As String = GetType(VB6Utils).Namespace
  Public ReadOnly LibraryNamespaceWPF As String = "DorteTia.WPF6Library"
  Public LibraryAssembly As Reflection.Assembly = GetType(VB6Utils).Assembly

  Public IsWpfApplication As Boolean = False

  Public DefaultControlType As Type
  Public DefaultFormType As Type
  Public DefaultMdiFormType As Type
  Public DefaultUserControlType As Type
  Public DefaultPropertyPageType As Type
  Public DefaultUserDocumentType As Type
  Public DefaultDataEnvironmentType As Type

  ''' <summary>
  ''' These names have no built-in mapping, so they resolve only through VB6ObjectAttributes or
  ''' VB6Utils.TypesWithProgID. Anything not registered yet stays Nothing. This must run before
  ''' IsWpfControl, which needs DefaultControlType.
  ''' </summary>
  Public Sub SetDefaultObjectTypes()
    DefaultFormType = ConvertTypeNameToNetType("VB.Form")
    DefaultMdiFormType = ConvertTypeNameToNetType("VB.MDIForm")
    DefaultUserControlType = ConvertTypeNameToNetType("VB.UserControl")
    DefaultPropertyPageType = ConvertTypeNameToNetType("VB.PropertyPage")
    DefaultUserDocumentType = ConvertTypeNameToNetType("VB.UserDocument")
    DefaultDataEnvironmentType = ConvertTypeNameToNetType("DERuntimeObjects.DataEnvironment")
    If DefaultFormType IsNot Nothing Then
      ' WPF mode is detected purely from the form type's name prefix.
      IsWpfApplication = DefaultFormType.Name.StartsWith("WPF")
      If IsWpfApplication Then
        DefaultControlType = DefaultFormType.BaseType.BaseType.BaseType.BaseType
      Else
        DefaultControlType = DefaultFormType.BaseType.BaseType.BaseType.BaseType
      End If
      If DefaultControlType.Name <> "Control" AndAlso
         DefaultControlType.Name <> "FrameworkElement" Then
        Stop
      End If
    End If
  End Sub

  Public Function IsWpfControl(type As Type) As Boolean
    ' True only in WPF mode and only for types deriving from DefaultControlType.
    If Not DefaultControlType.IsAssignableFrom(type) OrElse Not IsWpfApplication Then Return False
    Return True
  End Function

  Public Function GetControlParentProperty(control As Object) As Object

    ' Windows Forms controls answer directly. Other controls walk up to the first base type in
    ' System.Windows.Controls and read its Parent by reflection; any failure gives Nothing.
    Dim RealControl = TryCast(control, Windows.Forms.Control)
    If RealControl IsNot Nothing Then Return RealControl.Parent

    Dim ControlType As Type = control.GetType.BaseType
    While ControlType IsNot Nothing AndAlso ControlType.Namespace <> "System.Windows.Controls"
      ControlType = ControlType.BaseType
    End While

    Try
      Dim ParentProperty = ControlType.GetProperty("Parent")
      If ParentProperty Is Nothing Then Return Nothing
      Return ParentProperty.GetValue(control, Nothing)
    Catch ex As Exception
      Return Nothing
    End Try

  End Function

End Module
