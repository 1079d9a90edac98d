#If CONFIG <> "PocketPC" Then
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

''' <summary>
''' VB6 printer collection. This class is similar to the VB6Forms class.
''' </summary>
''' <remarks></remarks>
<VB6Object("VB.Printers", DefaultMember:="Item", DependsOnComClasses:="VB6SupportLib.Printers")> _
Public Class VB6Printers
    Inherits VB6ReadOnlyCollection(Of VB6Printer)

    ''' <summary>
    ''' Stores the VB6Printer instance returned for "Printer"
    ''' </summary>
    ''' <remarks></remarks>
    Private m_Default As New VB6Printer()

    ''' <summary>
    ''' Constructor fills the collection with new VB6Printer instances
    ''' </summary>
    ''' <remarks>
    ''' This class is instantiated in VB6Methods, and it's not recommended to instantiate VB6Printers directly
    ''' </remarks>
    Public Sub New()
        ' add all printers
        For Each PrinterName As String In Drawing.Printing.PrinterSettings.InstalledPrinters
            Dim oPrinter As New VB6Printer(PrinterName)
            Add(PrinterName, oPrinter)
        Next
    End Sub

    ''' <summary>
    ''' Gets the VB6Printer instance used for the "Printer" object
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property [Default]() As VB6Printer
        Get
            Return m_Default
        End Get
    End Property

    ''' <summary>
    ''' Re-populates the collection. 
    ''' </summary>
    ''' <remarks>This happens automatically at application startup
    ''' and after a call to VB6Methods.Printer6.dialog. <br/><br/>
    ''' Both the collection and the VB6Printer instances for the "Printer" object
    ''' are reinstantiated. Thus, extender data in Object6/Forms6 extensions on printer instances
    ''' is reset. This behavior is unusual since the same printer name for the "Printer" object
    ''' is preserved, and one could expect that the same instance should be returned after the refresh. However,
    ''' there is no information kept by VB6 that would allow such behavior. In the VB6Utils library,
    ''' refresh behavior is consistent to VB6.
    ''' </remarks>
    Public Sub Refresh()
        VB6Methods.m_Printers6 = Nothing
    End Sub


#Region "Conversion operators"

    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6Printers
        Return VB6Variant.ConvertToType(Of VB6Printers)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6Printers) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6Printers)(obj)
    End Operator

#End Region

End Class


''' <summary>
''' VB6 property bag
''' </summary>
''' <remarks></remarks>
<VB6Object("VBRUN.PropertyBag")> _
Public Class VB6PropertyBag

    Dim Properties As New Dictionary(Of String, Object)

    ''' <summary>
    ''' Reads a property name from the bag
    ''' </summary>
    ''' <param name="name">Name of the property</param>
    ''' <param name="defaultValue">Default value if the property was not written</param>
    ''' <remarks></remarks>
    Public Function ReadProperty(ByVal name As String, Optional ByVal defaultValue As Object = Nothing) As Object
        Dim Result As Object = Nothing
        If Properties.TryGetValue(name, Result) Then
            Return Result
        Else
            Return defaultValue
        End If
    End Function

    ''' <summary>
    ''' Writes a new property value to the bag
    ''' </summary>
    ''' <param name="name">Property name</param>
    ''' <param name="value">Property value</param>
    ''' <param name="defaultValue">If <i>value</i> equals <i>defaultValue</i> (or both are Nothing),
    ''' the property is deleted from the bag instead (this is important for Contents)</param>
    ''' <remarks></remarks>
    Public Sub WriteProperty(ByVal name As String, ByVal value As Object, Optional ByVal defaultValue As Object = Nothing)
        If (value Is Nothing AndAlso defaultValue Is Nothing) OrElse (value IsNot Nothing AndAlso value.Equals(defaultValue)) Then
            ' setting a property to its default value removes it from the bag
            If Properties.ContainsKey(name) Then Me.Properties.Remove(name)
            Return
        End If

        ' remember object
        Properties(name) = value
    End Sub

    ''' <summary>
    ''' Gets or sets the entire contents of the bag
    ''' </summary>
    ''' <value>Returns a byte array from GetContents (to be saved to the config file)
    ''' or accepts such bytes array (to be read from the config file)</value>
    ''' <remarks></remarks>
    Public Property Contents() As Object
        Get
            ' serialize to bytes array and allow to save
            Dim Stream As New System.IO.MemoryStream
            Dim Formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            Formatter.Serialize(Stream, Me.Properties)
            Return Stream.GetBuffer()
        End Get
        Set(ByVal value As Object)
            ' we expect a byte array from PropertyBag formatter
            Dim bytes As Byte() = TryCast(value, Byte())
            If bytes Is Nothing Then VB6Errors.TypeMismatch(Nothing)

            ' deserialize
            Dim Stream As New System.IO.MemoryStream(bytes)
            Dim Formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            Me.Properties = CType(Formatter.Deserialize(Stream), Dictionary(Of String, Object))
        End Set
    End Property


#Region "Conversion operators"

    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6PropertyBag
        Return VB6Variant.ConvertToType(Of VB6PropertyBag)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6PropertyBag) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6PropertyBag)(obj)
    End Operator

#End Region

End Class


''' <summary>
''' VB6 regular expressions object
''' </summary>
''' <remarks></remarks>
<VB6Object("VBScript_RegExp_55.RegExp")> _
Public Class VB6RegExp

    Private m_Global As Boolean = False, m_IgnoreCase As Boolean = False
    Private m_MultiLine As Boolean = False, m_Pattern As String = ""

    ''' <summary>
    ''' If True, all matches are returned, otherwise just the first one
    ''' </summary>
    ''' <remarks></remarks>
    Public Property [Global]() As Boolean
        Get
            Return m_Global
        End Get
        Set(ByVal value As Boolean)
            m_Global = value
        End Set
    End Property

    ''' <summary>
    ''' If True, ignore the case in the pattern and source
    ''' </summary>
    ''' <remarks></remarks>
    Public Property IgnoreCase() As Boolean
        Get
            Return m_IgnoreCase
        End Get
        Set(ByVal value As Boolean)
            m_IgnoreCase = value
        End Set
    End Property

    ''' <summary>
    ''' If True, the pattern is a multiline pattern
    ''' </summary>
    ''' <remarks></remarks>
    Public Property MultiLine() As Boolean
        Get
            Return m_MultiLine
        End Get
        Set(ByVal value As Boolean)
            m_MultiLine = value
        End Set
    End Property

    ''' <summary>
    ''' Pattern to match
    ''' </summary>
    ''' <remarks>This object uses the .NET regex syntax, which is mostly identical to VB6/JScript,
    ''' refer to MSDN for detailed information</remarks>
    Public Property Pattern() As String
        Get
            Return m_Pattern
        End Get
        Set(ByVal value As String)
            m_Pattern = value
        End Set
    End Property

    ''' <summary>
    ''' Returns sourceString with all the matched instances of Pattern replaced by replaceVar
    ''' </summary>
    ''' <param name="sourceString">Source string</param>
    ''' <param name="replaceVar">Replacement text</param>
    ''' <remarks></remarks>
    Public Function Replace(ByVal sourceString As String, ByVal replaceVar As String) As String

        ' create regular expressions object
        Dim oRegex As New Regex(Me.Pattern, _
            IIF(Me.MultiLine, RegexOptions.Multiline, RegexOptions.None) Or _
            IIF(Me.IgnoreCase, RegexOptions.IgnoreCase, RegexOptions.None))

        ' replace string
        If Me.Global Then
            Return oRegex.Replace(sourceString, replaceVar)
        Else
            Return oRegex.Replace(sourceString, replaceVar, 1)
        End If

    End Function

    ''' <summary>
    ''' Returns True if the regex matches sourceString
    ''' </summary>
    ''' <param name="sourceString">Source string</param>
    ''' <remarks></remarks>
    Public Function Test(ByVal sourceString As String) As Boolean

        ' create regular expression
        Dim oRegex As New Regex(Pattern, _
            IIF(Me.MultiLine, RegexOptions.Multiline, RegexOptions.None) Or _
            IIF(Me.IgnoreCase, RegexOptions.IgnoreCase, RegexOptions.None))

        ' check
        Return oRegex.IsMatch(sourceString)

    End Function

    ''' <summary>
    ''' Retrieves a collection of all match instances from sourceString
    ''' </summary>
    ''' <param name="sourceString">Source string</param>
    ''' <remarks></remarks>
    Public Function Execute(ByVal sourceString As String) As Object

        ' create regular expressions object
        Dim oRegex As New Regex(Me.Pattern, _
            IIF(Me.MultiLine, RegexOptions.Multiline, RegexOptions.None) Or _
            IIF(Me.IgnoreCase, RegexOptions.IgnoreCase, RegexOptions.None))

        ' iterate through regex matches
        If Me.Global Then
            Dim oMatches As MatchCollection = oRegex.Matches(sourceString)
            Dim lstVbMatches As New List(Of VB6Match)
            For Each vMatch As Match In oMatches
                lstVbMatches.Add(GetVB6Match(vMatch))
            Next
            Return New VB6MatchCollection(lstVbMatches.ToArray)
        Else
            Dim oMatch As Match = oRegex.Match(sourceString)
            If oMatch.Success Then
                Return New VB6MatchCollection(New VB6Match() {GetVB6Match(oMatch)})
            Else
                Return New VB6MatchCollection()
            End If
        End If

    End Function

    Private Function GetVB6Match(ByVal m As Match) As VB6Match
        Dim Items As New List(Of String)
        If m.Groups.Count > 1 Then
            For iItems As Integer = 1 To (m.Groups.Count - 1)
                Items.Add(m.Groups(iItems).Value)
            Next
        End If
        Dim vSubMatches As New VB6SubMatches(Items.ToArray)
        Return New VB6Match(m.Index, m.Length, vSubMatches, m.Value)
    End Function


#Region "Conversion operators"

    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6RegExp
        Return VB6Variant.ConvertToType(Of VB6RegExp)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6RegExp) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6RegExp)(obj)
    End Operator

#End Region

End Class


''' <summary>
''' VB6's compiled regular expressions object
''' </summary>
''' <remarks></remarks>
<VB6Object("VBScript_RegExp_55.MatchCollection", DefaultMember:="Item")> _
Public Class VB6MatchCollection
    Inherits VB6ReadOnlyCollection(Of VB6Match)

    Friend Sub New(ByVal ParamArray matches() As VB6Match)
        For Each vMatch As VB6Match In matches
            Add(Guid.NewGuid.ToString, vMatch)
        Next
    End Sub

#Region "Conversion operators"

    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6MatchCollection
        Return VB6Variant.ConvertToType(Of VB6MatchCollection)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6MatchCollection) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6MatchCollection)(obj)
    End Operator

#End Region

End Class


''' <summary>
''' VB6's matching object
''' </summary>
''' <remarks></remarks>
<VB6Object("VBScript_RegExp_55.Match", DefaultMember:="Value")> _
Public Class VB6Match

    Private m_FirstIndex As Integer = 0, m_Length As Integer = 0
    Private m_SubMatches As Object, m_Value As String = ""

    Friend Sub New(ByVal index As Integer, ByVal len As Integer, _
        ByVal matches As Object, ByVal val As String)
        m_FirstIndex = index
        m_Length = len
        m_SubMatches = matches
        m_Value = val
    End Sub

    ''' <summary>
    ''' Index of the first character in Value
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property FirstIndex() As Integer
        Get
            Return m_FirstIndex
        End Get
    End Property

    ''' <summary>
    ''' Length of Value
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Length() As Integer
        Get
            Return m_Length
        End Get
    End Property

    ''' <summary>
    ''' List of text matched in parentheses
    ''' </summary>
    ''' <remarks>Value is a VB6SubMatches instance</remarks>
    Public ReadOnly Property SubMatches() As Object
        Get
            Return m_SubMatches
        End Get
    End Property

    ''' <summary>
    ''' Text that was matched
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Value() As String
        Get
            Return m_Value
        End Get
    End Property

    ''' <summary>
    ''' Returns The value of the Value property
    ''' </summary>
    Public Overloads Overrides Function ToString() As String
        Return Value
    End Function


#Region "Conversion operators"

    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6Match
        Return VB6Variant.ConvertToType(Of VB6Match)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6Match) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6Match)(obj)
    End Operator

#End Region

End Class


''' <summary>
''' VB6's submatches object
''' </summary>
''' <remarks></remarks>
<VB6Object("VBScript_RegExp_55.SubMatches", DefaultMember:="Item")> _
Public Class VB6SubMatches
    Inherits VB6ReadOnlyCollection(Of String)

    Friend Sub New(ByVal ParamArray matches() As String)
        For Each vMatch As String In matches
            Add(Guid.NewGuid.ToString, vMatch)
        Next
    End Sub

#Region "Conversion operators"

    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6SubMatches
        Return VB6Variant.ConvertToType(Of VB6SubMatches)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6SubMatches) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6SubMatches)(obj)
    End Operator

#End Region

End Class


''' <summary>
''' VB6 Screen object
''' </summary>
''' <remarks></remarks>
<VB6Object("VB.Screen")> _
Public Class VB6Screen

    Friend Sub New()
        ' this class is instantiated as VB6Methods.m_Screen6
    End Sub

    ''' <summary>
    ''' Returns horizontal twips per screen pixel in the primary screen
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property TwipsPerPixelX() As Single
        Get
            Return CInt(VB6Utils.PixelsToTwipsX(1))
        End Get
    End Property

    ''' <summary>
    ''' Returns vertical twips per screen pixel in the primary screen
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property TwipsPerPixelY() As Single
        Get
            Return CInt(VB6Utils.PixelsToTwipsY(1))
        End Get
    End Property

    ''' <summary>
    ''' Returns the width of the primary screen in twips
    ''' </summary>
    ''' <remarks>The screen is always measured in twips. the value
    ''' depends on the screen resolution (twips/point setting in the Display Control Panel applet).
    ''' If the application is running on a high-DPI display (Vista+), the resolution setting
    ''' does not matter since it's scaled automatically, and the twips/point setting is now
    ''' merely cosmetic.</remarks>
    Public ReadOnly Property Width() As Single
        Get
            Return Screen.PrimaryScreen.Bounds.Width * TwipsPerPixelX
        End Get
    End Property

    ''' <summary>
    ''' Returns the height of the primary screen in twips
    ''' </summary>
    ''' <remarks>The screen is always measured in twips. the value
    ''' depends on the screen resolution (twips/point setting in the Display Control Panel applet)</remarks>
    Public ReadOnly Property Height() As Single
        Get
            Return Screen.PrimaryScreen.Bounds.Height * TwipsPerPixelY
        End Get
    End Property

    ''' <summary>
    ''' Returns the active form
    ''' </summary>
    ''' <remarks>If the active window in the MDI application is an MDI child, this returns the active MDI child.
    ''' Otherwise, the property returns the open form that contains the focus, or Nothing if there is none.</remarks>
    Public ReadOnly Property ActiveForm() As Object
        Get
            ' does this thread belong to an MDI child?
            If VB6MdiForm.GetMdiInstance(False) IsNot Nothing AndAlso VB6MdiForm.GetMdiInstance(False).ActiveMdiChild IsNot Nothing Then Return VB6MdiForm.GetMdiInstance(False).ActiveMdiChild

            ' this is the VB6 order
            If VB6SpecialMethods.ClientOpenForms IsNot Nothing Then

                ' return the form that contains the focus
                For Each vForm As Form In VB6SpecialMethods.ClientOpenForms
                    If vForm.ContainsFocus Then Return vForm
                Next

            End If

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns the ActiveControl for the active form (if any)
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property ActiveControl() As Object
        Get
            Dim vForm As Form = CType(ActiveForm, Form)
            If vForm IsNot Nothing Then Return vForm.ActiveControl
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns the number of fonts
    ''' </summary>
    ''' <remarks>Obsolete in favor of -System.Drawing.FontFamily.Families.Count()
    ''' because character sets in families are not covered by this property (Screen.FontCount sums
    ''' the character sets for each font); returns single fonts available on the system</remarks>
    <Obsolete("This property returns the number of font families and doesn't include character-set versions inside families. Use the FontFamily.Families collection to suppress this warning.")> _
    <VB6Annotation(WarningID:=VB6WarningID.Screen_FontCount)> _
    Public ReadOnly Property FontCount() As Short
        Get
            Return CShort(Drawing.FontFamily.Families.Length)
        End Get
    End Property

    ''' <summary>
    ''' Returns a font name
    ''' </summary>
    ''' <param name="index">Font index</param>
    ''' <remarks>Returns the font name for a given font index,
    ''' based on the collection of available font families. Character sets are not
    ''' accounted for in this version of the property (see VB6 help for details).</remarks>
    <Obsolete("This property returns the collection of font families and doesn't include character-set versions inside families. Use the FontFamily.Families collection to suppress this warning.")> _
    <VB6Annotation(WarningID:=VB6WarningID.Screen_Fonts)> _
    Default Public ReadOnly Property Fonts(ByVal index As Integer) As String
        Get
            Return Drawing.FontFamily.Families(index).Name
        End Get
    End Property

    Private m_MousePointer As VBRUN.MousePointerConstants = VBRUN.MousePointerConstants.vbDefault
    Private m_MouseIcon As Drawing.Bitmap

    ''' <summary>
    ''' Gets or sets the mouse pointer in all active forms
    ''' </summary>
    ''' <remarks>Hourglass pointers are applied globally through Application.UseWaitCursor.
    ''' Other values are applied to all open forms that are VB6Form instances.
    ''' VB6 does not reflect modifications to the cursor by Windows API calls.</remarks>
    <Obsolete("The Screen6.MousePointer property sets or returns the MousePointer property of the active form, but only if it's a VB6Form.")> _
    <VB6Annotation(WarningID:=VB6WarningID.Screen_MousePointer)> _
    Public Property MousePointer() As VBRUN.MousePointerConstants
        Get
            Return m_MousePointer
        End Get
        Set(ByVal value As VBRUN.MousePointerConstants)
            If value <> m_MousePointer Then

                ' deal with global mouse pointer
                If value = VBRUN.MousePointerConstants.vbHourglass OrElse value = VBRUN.MousePointerConstants.vbArrowHourglass Then
                    Application.UseWaitCursor = True
                Else
                    ' the wait cursor was set by this property
                    If System.Windows.Forms.Application.UseWaitCursor Then System.Windows.Forms.Application.UseWaitCursor = False

                    ' iterate forms
                    For Each vForm As Form In VB6SpecialMethods.ClientOpenForms
                        Dim vb6Form As VB6Form = TryCast(vForm, VB6Form)

                        ' set if supported
                        If vb6Form IsNot Nothing Then vb6Form.MousePointer = value
                    Next
                End If
            End If

            ' new value
            m_MousePointer = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the icon displayed in the mouse pointer when MousePointer = 99 (Custom)
    ''' </summary>
    ''' <remarks>This property is annotated and obsolete; assignments throw an error.</remarks>
    <VB6Annotation(WarningID:=VB6WarningID.Screen_MouseIcon)> _
    <Obsolete("The MouseIcon property always returns Nothing. Assignments to it throw an exception.")> _
    Public Property MouseIcon() As Drawing.Bitmap
        Get
            Return Nothing
        End Get
        Set(ByVal value As Drawing.Bitmap)
            VB6Errors.UnsupportedMember(Me, "The MouseIcon property always returns Nothing. Assignments to it throw an exception.")
        End Set
    End Property

End Class
#End If
