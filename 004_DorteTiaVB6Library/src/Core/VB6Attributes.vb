''' <summary>
''' Names the VB6 object (ProgID or "Library.Class") that a class of this library replaces, with
''' the mapping hints the migration reads: default member, ignored or translated members.
''' </summary>
<AttributeUsage(AttributeTargets.Class Or AttributeTargets.Interface Or AttributeTargets.Enum Or AttributeTargets.Module, Inherited:=False)>
Public NotInheritable Class VB6ObjectAttribute
    Inherits Attribute

    Public Sub New(ByVal typeName As String)
        Me.TypeName = typeName
    End Sub

    Public ReadOnly Property TypeName As String
    Public Property AlternateName As String
    Public Property MappingType As Type
    Public Property DefaultMember As String
    Public Property DefaultPropertyValues As String
    Public Property DependsOnAssemblies As String
    Public Property DependsOnComClasses As String
    Public Property IgnoreMembers As String
    Public Property InheritedMembers As String
    Public Property TranslateMembers As String
    Public Property TranslateProperties As String
    Public Property TranslateEvents As String
    Public Property TreatAsEnum As Boolean
    Public Property TypeLibrary As String
    Public Property TypeLibraryNamespace As String
End Class

''' <summary>
''' Marks a member that the migration reports with the given warning.
''' </summary>
<AttributeUsage(AttributeTargets.All, Inherited:=False)>
Public NotInheritable Class VB6AnnotationAttribute
    Inherits Attribute

    Public Property WarningID As VB6WarningID
    Public Property UseClassSuffix As Boolean
End Class

''' <summary>
''' Names the VB6 function or operator that a member replaces; suffix is appended to the
''' translated name and hidden marks members kept for backward compatibility.
''' </summary>
<AttributeUsage(AttributeTargets.All, Inherited:=False, AllowMultiple:=True)>
Public NotInheritable Class VB6SignatureAttribute
    Inherits Attribute

    Public Sub New(ByVal signature As String, Optional ByVal suffix As String = "", Optional ByVal hidden As Boolean = False)
        Me.Signature = signature
        Me.Suffix = suffix
        Me.Hidden = hidden
    End Sub

    Public ReadOnly Property Signature As String
    Public ReadOnly Property Suffix As String
    Public ReadOnly Property Hidden As Boolean
End Class

''' <summary>
''' Tells the migration to translate a class to another one of this library.
''' </summary>
<AttributeUsage(AttributeTargets.Class, Inherited:=False)>
Public NotInheritable Class VB6TranslateAttribute
    Inherits Attribute

    Public Sub New(ByVal targetName As String, ByVal warningID As VB6WarningID)
        Me.TargetName = targetName
        Me.WarningID = warningID
    End Sub

    Public ReadOnly Property TargetName As String
    Public ReadOnly Property WarningID As VB6WarningID
End Class

''' <summary>
''' How a property is stored in a VB6 binary (.frx) file.
''' </summary>
Public Enum VB6BinaryFormat
    ByteArray0
    ByteArray1
End Enum

<AttributeUsage(AttributeTargets.Property, Inherited:=True)>
Public NotInheritable Class VB6BinaryPropertyAttribute
    Inherits Attribute

    Public Sub New(ByVal format As VB6BinaryFormat, Optional ByVal offset As Integer = -1, Optional ByVal length As Integer = -1)
        Me.Format = format
        Me.Offset = offset
        Me.Length = length
    End Sub

    Public ReadOnly Property Format As VB6BinaryFormat
    Public ReadOnly Property Offset As Integer
    Public ReadOnly Property Length As Integer
End Class

''' <summary>
''' The warnings that VB6Annotation and VB6Translate attach to members.
''' </summary>
Public Enum VB6WarningID
    None
    [Object]
    UnsupportedProperty
    UnsupportedEvent
    ForEachOnMultidimArray
    LSet_Structures
    AmbientProperties_MessageReflect
    AmbientProperties_Palette
    AmbientProperties_ShowGrabHandles
    AmbientProperties_ShowHatching
    AmbientProperties_TextAlign
    AmbientProperties_UIDead
    App_LogEvent
    App_NonModalAllowed
    App_OleRequestPendingMsgText
    App_OleRequestPendingMsgTitle
    App_OleRequestPendingTimeout
    App_OleServerBusyMsgText
    App_OleServerBusyMsgTitle
    App_OleServerBusyRaiseError
    App_OleServerBusyTimeout
    App_RetainedProject
    App_TaskVisible
    App_Title
    App_UnattendedApp
    ContextInfo_GetTransaction
    Menu_NegotiatePosition
    ObjectConstruct_ConstructString
    ObjectContext_Count
    Screen_FontCount
    Screen_Fonts
    Screen_MouseIcon
    Screen_MousePointer
    SecurityProperty_GetDirectCreatorName
    SecurityProperty_GetOriginalCreatorName
    UserDocument_ObsoleteProperties
    UserDocument_Scroll
    UserDocument_SetViewport
    UserDocument_ViewportProperties
End Enum
