''' <summary>
''' Holds only Public Const String fields, which VB treats as Shared, so callers read them as
''' VB6WarningMessages.Name without an instance. A Const value is copied into each referencing
''' assembly when that assembly is compiled, so editing a text here does not change an already built
''' caller until that caller is rebuilt. Member names written inside the texts are plain string
''' content, and the compiler never checks them against real members.
''' </summary>
Public Class VB6WarningMessages

    ''' <summary>
    ''' Texts with {0} or {1} are composite-format strings. When filled with String.Format, every
    ''' index needs a matching argument, or a FormatException is thrown. For the same reason, a
    ''' literal curly brace added to any of these texts must be written as {{ or }}. The three
    ''' Property Get/Let/Set texts differ only in the block kind, and each takes one argument name.
    ''' </summary>
    Public Const ByrefArgumentInPropertyGet As String = "Argument '{0}' was passed by reference in Property Get."
    Public Const ByrefArgumentInPropertyLet As String = "Argument '{0}' was passed by reference in Property Let."
    Public Const ByrefArgumentInPropertySet As String = "Argument '{0}' was passed by reference in Property Set."
    Public Const DifferentScopeInPropertyLetSet As String = "Property Let and Property Set blocks had different scope. Broader scope assumed."
    ''' <summary>
    ''' {0} takes the argument's current name and {1} the name it had in the Property Set block, so
    ''' swapping the two arguments reverses the meaning of the message.
    ''' </summary>
    Public Const ArgumentWithDifferentNameInPropertySet As String = "Argument '{0}' was originally named '{1}' in Property Set block."
    Public Const DefaultPropertyWithZeroArguments As String = "Default properties with zero (nonoptional) arguments aren't supported."
    Public Const DifferentDefaultValuesInProperties As String = "Property block had different values for '{0}' optional parameter."
    Public Const GosubInsideSingleLineIf As String = "Convert next statement into a multilined If...EndIf block, and ensure that label '{0}' immediately follows the Goto/Gosub statement."
    Public Const DefaultFormReferenceInSameForm As String = "Reference to default form instance '{0}' was converted to Me keyword."
    ''' <summary>
    ''' The declared size must be a numeric literal or a constant with a numeric value; any
    ''' arithmetic in the size expression keeps this warning.
    ''' </summary>
    Public Const UnknownFixedLengthStringSize As String = "Unknown size for fixed-length string '{0}' variable: change variable declaration to use a numeric value or a constant that has a numeric value (no math operations allowed)."
    Public Const SuppressWithEventsWithFonts As String = "The WithEvents clause has been dropped for '{0}' variable, because .NET Font objects don't expose any event."
    Public Const FontChangedEventHandlerNotInvoked As String = "Handler for FontChanged event isn't invoked."
    ''' <summary>
    ''' TransposeArray6 is named only inside the string, so renaming that helper leaves this text
    ''' pointing at the old name. The same holds for GetDefaultMember6, SetDefaultMember6,
    ''' StringBuilder6, Erase6, ClearArray6 and the other names ending in 6 below.
    ''' </summary>
    Public Const ForEachOnMultidimArray As String = "Insert a call to TransposeArray6 method if process order in following For Each loop is significant."
    ''' <summary>
    ''' The text promises that weights of 400 or lower clear Bold and weights of 700 or higher set
    ''' it. Whenever the replacement's thresholds change, this text must change with them.
    ''' </summary>
    Public Const SetFontWeight As String = "The Font.Weight property isn't supported. This method affects sets Bold property to False if value is 400 or lower, or sets the Bold property to True if value is 700 or higher."
    ''' <summary>
    ''' Pairs with the setter text above: reading yields only 400 or 700, so any other weight that
    ''' is written never reads back as written.
    ''' </summary>
    Public Const GetFontWeight As String = "The Font.Weight property isn't supported. This method always returns 400 for regular fonts or 700 for bold fonts."
    ''' <summary>
    ''' {0} is the Declare name and {1} the method that replaced its calls; reversing them names the
    ''' wrong member as deletable.
    ''' </summary>
    Public Const AliasedDeclare As String = "References to the '{0}' Declare have been replaced by calls to the '{1}' method. Check that this Declare is useless and then delete it."
    Public Const UnableToAutoDispose As String = "An On Error or GoSub statement prevents from generating Try-Finally block that clears IDisposable local variables. "
    Public Const CreatedAliasedMethod As String = "This overload of the '{0}' method has been generated to support by-reference values passed to ParamArray parameter."
    ''' <summary>
    ''' Two rewrites remove the restriction: move the GoSub target into a method, or turn the loop
    ''' into a Do While block.
    ''' </summary>
    Public Const GosubInsideFor As String = "GoSub/On Gosub statements inside For and For Each loops aren't supported. Convert target code into a method or convert the loop into a Do While block."
    Public Const UnreadableProperty As String = "Unable to read the '{0}' property. Please run the VB Migration Partner Project Dumper add-in from inside Visual Basic 6."
    Public Const IgnoredIfBlock As String = "Code in current #If ,#ElseIf, or #Else block hasn't been upgraded."
    Public Const DefaultDataEnvironmentReferenceInSameClass As String = "Reference to default DataEnvironment instance '{0}' was converted to Me keyword."
    Public Const VariableTransformedIntoProperty As String = "The '{0}' variable has been transformed into a property because it must implement an interface member."
    ''' <summary>
    ''' {0} appears twice and {1} once, and one argument fills both {0} slots. For example, passing
    ''' "Foo" and "IBar" renders 'Foo_Aliased' and 'IBar.Foo'.
    ''' </summary>
    Public Const AliasedPropertyAdded As String = "The '{0}_Aliased' property was added because the original property doesn't match the '{1}.{0}' interface member's signature."
    ''' <summary>
    ''' Uses the same slots as the text above: {0} is the property, used twice, and {1} is the
    ''' interface.
    ''' </summary>
    Public Const AliasedPropertyRequired As String = "The '{0}' property doesn't match the '{1}.{0}' interface member's signature. Please add a ReadOnly or WriteOnly private Property that implements the interface member correctly."
    Public Const UnableToExtractBinaryProperty As String = "Unable to extract '{0}' binary property."
    Public Const GoSubKeyword As String = "GoSub, On GoTo, and On GoSub keywords produce unmaintainable code. Please edit the original VB6 code to get rid of this keyword."
    Public Const AddinsNotSupported As String = "Visual Basic 6 add-ins can't be converted, because the VBIDE object model isn't supported by VB.NET."
    Public Const UnsupportedControl As String = "Controls of type '{0}' aren't supported. This control was replaced by a dummy variable to make the VB.NET compiler happy."
    Public Const UnsupportedPropertyPage As String = "PropertyPage items are converted to UserControls."
    Public Const UnsupportedUserDocument As String = "UserDocument items are converted to UserControls."
    ''' <summary>
    ''' {0} is the designer name and {1} its file.
    ''' </summary>
    Public Const UnsupportedDesigner As String = "Designer '{0}' can't be converted (file '{1}')."
    Public Const UnsupportedCompileTimeExpression As String = "Unsupported compile-time expression: '{0}'."
    Public Const CommentedAsInvalid As String = "Next statement was commented out because it would be invalid in VB.NET."
    Public Const AssignedParamArray As String = "One or more elements of '{0}' ParamArray are modified, but changes are not propagated back to callers. Consider using the FixParamArray pragma to generate an aliased method."
    Public Const UnableToTranslateCurrentStatement As String = "Unable to translate next statement. Please fix this code manually."
    ''' <summary>
    ''' Assigning Nothing is offered as the supported alternative, because the next access to the
    ''' default instance creates a new one.
    ''' </summary>
    Public Const AssignmentToDefaultFormInstance As String = "VB.NET doesn't support assigning new objects to default form instances. Assigning Nothing causes a new instance to be created and has the same effect."
    Public Const MissingGetDefaultMember As String = "Unable to read default member of symbol '{0}'. Consider using the GetDefaultMember6 helper method."
    Public Const MissingSetDefaultMember As String = "Unable to assign default member of symbol '{0}'. Consider using the SetDefaultMember6 helper method."
    Public Const AddressOfUsedInStandardMethod As String = "AddressOf keyword can't be used in calls to standard (non-Declare) methods. (You can subclass a window by overriding its WndProc protected method.)"
    ''' <summary>
    ''' {0} takes the Windows API method and {1} the function it is passed to as an argument.
    ''' </summary>
    Public Const ApiImproperlyUsed As String = "Using the '{0}' Windows API method as an argument to the '{1}' function might result in a string filled with spaces. Please split the next line in two statements."
    ''' <summary>
    ''' These three texts carry no slot and do not name the member they refer to.
    ''' </summary>
    Public Const UnsupportedProperty As String = "Unsupported property. Assigning this property a nondefault value throws an exception."
    Public Const UnsupportedMethod As String = "Unsupported method. Invoking this method throws an exception."
    Public Const UnsupportedEvent As String = "Unsupported event. This event will be never raised."
    Public Const FixOptionalParams As String = "Next statement accounts for empty, null, and missing optional parameters."
    ''' <summary>
    ''' The ByRef value is lost only when the method exits through an unhandled exception; a normal
    ''' exit still returns it.
    ''' </summary>
    Public Const ByrefVB6Variant As String = "The value of ByRef parameter '{0}' won't be returned back to the caller if the method exits because of an unhandled exception."
    Public Const DeepCloningMayBeRequired As String = "Change DeepCloning constant to True if the structure contains arrays of arrays or arrays of ICloneable structures."
    ''' <summary>
    ''' Unlike most slots here, {0} is not wrapped in quotes. It takes the conversion method name,
    ''' and {1} takes the argument name.
    ''' </summary>
    Public Const ConversionPreventsByrefSemantics As String = "Using the {0} conversion method on argument '{1}' prevents by-reference semantics."
    Public Const InnerObjectArrayAssumed As String = "The '{0}' memeber is assumed to contain an array of standard (non VB6Variant) elements."
    ''' <summary>
    ''' Applies to fields of a user-defined type held in a VB6Variant; the fields can be read but
    ''' not written.
    ''' </summary>
    Public Const UdtAssignmentToVB6Variant As String = "Fields in a user-defined type stored in a VB6Variant variable can't be written to."
    ''' <summary>
    ''' {0} is unquoted and takes the name of the created resource file.
    ''' </summary>
    Public Const LocalizedResourceFile As String = "Additional localized resource file {0} has been created. Include this file in current project and write plumbing code for using it."
    Public Const ObjectSerializationCode As String = "Insert the code that serializes the object here"
    Public Const ObjectDeserializationCode As String = "Insert the code that deserializes the object here"
    Public Const DeclareForVisualBasicRuntime As String = "Declare statements used to access the Visual Basic runtime aren't supported."
    ''' <summary>
    ''' The "Removed" variants further down mirror these two texts; when one wording changes, its
    ''' removed twin should change with it.
    ''' </summary>
    Public Const UnusedMember As String = "The '{0}' member isn't used anywhere in current application."
    Public Const UnusedMemberRecursive As String = "The '{0}' member is referenced only by members that haven't found to be used in the current application."
    Public Const UnreachableCode As String = "Unreachable code detected."
    ''' <summary>
    ''' {1} receives the whole list of replacement members as one string; the text adds no
    ''' separators of its own.
    ''' </summary>
    Public Const ReplaceableDeclare As String = "You can replace calls to the '{0}' unmanaged method with the following .NET member(s): {1}."
    Public Const UnnecessaryTerminateMethod As String = "This '{0}' method appears to be useless. Please delete it in the original project and restart migration."
    Public Const UnassignedParameter As String = "The '{0}' parameter is neither assigned in current method nor is passed to methods that modify it. Consider changing its declaration using the ByVal keyword."
    ''' <summary>
    ''' The doubled quote marks are the VB escape for one quote character, so the rendered text
    ''' shows "As" inside double quotes.
    ''' </summary>
    Public Const MissingAs As String = "The '{0}' symbol was defined without an explicit ""As"" clause."
    Public Const ConcatenationInLoop As String = "String concatenation inside a loop. Consider declaring the '{0}' variable as a StringBuilder6 object."
    ''' <summary>
    ''' {0} opens the sentence and takes the number of merged blocks, so passing 3 renders "3 nested
    ''' If...End If blocks have been merged."
    ''' </summary>
    Public Const MergedIfs As String = "{0} nested If...End If blocks have been merged."
    Public Const UnableToUseTryCatch As String = "Unable to use Try-Catch in current method."
    Public Const ReturnWithoutGoSubs As String = "The VB6 code contains a Return but no GoSub has been found in current method."
    Public Const ImplicitlyDeclared As String = "The '{0}' variable wasn't declared explicitly."
    Public Const ComTypeLib As String = "Current project references the '{0}' COM type library."
    Public Const UnreachableCodeRemoved As String = "Unreachable code removed."
    Public Const UnusedMemberRemoved As String = "The '{0}' member has been removed because it isn't used anywhere in current application."
    Public Const UnusedMemberRecursiveRemoved As String = "The '{0}' member has been removed because it is referenced only by members that haven't found to be used in the current application."
    Public Const UnnecessaryInitializeMethod As String = "The '{0}' method is empty because all its statements were rendered as class field initializers."
    Public Const UnreferencedTypeLib As String = "The '{0}' type library is never used in current project. Consider deleting it from VB6 project references."

    ' Interaction module
    Public Const SavePicture As String = "The SavePicture method isn't fully supported. The SavePicture6 replacement method always saves the image in BMP format."
    Public Const LoadPicture As String = "The LoadPicture method isn't fully supported. The LoadPicture6 replacement throws an exception if any argument other the FileName is provided."
    ''' <summary>
    ''' &lt;NNN&gt; is literal text for the reader, not a format slot; String.Format only interprets
    ''' curly braces, so this passes through unchanged.
    ''' </summary>
    Public Const LoadResString As String = "If possible, replace the call to LoadResString method with a reference to a My.Resources.str<NNN> member, where NNN is the resource ID."
    ''' <summary>
    ''' The doubled quotes render as single quote characters around bmp, cur and ico. &lt;TYPE&gt;
    ''' and &lt;NNN&gt; are literal text, not format slots.
    ''' </summary>
    Public Const LoadResPicture As String = "If possible, replace the call to LoadResPicture method with a reference to a My.Resources.<TYPE><NNN> member, where TYPE can be ""bmp"", ""cur"", or ""ico"" and NNN is the resource ID."
    Public Const LoadResData As String = "If possible, replace the call to LoadResData method with a reference to a My.Resources member."
    Public Const UnableToApplyThreadStatic As String = "Unable to apply the ThreadStatic attribute to local static variables. Transform the variable into a module field and re-migrate."
    ''' <summary>
    ''' IMEStatus6 always returns 0; the text points to DefaultImeMode and ImeMode in
    ''' System.Windows.Forms as the .NET equivalents.
    ''' </summary>
    Public Const IMEStatus As String = "The IMEStatus function isn't supported. The IMEStatus6 replacement method always returns 0. In VB.NET, this functionality is replaced by the DefaultImeMode property of most controls and by the ImeMode enumeration, both in the System.Windows.Forms namespace."
    ''' <summary>
    ''' The length counts bytes, at two per character as the LenB text states, so a length of 4
    ''' covers two characters.
    ''' </summary>
    Public Const LeftB As String = "The LeftB function isn't supported. The LeftB6 replacement method behaves like Left, except it takes the length in bytes instead of characters."
    ''' <summary>
    ''' For example, a three-character string gives LenB6 = 6. A Structure argument gets whatever
    ''' Marshal.SizeOf reports for its marshaled layout, not a character count.
    ''' </summary>
    Public Const LenB As String = "The LenB function isn't supported. The LenB6 replacement method returns twice the number of the characters (if used with string arguments) or delegates to the System.Runtime.InteropServices.Marshal.SizeOf method (if used with Structure arguments)."
    ''' <summary>
    ''' Unlike the LeftB and RightB texts, this text names only the start argument as counted in
    ''' bytes.
    ''' </summary>
    Public Const MidB As String = "The MidB function isn't supported. The MidB6 replacement method behaves like Mid, except it takes the start argument in bytes instead of characters."
    Public Const RightB As String = "The RightB function isn't supported. The RightB6 replacement method behaves like Right, except it takes the length in bytes instead of characters."
    ''' <summary>
    ''' Same byte-based length rule as LeftB and RightB, applied to InputString.
    ''' </summary>
    Public Const InputB As String = "The InputB function isn't supported. The InputB6 replacement method behave like InputString, except it takes the length in bytes instead of characters."
    Public Const VarPtr As String = "The VarPtr function isn't supported. The VarPtr6 replacement method always throws an exception."
    Public Const StrPtr As String = "The StrPtr function isn't supported. The StrPtr6 replacement method always throws an exception."
    Public Const ObjPtr As String = "The ObjPtr function isn't supported. The ObjPtr6 replacement method always throws an exception."

    ' Documenter
    Public Const CursorsNotSupported As String = "Cursor resources aren't supported. Convert the resource to a bitmap or icon, then manually edit this code."
    Public Const IconsNeedConversion As String = "Icon resources might need to be converted to bitmaps, by invoking the Icon.ToBitmap method."
    Public Const LSet_Structures As String = "The LSet keyword isn't supported for structures. This replacement method attempts to perform the copy but might crash the application."

    ''' <summary>
    ''' {0} is the parameter name. The text applies only when a static array may be passed to that
    ''' parameter.
    ''' </summary>
    Public Const EraseInsideMethod As String = "If a static array is passed to the '{0}' parameter, then the Erase6 method should be replaced with ClearArray6."

    ' DDE
    Public Const Calendar As String = "The Calendar property isn't supported. The Calendar6 replacement property always returns 0 (vbCalGreg). Assigning a non-zero value to this property throws an exception."
    ''' <summary>
    ''' Unlike the replacements that throw, LinkTimeout keeps what is assigned, so reading it back
    ''' returns the written value even though DDE ignores it.
    ''' </summary>
    Public Const LinkTimeout As String = "The LinkTimeout property isn't supported. This property retains the value assigned to it but has no effect on DDE communications."
    Public Const LinkError As String = "The LinkError event isn't supported. This event never fires in converted VB.NET projects."

    ' VB6Control
    Public Const HasDC As String = "The HasDC property isn't supported and always returns False."
    Public Const hDC As String = "The hDC property requires that the ReleaseHdc method be invoked when the hDC handle isn't used any longer."
    Public Const Image As String = "The Image property isn't  supported."
    Public Const FontTransparent As String = "FontTransparent property isn't supported and always returns True. Assigning False to this property throws an exception."
    Public Const Palette As String = "The Palette property isn't supported. Assigning a non-Nothing value to this property throws an exception."
    Public Const PaletteMode As String = "The PaletteMode property isn't supported. Assigning a non-zero value to this property throws an exception."
    Public Const Appearance As String = "The Appearance property isn't supported. Assigning a zero value throws an exception."
    Public Const ClipControls As String = "The ClipControls property isn't supported. Assigning a True value to this property throws an exception."
    ''' <summary>
    ''' Object is a reserved keyword, so the declaration escapes it in brackets; the field's name is
    ''' still Object.
    ''' </summary>
    Public Const [Object] As String = "The Object property isn't supported. This replacement property returns a reference to the control itself."
    Public Const DataBindings As String = "The DataBindings property isn't supported and always returns Nothing."
    ''' <summary>
    ''' The leading "1-" is the numeric value the replacement accepts, and any other assigned value
    ''' throws. The same number-name pattern appears in 0-Horizontal, 1-FixedSingle and the other
    ''' enum values below.
    ''' </summary>
    Public Const DrawMode As String = "DrawMode property isn't supported and always returns 1-Blackness. Assigning any value other than 1 throws an exception."

    ' VB6Application
    Public Const App_LogEvent As String = "When using the LogEvent method to log to the Windows EventLog, the source name will be '.NET Application' instead of 'VBRuntime' as in Visual Basic 6."
    ''' <summary>
    ''' Reading delegates to My.Application.Info.Title and assigning throws, so migrated code that
    ''' wrote App.Title has to set the main form's Text instead.
    ''' </summary>
    Public Const App_Title As String = "The Title property isn't fully supported. Reading this property returns the value of My.Application.Info.Title property. Assignments throws an exception. You can change the text displayed in Windows Task Manager by assigning a new value to the main form's Text property."
    Public Const App_UnattendedApp As String = "The UnattendedApp property isn't supported. This replacement property always returns False."
    Public Const App_NonModalAllowed As String = "The NonModalAllowed property isn't supported and always returns True."
    Public Const App_TaskVisible As String = "The TaskVisible property isn't supported. This replacement property always returns True. Assigning False to it throws an exception."
    Public Const App_RetainedProject As String = "The RetainedProject property isn't supported and always returns False."
    ''' <summary>
    ''' The Ole* texts in this group share one rule: reading returns the empty or default value, and
    ''' only that same value may be assigned without an exception.
    ''' </summary>
    Public Const App_OleRequestPendingMsgText As String = "The OleRequestPendingMsgText property isn't supported. It always returns an empty string. Assigning a non-empty string throws an exception."
    Public Const App_OleRequestPendingMsgTitle As String = "The OleRequestPendingMsgTitle property isn't supported. It always returns an empty string. Assigning a non-empty string throws an exception."
    Public Const App_OleRequestPendingTimeout As String = "The OleRequestPendingTimeout property isn't supported. It always returns zero. Assigning a non-zero value throws an exception."
    Public Const App_OleServerBusyMsgText As String = "The OleServerBusyMsgText property isn't supported. It always returns an empty string. Assigning a non-empty string throws an exception."
    Public Const App_OleServerBusyMsgTitle As String = "The OleServerBusyMsgTitle property isn't supported. It always returns an empty string. Assigning a non-empty string throws an exception."
    Public Const App_OleServerBusyRaiseError As String = "The OleServerBusyRaiseError property isn't supported. It always returns False. Assigning a True value throws an exception."
    Public Const App_OleServerBusyTimeout As String = "The OleServerBusyTimeout property isn't supported. It always returns zero. Assigning a non-zero value throws an exception."

    ' VB6Screen
    Public Const Screen_FontCount As String = "This property returns the number of font families and doesn't include character-set versions inside families. Use the FontFamily.Families collection to suppress this warning."
    Public Const Screen_Fonts As String = "This property returns the collection of font families and doesn't include character-set versions inside families. Use the FontFamily.Families collection to suppress this warning."
    ''' <summary>
    ''' The effect is limited to an active form that is a VB6Form.
    ''' </summary>
    Public Const Screen_MousePointer As String = "The Screen6.MousePointer property sets or returns the MousePointer property of the active form, but only if it's a VB6Form."
    Public Const Screen_MouseIcon As String = "The MouseIcon property always returns Nothing. Assignments to it throw an exception."

    ' VB6ContextInfo, VB6ObjectContext, etc.
    Public Const ContextInfo_GetTransaction As String = "The GetTransaction method isn't supported and always returns Nothing."
    Public Const ObjectContext_Count As String = "The Count property isn't supported and always returns zero."

    ' VB6SecurityProperty
    Public Const SecurityProperty_GetDirectCreatorName As String = "The GetDirectCreatorName method isn't supported and always returns the same value as the GetDirectCallerName method."
    Public Const SecurityProperty_GetOriginalCreatorName As String = "The GetOriginalCreatorName method isn't supported and always returns the same value as the GetOriginalCallerName method."

    ' VB6ObjectConstruct
    Public Const ObjectConstruct_ConstructString As String = "You can access the COM+ construct string directly from the argument passed to the Construct method."

    ' VB6IMTxAS
    Public Const IMTxAS_SafeRef As String = "The SafeRef method isn't supported. This replacement method simply returns its argument."
    Public Const IMTxAS_RecycleSurrogate As String = "The RecycleSurrogate method isn't supported"

    ' VB6Encoder
    Public Const Encoder_EncodeScriptFile As String = "The EncodeScriptFile method isn't supported and always throw an exception."

    Public Const Menu_NegotiatePosition As String = "The NegotiatePosition property isn't supported. Assigning any non-zero value to it throws an exception."
    Public Const Label_WordWrap As String = "The WordWrap property isn't supported. This property always returns True, assigning False to it throws an exception."
    Public Const Frame_BorderStyle As String = "Assigning the BorderStyle property might cause a runtime error."

    Public Const TreeView_CreateDragImage As String = "The CreateDrawImage method isn't supported. Invoking this method throws an exception."
    Public Const TreeView_DropHighlight As String = "The DropHighlight property retains its value between calls but otherwise has no effect on the user interface."

    Public Const ProgressBar_Negotiate As String = "The Negotiate property isn't supported. This property always returns False. Assigning a True value throws an exception."
    Public Const ProgressBar_Orientation As String = "The Orientation property isn't supported. This property always returns 0-Horizontal. Assigning a non-zero value throws an exception."
    Public Const ProgressBar_BorderStyle As String = "The BorderStyle property isn't supported. This property always returns 1-FixedSingle. Assigning a value other than 1 throws an exception."

    ''' <summary>
    ''' DisabledImageList and HotImageList both read back ImageList, so all three image states show
    ''' the same images.
    ''' </summary>
    Public Const ToolBar_DisabledImageList As String = "The DisabledImageList property isn't supported. It always returns the value of the ImageList property. Assignments throw an exception."
    Public Const ToolBar_HotImageList As String = "The HotImageList property isn't supported. It always returns the value of the ImageList property. Assignments throw an exception."
    Public Const ToolBar_BorderStyle As String = "The BorderStyle property isn't supported. It always returns 0=None, assignments to it throw an exception."
    Public Const ToolBar_Controls As String = "The Controls property isn't supported. It always returns an empty collection."
    Public Const ToolBar_Change As String = "The Change event isn't supported, because toolbars can't be customized."
    Public Const ToolBar_Style As String = "The Style property isn't supported. It always returns 0=tbrStandard, assignments to it throw an exception."
    Public Const ToolBar_Customize As String = "The Customize method isn't supported. Invoking it throws an exception."
    Public Const ToolBar_SaveToolbar As String = "The SaveToolbar method isn't supported. Invoking it throws an exception."
    Public Const ToolBar_RestoreToolbar As String = "The RestoreToolbar method isn't supported. Invoking it throws an exception."

    Public Const TabStrip_MultiSelect As String = "The MultiSelect property isn't supported. It always returns False, assigning True to it throws an exception."
    Public Const TabStrip_Separators As String = "The Separators property isn't supported. It always returns True, assigning False to it throws an exception."
    Public Const TabStrip_TabMinWidth As String = "The TabMinWidth property isn't supported. It always returns 0, assigning a non-zero value to it throws an exception."
    Public Const TabStrip_TabStyle As String = "The TabStyle property isn't supported. It always returns 0-Standard, assigning a non-zero value to it throws an exception."
    Public Const TabStrip_DeselectAll As String = "The DeselectAll method isn't supported. Executing it has no effect whatsoever."
    Public Const TabStrip_HighLighted As String = "The HighLighted property isn't supported. It always returns False, assigning True to it throws an exception."

    Public Const Slider_SelectRange As String = "The SelectRange property isn't supported. It always returns False. Assigning a True value to it throws an exception."
    Public Const Slider_SelLength As String = "The SelLength property isn't supported. It always returns 0. Assigning a non-zero value to it throws an exception."
    Public Const Slider_SelStart As String = "The SelStart property isn't supported. It always returns 0. Assigning a non-zero value to it throws an exception."
    Public Const Slider_TextPosition As String = "The TextPosition property isn't supported. It always returns 0-AboveLeft. Assigning a non-zero value to it throws an exception."
    Public Const Slider_ClearSel As String = "The ClearSel method isn't supported. Invoking this method throws an exception."

    Public Const TreeView_StartLabelEdit As String = "The StartLabelEdit method works only if the LabelEdit property is set to 0-tvwAutomatic."

    Public Const ListView_ColumnHeaderIcons As String = "The ColumnHeaderIcons property isn't supported. It always returns the value of the SmallImageList property. Assignments throw an exception."
    Public Const ListView_FlatScrollBar As String = "The FlatScrollBar property isn't supported and always returns False. Assigning True to it throws an exception."
    Public Const ListView_TextBackground As String = "The TextBackground property isn't supported and always returns 1-Opaque. Assigning a 0-Transparent value to it throws an exception."
    Public Const ListView_Ghosted As String = "The Ghosted property isn't supported. It always returns False. Assigning True to it throws an exception."
    Public Const ListSubItem_ToolTipText As String = "The ToolTipText property isn't supported and always returns an empty string. Assigning a non-empty string to it throws an exception."
    ''' <summary>
    ''' Reading returns the parent VB6ListItem's Icon. Assigning that same value or Nothing is
    ''' accepted; only a different, non-Nothing value throws.
    ''' </summary>
    Public Const ListSubItem_ReportIcon As String = "The ReportIcon property isn't supported. It always returns the Icon property of the parent VB6ListItem object. Assigning a different, non-Nothing value to it throws an exception."

    Public Const ImageList_Draw As String = "The Draw method does not support the imlSelected and imlFocus values for the Style parameter."

    Public Const UpDown_AutoBuddy As String = "The AutoBuddy property isn't supported and always returns False. You must manually set the buddy control at design time. Assigning a True value throws an exception."

    Public Const FlatScrollBar_Appearance As String = "The Appearance property isn't supported. It always returns 0-fsb3D. Assigning a non-zero value throws an exception."
    Public Const FlatScrollBar_Arrows As String = "The Arrows property isn't supported. It always returns 0-cc2Both. Assigning a non-zero value throws an exception."

    Public Const DTPicker_CallbackKeyDown As String = "The CallbackKeyDown event isn't supported."
    Public Const DTPicker_Format As String = "The Format event isn't supported."
    Public Const DTPicker_FormatSize As String = "The FormatSize event isn't supported."

    Public Const Slider_Text As String = "The Text property isn't supported. This replacement property always returns an empty string; assigning a non-empty string to it throws an exception."

    Public Const MaskEditBox_MaxLength As String = "The MaxLength property isn't supported. This replacement property always returns 0; assigning a non-zero value to it throws an exception."

    Public Const MonthView_BackColor As String = "The BackColor property isn't supported. This replacement property does nothing"
    Public Const MonthView_Appearance As String = "The Appearance property isn't supported. This replacement property always returns 1-cc23D; assigning a different value throws an exception."
    Public Const MonthView_BorderStyle As String = "The BorderStyle property isn't supported. This replacement property always returns 0-cc2None; assigning a different value throws an exception."

    Public Const SSTab_ShowFocusRect As String = "The ShowFocusRect property isn't supported. This replacement property always returns True; assigning a False value throws an exception."
    Public Const SSTab_Style As String = "The Style property isn't supported. This replacement property approximates the expected behavior by setting the TabControl.SizeMode property."
    Public Const SSTab_TabsPerRow As String = "The TabsPerRows property isn't supported. This replacement property approximates the expected behavior by setting the TabControl.MultiLine property."
    Public Const SSTab_WordWrap As String = "The WordWrap property isn't supported. This replacement property always returns False; assigning a True value throws an exception."
    ''' <summary>
    ''' Nothing is the only value accepted here and for TabPicture below.
    ''' </summary>
    Public Const SSTab_Picture As String = "The Picture property isn't supported. This replacement property always returns Nothing; assigning a non-Nothing value throws an exception."
    Public Const SSTab_TabPicture As String = "The TabPicture property isn't supported. This replacement property always returns Nothing; assigning a non-Nothing value throws an exception."
    Public Const SSTab_TabEnabled As String = "The TabEnabled property relies on the TabPage.Enable property, which Microsoft depracated and considers as unsupported."
    Public Const SSTab_TabVisible As String = "The TabEnabled property relies on the TabPage.Visible property, which Microsoft depracated and considers as unsupported."
    Public Const SSTab_BackColor As String = "The BackColor and ForeColor properties aren't supported."

    Public Const RichTextBox_DisableNoScroll As String = "The DisableNoScroll property isn't supported. It always returns False, assigning True to it throws an exception."
    Public Const RichTextBox_OleObjects As String = "The OLEObjects property isn't supported and always returns an empty collection of System.Object objects."
    Public Const RichTextBox_SelPrint As String = "The SelPrint method isn't supported. Invoking this method throws an exception."
    Public Const RichTextBox_AutoVerbMenu As String = "The AutoVerb property isn't supported. This replacement property always returns False. Assigning a True value throws an exception."

    Public Const FileSystemObject_GetStandardStream As String = "GetStandardStream method isn't supported. This replacement property always returns Nothing. Use the System.Console class if you're authoring a console application."
    Public Const FileSystemObject_ShareName As String = "ShareName property isn't supported. This replacement property always returns an empty string."

    Public Const DataGrid_DataFormats As String = "The DataFormats property isn't fully supported. This replacement property returns the DataFormats object returned by the inner ActiveX control."

    ''' <summary>
    ''' Unsupported parameters arrive as zero or Nothing, so a handler cannot tell them apart from a
    ''' real zero or Nothing.
    ''' </summary>
    Public Const WebBrowser_BeforeNavigate2 As String = "The pDisp, Flags, PostData, and Headers parameters of the BeforeNavigate2 event are not supported, and are always zero or Nothing."
    Public Const WebBrowser_NavigateComplete2 As String = "The pDisp parameter of the NavigateComplete2 event isn't supported, and is always Nothing."
    Public Const WebBrowser_DocumentComplete As String = "The pDisp parameter of the DocumentComplete event isn't supported and is always Nothing."
    Public Const WebBrowser_DownloadBegin As String = "The DownloadBegin event is not supported. You may use the FileDownload event however."
    Public Const WebBrowser_DownloadComplete As String = "The DownloadComplete event is not supported. You may use the FileDownload event however."
    Public Const WebBrowser_FileDownload As String = "The ActiveDocument and Cancel parameters of the FileDownload event are not supported."
    Public Const WebBrowser_NavigateError As String = "The NavigateError event is not supported."
    Public Const WebBrowser_NewWindow2 As String = "The pDisp parameter of the NewWindow2 event isn't supported, and is always Nothing."
    Public Const WebBrowser_PrintTemplateInstantiation As String = "The PrintTemplateInstantiation event is not supported."
    Public Const WebBrowser_PrintTemplateTeardown As String = "The PrintTemplateTeardown event is not supported."
    Public Const WebBrowser_PrivacyImpactedStateChange As String = "The PrivacyImpactedStateChange event is not supported."
    Public Const WebBrowser_PropertyChange As String = "The PropertyChange event is not supported."
    Public Const WebBrowser_SetPhishingFilterStatus As String = "The SetPhishingFilterStatus event is not supported."
    Public Const WebBrowser_SetSecureLockIcon As String = "The SetSecureLockIcon event is not supported."
    Public Const WebBrowser_StatusTextChange As String = "The Text parameter of the StatusTextChanged event isnt't supported, and is always Nothing."
    Public Const WebBrowser_TitleChange As String = "The TitleChange event is not supported."
    Public Const WebBrowser_UpdatePageStatus As String = "The UpdatePageStatus event is not supported."
    Public Const WebBrowser_WindowClosing As String = "The WindowClosing event is not supported."
    Public Const WebBrowser_AddressBar As String = "The AddressBar property isn't supported. This replacement property retains the value assigned to it, but has no effect."
    Public Const WebBrowser_Application As String = "The Application property isn't supported. This replacement property always returns Nothing."
    Public Const WebBrowser_FullScreen As String = "The FullScreen property isn't supported. This replacement property retains the value assigned to it, but has no effect."
    Public Const WebBrowser_MenuBar As String = "The MenuBar property isn't supported. This replacement property retains the value assigned to it, but has no effect."
    Public Const WebBrowser_Offline As String = "The Offline property isn't supported. This replacement property retains the value assigned to it, but has no effect."
    Public Const WebBrowser_RegisterAsBrowser As String = "The RegisterAsBrowser property isn't supported. This replacement property retains the value assigned to it, but has no effect."
    Public Const WebBrowser_Resizable As String = "The Resizable property isn't supported. This replacement property retains the value assigned to it, but has no effect."
    Public Const WebBrowser_StatusBar As String = "The StatusBar property isn't supported. This replacement property retains the value assigned to it, but has no effect."
    Public Const WebBrowser_TheaterMode As String = "The TheaterMode property isn't supported. This replacement property retains the value assigned to it, but has no effect."
    Public Const WebBrowser_Toolbar As String = "The Toolbar property isn't supported. This replacement property retains the value assigned to it, but has no effect."
    ''' <summary>
    ''' One text covers all seven events, and it applies only when the control is hosted on a VB.NET
    ''' form.
    ''' </summary>
    Public Const WebBrowser_ObsoleteEvents As String = "The ClientToHostWindow, OnVisible, WindowSetHeight, WindowSetLeft, WindowSetTop, WindowSetWidth, and WindowSetResizable events are never raised if the control is hosted on a VB.NET form."

    Public Const UserControl_Extender As String = "The Extender property isn't supported. This replacement property always returns a reference to the control itself."
    Public Const UserControl_ContainedControls As String = "The ContainedControls property isn't supported. This replacement property always returns the controls in the Controls6 collection."
    Public Const UserControl_DataMembers As String = "The DataMembers property isn't supported. This replacement property always returns Nothing."
    Public Const UserControl_ClipBehavior As String = "The ClipBehavior property isn't supported. It always returns 0-None, assigning a non-zero value throws an exception."
    Public Const UserControl_MaskPicture As String = "The MaskPicture property isn't supported. It always returns Nothing, assigning a non-Nothing value throws an exception."
    Public Const UserControl_MaskColor As String = "The MaskColor property isn't supported. It always returns 0-Black, assigning a different color throws an exception."
    ''' <summary>
    ''' Because the read is synchronous, the AsyncReadComplete text below states that the event
    ''' fires right after AsyncRead returns; keep the two texts consistent.
    ''' </summary>
    Public Const UserControl_AsyncRead As String = "The AsyncRead method isn't fully supported. This replacement method reads the property in a synchronous fashion."
    Public Const UserControl_CancelAsyncRead As String = "The CancelAsyncRead method isn't supported. This replacement method does nothing."
    Public Const UserControl_AccessKeys As String = "The AccessKeys property isn't supported. This replacement property doesn't affect the way hotkeys are handled."
    ''' <summary>
    ''' Covers all three property-bag events with one text.
    ''' </summary>
    Public Const UserControl_IgnoredEvent As String = "The InitProperties, ReadProperties, and WriteProperties event are never executed."
    Public Const UserControl_HitBehavior As String = "The HitBehavior property isn't supported. This replacement property always returns 1-UseRegion, assigning a different value throws an exception."
    Public Const UserControl_HyperLink As String = "The HyperLink property isn't supported. This replacement property always returns Nothing."
    Public Const UserControl_PropertyPages As String = "The PropertyPages property isn't supported. This replacement property does nothing."
    Public Const UserControl_AccessKeyPress As String = "The AccessKeyPress event isn't supported."
    Public Const UserControl_AsyncReadProgress As String = "The AsyncReadProgress event isn't supported."
    ''' <summary>
    ''' Relies on the synchronous AsyncRead described above; a progress event cannot occur, which is
    ''' why AsyncReadProgress is listed as unsupported.
    ''' </summary>
    Public Const UserControl_AsyncReadComplete As String = "The AsyncReadComplete event isn't fully supported. This event fires immediately after invoking the AsyncRead method."
    Public Const UserControl_GetDataMember As String = "The GetDataMember event isn't supported."
    Public Const UserControl_HitTest As String = "The HitTest event isn't supported."
    Public Const AmbientProperties_MessageReflect As String = "The MessageReflect property isn't supported. This replacement property always returns False."
    Public Const AmbientProperties_Palette As String = "The Palette property isn't supported. This replacement property always returns Nothing."
    Public Const AmbientProperties_ShowGrabHandles As String = "The ShowGrabHandles property isn't supported. This replacement property always returns False."
    Public Const AmbientProperties_ShowHatching As String = "The ShowHatching property isn't supported. This replacement property always returns False."
    Public Const AmbientProperties_TextAlign As String = "The TextAlign property isn't supported. This replacement property always returns 0-General."
    Public Const AmbientProperties_UIDead As String = "The UIDead property isn't supported. This replacement property always returns False."
    Public Const UserDocument_Scroll As String = "The Scroll event isn't supported"
    Public Const UserDocument_SetViewport As String = "The SetViewport method isn't supported. This replacement method does nothing."
    ''' <summary>
    ''' One text covers all five properties, so a change in behavior for any one of them needs its
    ''' own text.
    ''' </summary>
    Public Const UserDocument_ObsoleteProperties As String = "The ContinuousScroll, HScrollSmallChange, ScrollBars, VScrollSmallChange, and MinWidth properties aren't supported. These replacement properties retain the value assigned to them but have no effect."
    ''' <summary>
    ''' The mapping is positional: ViewportHeight to Height, ViewportLeft to Left, ViewportTop to
    ''' Top, and ViewportWidth to Width.
    ''' </summary>
    Public Const UserDocument_ViewportProperties As String = "The ViewportHeight, ViewportLeft, ViewportTop, and ViewportWidth properties aren't supported. These replacement properties return the value of the Height, Left, Top, and Width properties, respectively."
    Public Const SSOption_DblClick As String = "The DblClick event isn't supported and never fires for this control."
End Class
