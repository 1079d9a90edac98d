''' <summary>
''' Represents a VB6 Variant. Use it whenever you need a Variant type.
''' </summary>
Public Structure VB6Variant
	Implements IEnumerable, IConvertible

#Region " Shared "

	''' <summary>
	''' Gets an empty <see cref="VB6Variant" />.
	''' </summary>
	Public Shared ReadOnly Empty As New VB6Variant

	''' <summary>
	''' Gets a <see cref="VB6Variant" /> containing Null.
	''' </summary>
	Public Shared ReadOnly Null As New VB6Variant(DBNull.Value)

	''' <summary>
	''' Gets a <see cref="VB6Variant" /> containing Nothing.
	''' </summary>
	Public Shared ReadOnly [Nothing] As New VB6Variant(Nothing)

#End Region

#Region " Interface "

	''' <summary>
	''' Gets the value wrapped in this Variant.
	''' </summary>
	Public ReadOnly Value As Object

	''' <summary>
	''' Gets the VarType of this Variant.
	''' </summary>
	Friend ReadOnly Type As VariantType

	''' <summary>
	''' Creates a Variant from a value.
	''' </summary>
	Public Sub New(ByVal value As Object)

		' Nothing is stored with the Object subtype, which keeps it distinct from Empty.
		If (value Is Nothing) Then
			Me.Type = VariantType.Object
			Me.Value = Nothing
			Return

		ElseIf VB6VariantMethods.IsEmpty6(value) Then
			' Empty is stored as subtype UserDefinedType with Value "", and VarType reads that
			' pair back as Empty. A variant made with New VB6Variant and no argument is also
			' Empty, because its Type field is 0, which is VariantType.Empty.
			' ExplicitlyCreated relies on the two forms differing in Type.
			Me.Type = VariantType.UserDefinedType
			Me.Value = ""			' VB semantic
			Return

		ElseIf VB6VariantMethods.IsNull6(value) Then
			' The DBNull instance is kept as the value, so IsNull can also detect it through
			' the value.
			Me.Type = VariantType.Null
			Me.Value = value
			Return

		ElseIf VB6VariantMethods.IsMissing6(value) Then
			Me.Type = VariantType.Error
			' Missing is an Error subtype with this exact sentinel string as its Value.
			' IsMissing, the optional defaults of Item and EvalArgumentCount all compare
			' against the same literal, so all of them must change together.
			Me.Value = "(Missing Value)" & vbVerticalTab & vbFormFeed
			Return

		ElseIf VB6Methods.IsError6(value) Then
			' "Value" will be left Nothing
			Me.Type = VariantType.Error
			' The value stays Nothing, so ToString returns "" for this variant before it ever
			' reaches the Error branch.
			Return

		ElseIf TypeOf value Is VB6Variant Then
			Dim other As VB6Variant = DirectCast(value, VB6Variant)

			' The array is copied again so the new variant does not share it with the source
			' variant. The subtype is recomputed from the runtime element type, so a subtype
			' given through the two-argument constructors is not carried over.
			If other.IsArray Then
				' Need to clone the operand
				Me.Value = DirectCast(other.Value, Array).Clone()
				Me.Type = GetVarType(other.Value.GetType)
			Else
				Me.Value = other.Value
				Me.Type = other.VarType
			End If
			Return

		ElseIf TypeOf value Is Array Then
			Me.Type = GetVarType(value.GetType)
			' Array.Clone is shallow. A fresh array is made, but object or Variant elements
			' are still shared between the copies.
			Me.Value = DirectCast(value, Array).Clone()		' VB6 semantic
			Return

		Else
			Me.Type = GetVarType(value.GetType)
			Me.Value = value
			Return
		End If
	End Sub

	''' <summary>
	''' Create a Variant with the given VarType.
	''' </summary>
	Friend Sub New(ByVal value As Object, ByVal varType As VariantType)
		Me.New(value)
		' The value is first classified by the Object constructor, so arrays are still cloned,
		' and then the subtype is overwritten. IsNull still detects a DBNull value whatever
		' subtype is given here.
		Me.Type = varType
	End Sub

	''' <summary>
	''' Creates an array Variant.
	''' </summary>
	Public Sub New(ByVal value As Array, ByVal ty As Type)
		' This overload stores the caller's array without cloning it, so later writes through
		' either reference are visible to both. ty is the element type; the Array flag is
		' added here.
		Me.Value = value
		Me.Type = GetVarType(ty) Or VariantType.Array
	End Sub

	''' <summary>
	''' Returns an IEnumerator.
	''' </summary>
	Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		' Strings are IEnumerable, so a String variant enumerates its characters. An explicit
		' Empty, which holds "", yields nothing. An unassigned Empty, which holds Nothing,
		' raises ObjectRequired.
		If TypeOf Value Is IEnumerable Then
			Return DirectCast(Value, IEnumerable).GetEnumerator()

		ElseIf Value Is Nothing OrElse Not VB6VariantMethods.IsObject6(Value) Then
			VB6Errors.ObjectRequired(Nothing)
		Else
			Err.Raise(438)
		End If
		Return Nothing
	End Function

#End Region

#Region " Conversion "

	''' <summary>
	''' Compares this Variant against a value.
	''' </summary>
	Public Function CompareTo(ByVal num As Boolean) As VB6Variant
		' Booleans, and the integer types below, are widened to Double and compared
		' numerically.
		Return CompareTo(VBMigrationPartner_Support.CDbl6(num))
	End Function

	Public Function CompareTo(ByVal num As Byte) As VB6Variant
		Return CompareTo(VBMigrationPartner_Support.CDbl6(num))
	End Function

	Public Function CompareTo(ByVal num As Short) As VB6Variant
		Return CompareTo(VBMigrationPartner_Support.CDbl6(num))
	End Function

	Public Function CompareTo(ByVal num As Integer) As VB6Variant
		Return CompareTo(VBMigrationPartner_Support.CDbl6(num))
	End Function

	Public Function CompareTo(ByVal num As Long) As VB6Variant
		Return CompareTo(VBMigrationPartner_Support.CDbl6(num))
	End Function

	Public Function CompareTo(ByVal num As Single) As VB6Variant
		Return CompareTo(VBMigrationPartner_Support.CDbl6(num))
	End Function

	Public Function CompareTo(ByVal num As Double) As VB6Variant
		Select Case VarType
			Case VariantType.Null
				Return Me

			Case VariantType.Empty
				' Rule 2
				Return (0.0).CompareTo(num)

			Case VariantType.String
				' Rule 2
				If Value Is Nothing OrElse Value.ToString.Length = 0 Then
					' An empty string compares greater than any number. For example, ""
					' against 5 gives 1.
					Return 1			' Rule 1
				ElseIf IsNumeric Then
					Return VBMigrationPartner_Support.CDbl6(Value).CompareTo(num)
				Else
					' A non-numeric string is compared as text against the number's
					' current-culture text, using culture-sensitive String.CompareTo.
					Return Value.ToString().CompareTo(num.ToString())
				End If

			Case VariantType.Object
				' Rule 2
				Return VBMigrationPartner_Support.CDbl6(GetNumericValue()).CompareTo(num)

			Case Else
				Return VBMigrationPartner_Support.CDbl6(Value).CompareTo(num)
		End Select
	End Function

	Public Function CompareTo(ByVal num As Decimal) As VB6Variant
		Select Case VarType
			Case VariantType.Null
				Return Me

			Case VariantType.Empty
				' Rule 2
				Return (0D).CompareTo(num)

			Case VariantType.String
				' Rule 2
				If Value Is Nothing OrElse Value.ToString.Length = 0 Then
					Return 1			' Rule 1
				ElseIf IsNumeric Then
					Return CDec(Value).CompareTo(num)
				Else
					Return Value.ToString().CompareTo(num.ToString())
				End If

			Case VariantType.Object
				' Rule 2
				Return New Decimal(GetNumericValue()).CompareTo(num)

			Case Else
				Return CDec(Value).CompareTo(num)
		End Select
	End Function

	Public Function CompareTo(ByVal num As Date) As VB6Variant
		Select Case VarType
			Case VariantType.Null
				Return Me

			Case VariantType.Empty
				' Rule 2
				Return CType(Me, Date).CompareTo(num)

			Case VariantType.String
				' Rule 2
				If Value Is Nothing OrElse Value.ToString.Length = 0 Then
					Return 1			' Rule 1
				ElseIf IsNumeric Then
					Return VBMigrationPartner_Support.CDbl6(Value).CompareTo(VBMigrationPartner_Support.CDbl6(num))
				Else
					Return Value.ToString().CompareTo(num.ToString())
				End If

			Case VariantType.Object
				' Rule 2
				Return VBMigrationPartner_Support.CDbl6(GetNumericValue()).CompareTo(VBMigrationPartner_Support.CDbl6(num))

			Case Else
				Return VBMigrationPartner_Support.CDbl6(Value).CompareTo(VBMigrationPartner_Support.CDbl6(num))
		End Select
	End Function

	Public Function CompareTo(ByVal num As String) As VB6Variant
		Select Case VarType
			Case VariantType.Null
				Return Me

			Case VariantType.Empty
				' Rule 2
				Return "".CompareTo(num)

			Case VariantType.String
				' Rule 3
				Return GetStringValue().CompareTo(num)

			Case Else
				' Rule 4
				Return GetStringValue().CompareTo(num)
		End Select
	End Function

	Public Function CompareTo(ByVal num As Char) As VB6Variant
		' A Char compares as a one-character string.
		Return CompareTo(CStr(num))
	End Function

	Public Function CompareTo(ByVal var As VB6Variant) As VB6Variant
		' Null on either side is returned as the result so callers can propagate it. The
		' receiver is checked first, so Null compared with Null returns the receiver.
		If IsNull Then
			Return Me 				' throwing InvalidUseOfNull is done by caller

		ElseIf var.IsNull Then
			Return var				' same here

		Else
			Select Case var.VarType
				' Empty against Empty is equal. Against a String or Char, Empty acts as "".
				' Against anything else it acts as 0.
				Case VariantType.Empty			' case 1
					If Me.IsEmpty Then
						Return 0					' Rule 1 & Rule 2
					ElseIf Me.VarType = VariantType.String OrElse Me.VarType = VariantType.Char Then
						Return CompareTo("")		' empty string
					Else
						Return CompareTo(0.0)		' zero value
					End If

				Case VariantType.String, VariantType.Char
					Return CompareTo(VBMigrationPartner_Support.CStr6(var.Value))
				' Currency and Decimal operands are compared as Decimal so that no digits are
				' lost to Double.
				Case VariantType.Currency, VariantType.Decimal
					Return CompareTo(CDec(var.Value))
				Case VariantType.Date
					Return CompareTo(CDate(var.Value))
				Case VariantType.Boolean, VariantType.Byte, VariantType.Short, VariantType.Integer, VariantType.Long, VariantType.Single, VariantType.Double
					Return CompareTo(VBMigrationPartner_Support.CDbl6(var))
				Case VariantType.Object
					Select Case Me.VarType
						' Empty against an object falls through to the TypeMismatch below, and
						' so does an object against an Object or Error subtype.
						Case VariantType.Empty
							' nop
						Case VariantType.String, VariantType.Char
							Return CompareTo(VBMigrationPartner_Support.CStr6(var.GetStringValue()))
						Case VariantType.Boolean, VariantType.Byte, VariantType.Decimal, VariantType.Currency, VariantType.Short, VariantType.Integer, VariantType.Long, VariantType.Single, VariantType.Double, VariantType.Date
							Return CompareTo(VBMigrationPartner_Support.CDbl6(var.GetNumericValue()))
					End Select
			End Select
			' Subtypes not listed here, such as Error, arrays and structures, reach this
			' TypeMismatch.
			VB6Errors.TypeMismatch(Nothing)
		End If
	End Function

	Public Function CompareTo(ByVal obj As Object) As VB6Variant
		Dim var As New VB6Variant()
		' For a non-variant obj, TryCastToVB6Variant has already swapped in its default
		' member, so the String and Char test applies to that member.
		If TryCastToVB6Variant(obj, var) Then
			Return CompareTo(var)
		ElseIf Me.IsNull Then
			Return Me			 ' same logic that comes first in CompareTo(VB6Variant)
		ElseIf TypeOf obj Is String OrElse TypeOf obj Is Char Then
			Return CompareTo(CStr(obj))
		Else
			Return CompareTo(VBMigrationPartner_Support.CDbl6(obj))
		End If
	End Function

	''' <summary>
	''' Returns a VariantType enumerator from a given Type.
	''' </summary>
	Friend Shared Function GetVarType(ByVal ty As Type) As VariantType
		If ty.IsArray Then
			' A jagged array records only the outer Array flag plus the subtype of its element
			' array type.
			Return VariantType.Array Or GetVarType(ty.GetElementType)
		ElseIf ty Is GetType(Boolean) Then
			Return VariantType.Boolean
		ElseIf ty Is GetType(Byte) Then
			Return VariantType.Byte
		ElseIf ty Is GetType(Char) Then
			Return VariantType.Char
		ElseIf ty Is GetType(Short) Then
			Return VariantType.Short
		ElseIf ty Is GetType(Integer) Then
			Return VariantType.Integer
		ElseIf ty Is GetType(Long) Then
			Return VariantType.Long
		ElseIf ty Is GetType(Single) Then
			Return VariantType.Single
		ElseIf ty Is GetType(Double) Then
			Return VariantType.Double
		ElseIf ty Is GetType(Decimal) Then
			' Scalar Decimal is given the Currency subtype. The typed-array conversions below
			' mark Decimal() arrays as Decimal instead.
			Return VariantType.Currency
		ElseIf ty Is GetType(String) Then
			Return VariantType.String
		ElseIf ty Is GetType(Date) Then
			Return VariantType.Date
		ElseIf GetType(Exception).IsAssignableFrom(ty) Then
			Return VariantType.Error
		ElseIf ty Is GetType(DBNull) Then
			Return VariantType.Null
		ElseIf ty Is GetType(VB6Variant) Then
			Return VariantType.Variant
		ElseIf ty.IsValueType Then
			' Any other structure becomes UserDefinedType, the same subtype used to encode an
			' explicit Empty. VarType separates the two by checking for Value "".
			Return VariantType.UserDefinedType
		Else
			Return VariantType.Object
		End If
	End Function

	Private Shared Function IsInteger(ByVal text As String) As Boolean
		Dim num As Integer = 0
		' Integer.TryParse in the current culture rejects fractions and values outside the
		' Int32 range. Those go to the Double path instead.
		Return Integer.TryParse(text, num)
	End Function

	Private Shared Function IsDouble(ByVal text As String) As Boolean
		Dim num As Double = 0.0
		Return Double.TryParse(text, num)
	End Function

	Private Shared Function IsInteger(ByVal obj As Object) As Boolean
		Return IsInteger(Functions.FixNullString(obj))
	End Function

	Private Shared Function IsDouble(ByVal obj As Object) As Boolean
		Return IsDouble(Functions.FixNullString(obj))
	End Function

	''' <summary>
	''' Returns True only for a Null variant. Otherwise obj is replaced by the unwrapped value's
	''' default member. Nothing is reported as invalid use of Null.
	''' </summary>
	Private Shared Function CheckIsNull(ByRef obj As Object) As Boolean
		If obj Is Nothing Then
			VB6Errors.InvalidUseOfNull(Nothing)
		End If

		If TypeOf obj Is VB6Variant Then
			Dim var As VB6Variant = DirectCast(obj, VB6Variant)
			If var.IsNull Then
				Return True
			Else
				obj = var.Value
			End If
		End If

		' Get the Default member (raise run-time error if not found)
		obj = VB6SpecialMethods.GetDefaultMember6(obj)
		Return False
	End Function

	Private Shared Function TryCastToVB6Variant(ByRef obj As Object, ByRef var As VB6Variant) As Boolean
		' obj is ByRef on purpose. When it is not a variant, it is replaced by its default
		' member, and callers then use that unwrapped value.
		If obj Is Nothing Then VB6Errors.NullReference(Nothing)
		If TypeOf obj Is VB6Variant Then
			var = DirectCast(obj, VB6Variant)
			Return True
		Else
			' Get the Default member (raise run-time error if not found)
			obj = VB6SpecialMethods.GetDefaultMember6(obj)
			Return False
		End If
	End Function

	Private Function GetStringValue() As String
		Dim text As Object = Me.Value
		' Empty reads as "" and Nothing becomes "". Arrays, DataObject and other structures
		' raise TypeMismatch.
		If VarType = VariantType.Empty Then
			text = ""
		ElseIf VarType = VariantType.Null Then
			VB6Errors.InvalidUseOfNull(Nothing)
		ElseIf VarType = VariantType.Object Then
			' Get the Default member (raise run-time error if not found)
			text = VB6SpecialMethods.GetDefaultMember6(text)
		ElseIf VarType = VariantType.Date Then
			text = CStr(text)
		ElseIf TypeOf Value Is Guid Then
			text = DirectCast(text, Guid).ToString("B")
		ElseIf ((VarType And VariantType.Array) <> 0 OrElse _
			VarType = VariantType.DataObject OrElse _
			VarType = VariantType.UserDefinedType) Then
			VB6Errors.TypeMismatch(Nothing)
		End If
		If text Is Nothing Then text = ""
		Return text.ToString()
	End Function

	Private Function GetNumericValue() As Double
		Dim num As Object = Me.Value
		' Empty and a Nothing value both read as 0. An object contributes the numeric value of
		' its default member.
		If VarType = VariantType.Empty Then
			num = 0
		ElseIf VarType = VariantType.Null Then
			VB6Errors.InvalidUseOfNull(Nothing)
		ElseIf VarType = VariantType.Object Then
			' Get the Default member (raise run-time error if not found)
			num = VB6SpecialMethods.GetDefaultMember6(num)
		ElseIf ((VarType And VariantType.Array) <> 0 OrElse
			   VarType = VariantType.DataObject OrElse
			   VarType = VariantType.UserDefinedType) Then
			VB6Errors.TypeMismatch(Nothing)
		End If
		If num Is Nothing Then num = 0
		Return CDbl(num)
	End Function

	''' <summary>
	''' Returns the Variant's content as a String.
	''' </summary>
	Public Overrides Function ToString() As String
		' Order matters. A Nothing value, including an Error variant built with no value,
		' gives "". Missing must be tested before IsError because it is also an Error subtype.
		' Arrays raise TypeMismatch.
		If VarType = VariantType.Empty OrElse Me.Value Is Nothing Then
			Return ""
		ElseIf VarType = VariantType.Null Then
			Return "Null"
		ElseIf IsMissing Then
			Return "Error 448"
		ElseIf IsError Then
			Return "Error " & GetStringValue()
		ElseIf (VarType And VariantType.Array) <> 0 Then
			VB6Errors.TypeMismatch(Nothing)
		Else
			Return GetStringValue()
		End If
		Return Nothing
	End Function

	Friend ReadOnly Property VarType() As VariantType
		Get
			' Only the pair UserDefinedType plus "" means Empty. A real structure value never
			' equals "", so it keeps reporting UserDefinedType. Code that reads the raw Type
			' field sees UserDefinedType for an explicit Empty, so compare against VarType
			' instead.
			If Type = VariantType.UserDefinedType AndAlso "".Equals(Value) Then
				Return VariantType.Empty
			Else
				Return Type
			End If
		End Get
	End Property

	Friend ReadOnly Property IsNumeric() As Boolean
		Get
			Select Case VarType
				Case VariantType.Short, VariantType.Integer, VariantType.Single, VariantType.Double, VariantType.Currency, VariantType.Boolean, VariantType.Decimal, VariantType.Byte, VariantType.Long
					Return True
				Case VariantType.String
					Dim num As Double = 0.0
					' Only the String subtype is parsed, with Double.TryParse in the current
					' culture. Date, Char and Empty are never numeric; the Date conversion
					' therefore tests IsEmpty separately.
					Return Double.TryParse(CStr(Value), num)
				Case Else
					Return False
			End Select
		End Get
	End Property

	Friend ReadOnly Property IsArray() As Boolean
		Get
			Return CBool(VarType And VariantType.Array)
		End Get
	End Property

	Friend ReadOnly Property IsEmpty() As Boolean
		Get
			Return (VarType = VariantType.Empty)
		End Get
	End Property

	Friend ReadOnly Property IsNull() As Boolean
		Get
			' The value is tested as well as the subtype, so DBNull stored under an
			' overwritten subtype still counts as Null.
			Return (VarType = VariantType.Null OrElse _
				TypeOf Value Is DBNull)
		End Get
	End Property

	Friend ReadOnly Property IsError() As Boolean
		Get
			Return (VarType = VariantType.Error)
		End Get
	End Property

	Friend ReadOnly Property IsMissing() As Boolean
		Get
			Return (IsError AndAlso ("(Missing Value)" & vbVerticalTab & vbFormFeed).Equals(Me.Value))
		End Get
	End Property

	Friend ReadOnly Property TypeName() As String
		Get
			Dim ret As String
			' The Array flag is masked off and added back as "()" at the end. .NET Short is
			' reported as "Integer", and both Int32 and Int64 are reported as "Long". Decimal
			' is reported as "Currency" and Char as "String".
			Select Case VarType And (Not VariantType.Array)
				Case VariantType.Empty
					ret = "Empty"

				Case VariantType.Error
					ret = "Error"

				Case VariantType.Boolean
					ret = "Boolean"

				Case VariantType.Byte
					ret = "Byte"

				Case VariantType.String, VariantType.Char
					ret = "String"

				Case VariantType.Currency, VariantType.Decimal
					ret = "Currency"

				Case VariantType.Date
					ret = "Date"

				Case VariantType.Double
					ret = "Double"

				Case VariantType.Integer, VariantType.Long
					ret = "Long"

				Case VariantType.Short
					ret = "Integer"

				Case VariantType.Single
					ret = "Single"

				Case VariantType.Variant
					ret = "Variant"

				Case Else
					ret = "Object"
			End Select

			' The Null check runs after the Select so that a DBNull value is named "Null"
			' whatever its stored subtype.
			If Me.IsNull Then
				ret = "Null"
			End If
			If (VarType And VariantType.Array) <> 0 Then
				ret &= "()"
			End If
			Return ret
		End Get
	End Property

	Public Function ToNumber() As Double
		Select Case VarType
			Case VariantType.Empty
				Return 0.0

			Case VariantType.Boolean, VariantType.Integer, VariantType.Single, VariantType.Short, VariantType.Double, VariantType.Decimal, VariantType.Currency, VariantType.Byte, VariantType.Long
				Return CDbl(Me.Value)

			Case VariantType.Date
				' The serial keeps the time of day as its fraction. For example,
				' 1 Jan 1900 06:00 gives 2.25.
				Return VBMigrationPartner_Support.DateToDouble6(Me.Value)

			Case VariantType.String
				Return CDbl(Me.Value)

			Case Else
				VB6Errors.TypeMismatch(Nothing)
				Return 0.0
		End Select
	End Function

	Public Function ToDate() As Date
		Select Case VarType
			Case VariantType.Boolean, VariantType.Integer, VariantType.Single, VariantType.Short, VariantType.Double, VariantType.Decimal, VariantType.Currency, VariantType.Byte, VariantType.Long
				' The number is a day offset from 30 Dec 1899 and its fraction is the time.
				' For example, 1.5 gives 31 Dec 1899 12:00.
				Return New Date(1899, 12, 30).AddDays(CDbl(Me.Value))

			Case VariantType.Date
				Return CDate(Me.Value)

			Case VariantType.String
				Return VB6Methods.CDate6(Me.Value)

			Case Else
				VB6Errors.TypeMismatch(Nothing)
				Return New Date(1899, 12, 30)
		End Select
	End Function

	Private Function ToInt32() As Integer
		' Int floors toward minus infinity, so -1.5 becomes -2. The range check raises error 6
		' before CInt can throw, for example on 2147483648.
		Dim num As Double = Int(CDbl(Me.Value))
		If num < Integer.MinValue OrElse num > Integer.MaxValue Then
			Err.Raise(6)
		End If
		Return CInt(num)
	End Function

	Private Shared Function ToNumber(ByVal value As Date) As Double
		Return value.Subtract(New Date(1899, 12, 30)).Days
	End Function

#End Region

#Region " VBMigrationPartner_Array "

	''' <summary>
	''' Returns the lower bound of a given array dimension.
	''' </summary>
	Public Function LBound(Optional ByVal rank As Integer = 1) As Integer

		' rank is 1-based while GetLowerBound is 0-based, so LBound(2) reads dimension index
		' 1. A rank beyond the array's dimensions throws IndexOutOfRangeException.
		Return GetInnerArray.GetLowerBound(rank - 1)
	End Function

	''' <summary>
	''' Returns the upper bound of a given array dimension.
	''' </summary>
	Public Function UBound(Optional ByVal rank As Integer = 1) As Integer

		Return GetInnerArray.GetUpperBound(rank - 1)
	End Function

	''' <summary>
	''' Raise the proper error if the Variant is null or not an array.
	''' </summary>
	Private Function GetInnerArray() As Array

		' A non-array variant, including Missing, raises TypeMismatch. An array-typed variant
		' whose Value is Nothing raises SubscriptOutOfRange instead.
		If Not IsArray OrElse IsMissing Then VB6Errors.TypeMismatch(Nothing)
		Dim ar As Array = DirectCast(Me.Value, System.Array)
		If ar Is Nothing Then
			VB6Errors.SubscriptOutOfRange(Nothing)
		End If
		Return ar
	End Function

#End Region

#Region " Static Methods "

	Public Shared Function ConvertToType(Of T)(ByVal var As VB6Variant) As T
		' An unassigned Empty converts to the default value of T, while an Empty that was
		' assigned raises ObjectRequired. Null always raises. Any exception thrown by the cast
		' is reported as TypeMismatch.
		If (var.IsEmpty AndAlso var.ExplicitlyCreated) OrElse var.IsNull Then VB6Errors.ObjectRequired(Nothing)

		Try
			Return CType(var.Value, T)
		Catch ex As Exception
			VB6Errors.TypeMismatch(Nothing)
			Return Nothing
		End Try
	End Function

	Public Shared Function ConvertFromType(Of T)(ByVal obj As T) As VB6Variant
		Return New VB6Variant(obj)
	End Function

	Public Function Clone() As VB6Variant
		' A copy made through the constructor clones an array value, while reference values
		' stay shared.
		Return New VB6Variant(Me)
	End Function

	Private ReadOnly Property ExplicitlyCreated() As Boolean
		Get
			' This is True for an Empty built from an Empty value, which has Type
			' UserDefinedType. It is False only for the zero-initialised structure, such as
			' the shared Empty or a declared but unassigned variable.
			Return Me.Type <> VariantType.Empty
		End Get
	End Property

#End Region

#Region " Operators "

	' Empty : 0  Boolean : False    Integer,Short,Long : not changed     Single/Double/Date : 0.0     Decimal : 0D      DBNull : res=DBNull   Object/String : Error
	Public Shared Operator -(ByVal var As VB6Variant) As VB6Variant
		' Null passes through and Empty becomes Short 0. Char, Object, Error, arrays and
		' structures fall to the TypeMismatch below.
		Select Case var.VarType
			Case VariantType.Null
				Return var

			Case VariantType.Empty
				Return New VB6Variant(CShort(0))

			Case VariantType.Short, VariantType.Boolean
				' Boolean True is -1 as a Short, so its negation is Short 1.
				Return -CType(var.Value, Short)
			Case VariantType.Byte
				Return -CType(var.Value, Byte)
			Case VariantType.Integer
				Return -CType(var.Value, Integer)
			Case VariantType.Long
				Return -CType(var.Value, Long)
			Case VariantType.Single
				Return -CType(var.Value, Single)
			Case VariantType.Double, VariantType.String
				Return -VBMigrationPartner_Support.CDbl6(var.Value)
			Case VariantType.Currency, VariantType.Decimal
				Return -CType(var.Value, Decimal)
			Case VariantType.Date
				' A Date negates to a plain Double, not a Date.
				Return -VBMigrationPartner_Support.DateToDouble6(var.Value)
		End Select

		' For all other types, including DataObject, return a type mismatch error
		VB6Errors.TypeMismatch(Nothing)
	End Operator

	Public Shared Operator IsTrue(ByVal var As VB6Variant) As Boolean
		Dim num As Double
		' Null and Empty are False without an error. Other values are tested through their
		' text: "True" or "False" first, then any number, where nonzero is True. Text that is
		' neither raises TypeMismatch.
		If var.VarType = VariantType.Null OrElse var.VarType = VariantType.Empty Then
			Return False
		Else
			Dim txt As String = var.GetStringValue()

			' First try to cast to boolean, then to Double
			Dim bool As Boolean = False
			If Boolean.TryParse(txt, bool) Then
				Return bool
			Else
				num = 0.0
				If Double.TryParse(txt, num) Then
					Return (num <> 0)
				Else
					VB6Errors.TypeMismatch(Nothing)
					Return False
				End If
			End If
		End If
	End Operator

	Public Shared Operator IsFalse(ByVal var As VB6Variant) As Boolean
		' This path uses the numeric conversion to Boolean rather than the text parsing in
		' IsTrue. For Null, IsTrue is False and IsFalse is True.
		Return Not CType(var, Boolean)
	End Operator

	Public Shared Operator Not(ByVal var As VB6Variant) As VB6Variant
		Select Case var.VarType
			Case VariantType.Null
				Return var

			Case VariantType.Empty
				Return CShort(-1)

			Case VariantType.Boolean
				Return Not CBool(var.Value)

			Case VariantType.Byte
				Return Not CByte(var.Value)

			Case VariantType.Integer
				Return Not CInt(var.Value)

			Case VariantType.Long
				Return Not CInt(var.Value)

			Case VariantType.Single, VariantType.Double, VariantType.Currency, VariantType.Decimal
				' ToInt32 floors and range-checks, so Not 2.7 becomes Not 2, which is -3.
				Return Not var.ToInt32

			Case Else
				Return Not CInt(var.Value)
		End Select
	End Operator

#Region " Concatenation "

	' If one parameter is Nothing or Empty, we return the other one
	' If both are IsNull, it returns Null
	' Otherwise, it works like & operator in VB.NET

	Public Shared Operator &(ByVal var As VB6Variant, ByVal str As String) As String
		str = Functions.FixNullString(str)
		' Null and Empty both add nothing. Any other subtype is appended through ToString, so
		' an array raises TypeMismatch.
		Select Case var.VarType
			Case VariantType.Empty, VariantType.Null
				Return str
		End Select
		Return var.ToString & str
	End Operator

	Public Shared Operator &(ByVal str As String, ByVal var As VB6Variant) As String
		str = Functions.FixNullString(str)
		Select Case var.VarType
			Case VariantType.Empty, VariantType.Null
				Return str
		End Select
		Return str & var.ToString
	End Operator

	Public Shared Operator &(ByVal var As VB6Variant, ByVal str As Char) As String
		Return var & CStr(str)
	End Operator

	Public Shared Operator &(ByVal str As Char, ByVal var As VB6Variant) As String
		Return CStr(str) & var
	End Operator

	Public Shared Operator &(ByVal var As VB6Variant, ByVal num As Object) As String
		Dim var2 As New VB6Variant
		' A Nothing operand raises NullReference. A non-variant object is replaced by its
		' default member before it is converted to text.
		If TryCastToVB6Variant(num, var2) Then
			Return var & var2
		Else
			Return var & Functions.FixNullString(num)
		End If
	End Operator

	Public Shared Operator &(ByVal num As Object, ByVal var As VB6Variant) As String
		Dim var2 As New VB6Variant
		If TryCastToVB6Variant(num, var2) Then
			Return var2 & var
		Else
			Return Functions.FixNullString(num) & var
		End If
	End Operator

	Public Shared Operator &(ByVal var As VB6Variant, ByVal var2 As VB6Variant) As VB6Variant
		' Null is returned only when both sides are Null. Otherwise Null and Empty contribute
		' nothing, so Null & 5 gives "5".
		If var.VarType = VariantType.Null AndAlso var2.VarType = VariantType.Null Then
			Return var

		ElseIf var.VarType = VariantType.Empty OrElse var.VarType = VariantType.Null Then
			Return "" & var2

		ElseIf var2.VarType = VariantType.Empty OrElse var2.VarType = VariantType.Null Then
			Return var & ""

		Else
			Return var.ToString & var2.ToString
		End If
	End Operator

#End Region

#Region " Addition "
	Public Shared Operator +(ByVal var As VB6Variant, ByVal num As Boolean) As VB6Variant
		' True is -1 as a Short, so Variant(5) + True gives 4.
		Return var + CShort(num)
	End Operator

	Public Shared Operator +(ByVal num As Boolean, ByVal var As VB6Variant) As VB6Variant
		Return var + num
	End Operator

	Public Shared Operator +(ByVal var As VB6Variant, ByVal num As Byte) As VB6Variant
		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				Return CByte(num)
			Case VariantType.Short, VariantType.Boolean
				Return CShort(var.Value) + CShort(num)
			Case VariantType.Byte
				' Byte plus Byte stays Byte, so a sum above 255, such as 200 + 100, does not
				' fit the result type.
				Return CByte(var.Value) + CByte(num)
			Case VariantType.Integer
				Return CInt(var.Value) + CInt(num)
			Case VariantType.Long
				Return CLng(var.Value) + CLng(num)
			Case VariantType.Single
				Return CSng(var.Value) + CSng(num)
			Case VariantType.Double, VariantType.String
				' A String subtype is converted to a number here, so "2" + 3 adds to 5.0
				' rather than concatenating.
				Return VBMigrationPartner_Support.CDbl6(var.Value) + num
			Case VariantType.Currency, VariantType.Decimal
				Return CDec(var.Value) + CDec(num)
			Case VariantType.Date
				Return CDate(var.Value).AddDays(num)
			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator +(ByVal num As Byte, ByVal var As VB6Variant) As VB6Variant
		Return var + num
	End Operator

	Public Shared Operator +(ByVal var As VB6Variant, ByVal num As Short) As VB6Variant
		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				Return CShort(num)
			Case VariantType.Short, VariantType.Boolean
				Return CShort(var.Value) + CShort(num)
			Case VariantType.Byte
				Return CByte(var.Value) + CShort(num)
			Case VariantType.Integer
				Return CInt(var.Value) + CInt(num)
			Case VariantType.Long
				Return CLng(var.Value) + CLng(num)
			Case VariantType.Single
				Return CSng(var.Value) + CSng(num)
			Case VariantType.Double, VariantType.String
				Return VBMigrationPartner_Support.CDbl6(var.Value) + num
			Case VariantType.Currency, VariantType.Decimal
				Return CDec(var.Value) + CDec(num)
			Case VariantType.Date
				Return CDate(var.Value).AddDays(num)
			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator +(ByVal num As Short, ByVal var As VB6Variant) As VB6Variant
		Return var + num
	End Operator

	Public Shared Operator +(ByVal var As VB6Variant, ByVal num As Integer) As VB6Variant
		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				Return CInt(num)
			Case VariantType.Short, VariantType.Boolean
				Return CShort(var.Value) + CInt(num)
			Case VariantType.Byte
				Return CByte(var.Value) + CInt(num)
			Case VariantType.Integer
				Return CInt(var.Value) + CInt(num)
			Case VariantType.Long
				Return CLng(var.Value) + CInt(num)
			Case VariantType.Single
				Return CSng(var.Value) + CInt(num)
			Case VariantType.Double, VariantType.String
				Return VBMigrationPartner_Support.CDbl6(var.Value) + num
			Case VariantType.Currency, VariantType.Decimal
				Return CDec(var.Value) + CInt(num)
			Case VariantType.Date
				Return CDate(var.Value).AddDays(num)
			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator +(ByVal num As Integer, ByVal var As VB6Variant) As VB6Variant
		Return var + num
	End Operator

	Public Shared Operator +(ByVal var As VB6Variant, ByVal num As Long) As VB6Variant
		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				Return CLng(num)
			Case VariantType.Short, VariantType.Boolean
				Return CShort(var.Value) + CLng(num)
			Case VariantType.Byte
				Return CByte(var.Value) + CLng(num)
			Case VariantType.Integer
				Return CInt(var.Value) + CLng(num)
			Case VariantType.Long
				Return CLng(var.Value) + CLng(num)
			Case VariantType.Single
				Return CSng(var.Value) + CLng(num)
			Case VariantType.Double, VariantType.String
				Return VBMigrationPartner_Support.CDbl6(var.Value) + num
			Case VariantType.Currency, VariantType.Decimal
				Return CDec(var.Value) + CLng(num)
			Case VariantType.Date
				Return CDate(var.Value).AddDays(num)
			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator +(ByVal num As Long, ByVal var As VB6Variant) As VB6Variant
		Return var + num
	End Operator

	Public Shared Operator +(ByVal var As VB6Variant, ByVal num As Single) As VB6Variant
		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				Return CSng(num)
			Case VariantType.Short, VariantType.Boolean
				Return CShort(var.Value) + CSng(num)
			Case VariantType.Byte
				Return CByte(var.Value) + CSng(num)
			Case VariantType.Integer
				Return CInt(var.Value) + CSng(num)
			Case VariantType.Long
				Return CLng(var.Value) + CSng(num)
			Case VariantType.Single
				Return CSng(var.Value) + CSng(num)
			Case VariantType.Double, VariantType.String
				Return VBMigrationPartner_Support.CDbl6(var.Value) + num
			Case VariantType.Currency, VariantType.Decimal
				' Currency and Decimal are narrowed to Single, which keeps only about 7
				' significant digits.
				Return Convert.ToSingle(CDec(var.Value)) + CSng(num)
			Case VariantType.Date
				' A Single day count keeps its fraction as time of day when added to a Date.
				Return CDate(var.Value).AddDays(num)
			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator +(ByVal num As Single, ByVal var As VB6Variant) As VB6Variant
		Return var + num
	End Operator

	Public Shared Operator +(ByVal var As VB6Variant, ByVal num As Double) As VB6Variant
		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				' Empty plus a number returns the number with its own type unchanged.
				Return num
			Case VariantType.Short, VariantType.Boolean
				Return CShort(var.Value) + CDbl(num)
			Case VariantType.Byte
				Return CByte(var.Value) + CDbl(num)
			Case VariantType.Integer
				Return CInt(var.Value) + CDbl(num)
			Case VariantType.Long
				Return CLng(var.Value) + CDbl(num)
			Case VariantType.Single
				Return CSng(var.Value) + CDbl(num)
			Case VariantType.Double, VariantType.String
				Return VBMigrationPartner_Support.CDbl6(var.Value) + num
			Case VariantType.Currency, VariantType.Decimal
				' Currency and Decimal are widened to Double here, so digits beyond about 15
				' are lost.
				Return Convert.ToDouble(CDec(var.Value)) + CDbl(num)
			Case VariantType.Date
				Return CDate(var.Value).AddDays(num)
			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator +(ByVal num As Double, ByVal var As VB6Variant) As VB6Variant
		Return var + num
	End Operator

	Public Shared Operator +(ByVal var As VB6Variant, ByVal num As Decimal) As VB6Variant
		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				Return num
			Case VariantType.Short, VariantType.Boolean
				Return CShort(var.Value) + num
			Case VariantType.Byte
				Return CByte(var.Value) + num
			Case VariantType.Integer
				Return CInt(var.Value) + num
			Case VariantType.Long
				Return CLng(var.Value) + num
			Case VariantType.Single
				Return CSng(var.Value) + Convert.ToSingle(num)
			Case VariantType.Double, VariantType.String
				Return VBMigrationPartner_Support.CDbl6(var.Value) + Convert.ToDouble(num)
			Case VariantType.Currency, VariantType.Decimal
				Return CDec(var.Value) + num
			Case VariantType.Date
				Return CDate(var.Value).AddDays(Convert.ToDouble(num))
			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator +(ByVal num As Decimal, ByVal var As VB6Variant) As VB6Variant
		Return var + num
	End Operator

	Public Shared Operator +(ByVal var As VB6Variant, ByVal num As Date) As VB6Variant
		Select Case var.VarType
			Case VariantType.Null
				Return var

			Case VariantType.Empty
				Return num

			Case VariantType.Short, VariantType.Boolean
				' The number is a day count with the fraction as time of day. For example, 0.5
				' adds 12 hours. The result is always a Date.
				Return num.AddDays(CShort(var.Value))

			Case VariantType.Byte
				Return num.AddDays(CByte(var.Value))

			Case VariantType.Integer
				Return num.AddDays(CInt(var.Value))

			Case VariantType.Long
				Return num.AddDays(CLng(var.Value))

			Case VariantType.Single
				Return num.AddDays(CSng(var.Value))

			Case VariantType.Double, VariantType.String
				Return num.AddDays(VBMigrationPartner_Support.CDbl6(var.Value))

			Case VariantType.Currency, VariantType.Decimal
				Return num.AddDays(Convert.ToDouble(CDec(var.Value)))

			Case VariantType.Date
				Return CDate(var.Value).AddDays(VBMigrationPartner_Support.DateToDouble6(num))

			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator +(ByVal num As Date, ByVal var As VB6Variant) As VB6Variant
		Return var + num
	End Operator

	Public Shared Operator +(ByVal var As VB6Variant, ByVal str As String) As VB6Variant
		str = Functions.FixNullString(str)
		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				Return str
			Case VariantType.String
				Return CStr(var.Value) + str
			Case VariantType.Date
				' Non-numeric text leaves the Select and reaches the TypeMismatch below. For
				' numeric text the current group separator is deleted before CDbl, so "1,000"
				' adds 1000 days where the comma groups digits.
				If VB6Methods.IsNumeric6(str) Then
					' remove group separators (with any locale setting)
					str = str.Replace(System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator, "")
					Return CDate(var.Value).AddDays(CDbl(str))
				End If
			Case Else
				If VB6Methods.IsNumeric6(str) Then
					Return CDbl(var.Value) + CDbl(str)
				End If
		End Select
		' Reached by Null-free non-numeric text and by subtypes that cannot take a string
		' operand.
		VB6Errors.TypeMismatch(Nothing)
	End Operator

	Public Shared Operator +(ByVal str As String, ByVal var As VB6Variant) As VB6Variant
		str = Functions.FixNullString(str)
		' Only a String subtype concatenates. Anything else defers to var + str, which adds
		' numerically when the text is numeric, so "2" + Variant(3) gives 5.0.
		If var.VarType = VariantType.String Then
			Return str + CStr(var.Value)
		Else
			Return var + str
		End If
	End Operator

	Public Shared Operator +(ByVal var As VB6Variant, ByVal str As Char) As String
		Return var + CStr(str)
	End Operator

	Public Shared Operator +(ByVal str As Char, ByVal var As VB6Variant) As String
		Return CStr(str) + var
	End Operator

	Public Shared Operator +(ByVal var As VB6Variant, ByVal var2 As VB6Variant) As VB6Variant
		' Non Null operator returns Null if one operand is Null, in VB6 and VB.NET
		If var2.VarType = VariantType.Null Then Return var2

		' Each branch converts the left side to a primitive and re-dispatches to the primitive
		' + VB6Variant overload. That overload swaps the operands, so the result type follows
		' the tables for var2's subtype.
		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				Return var2
			Case VariantType.Short, VariantType.Boolean
				Return CShort(var.Value) + var2
			Case VariantType.Byte
				Return CByte(var.Value) + var2
			Case VariantType.Integer
				Return CInt(var.Value) + var2
			Case VariantType.Long
				Return CLng(var.Value) + var2
			Case VariantType.Single
				Return CSng(var.Value) + var2
			Case VariantType.Double
				Return CDbl(var.Value) + var2
			Case VariantType.Currency, VariantType.Decimal
				Return CDec(var.Value) + var2
			Case VariantType.Date
				' A Date on the right contributes its serial, including the time of day.
				Return CDate(var.Value).AddDays(var2.ToNumber)
			Case VariantType.String
				' For a String on the left, a String on the right concatenates: "2" + "3"
				' gives "23". Numeric text plus a number adds: "2" + 3 gives 5.0. Other text
				' plus a number raises TypeMismatch.
				Return CStr(var.Value) + var2
			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator +(ByVal var As VB6Variant, ByVal num As Object) As VB6Variant
		Dim var2 As New VB6Variant
		If TryCastToVB6Variant(num, var2) Then
			Return var + var2
		ElseIf var.VarType = VariantType.String Then
			' A String subtype concatenates the object's text, while other subtypes add it as
			' a number.
			Return var & num
		Else
			Return var + VBMigrationPartner_Support.CDbl6(num)
		End If
	End Operator

	Public Shared Operator +(ByVal num As Object, ByVal var As VB6Variant) As VB6Variant
		Dim var2 As New VB6Variant
		If TryCastToVB6Variant(num, var2) Then
			Return var2 + var
		Else
			' For a non-variant object the operands are swapped. Addition is therefore
			' evaluated as var + num, with num already unwrapped to its default member.
			Return var + num
		End If
	End Operator

#End Region

#Region " Subtraction "

	Public Shared Operator -(ByVal var As VB6Variant, ByVal num As Boolean) As VB6Variant
		' True is -1, so 5 - True becomes 5 - (-1), which is 6.
		Return var - CShort(num)
	End Operator

	Public Shared Operator -(ByVal num As Boolean, ByVal var As VB6Variant) As VB6Variant
		' True is -1, so True - 5 is computed as -5 + (-1), which gives -6. This overload, and
		' the ones below, rely on unary minus keeping Null as Null.
		Return -var + num
	End Operator

	Public Shared Operator -(ByVal var As VB6Variant, ByVal num As Byte) As VB6Variant
		' Subtraction is addition of the negated number, so the result type follows the
		' addition tables.
		Return var + (-num)
	End Operator

	Public Shared Operator -(ByVal num As Byte, ByVal var As VB6Variant) As VB6Variant
		Return -var + num
	End Operator

	Public Shared Operator -(ByVal var As VB6Variant, ByVal num As Short) As VB6Variant
		Return var + (-num)
	End Operator

	Public Shared Operator -(ByVal num As Short, ByVal var As VB6Variant) As VB6Variant
		Return -var + num
	End Operator

	Public Shared Operator -(ByVal var As VB6Variant, ByVal num As Integer) As VB6Variant
		Return var + (-num)
	End Operator

	Public Shared Operator -(ByVal num As Integer, ByVal var As VB6Variant) As VB6Variant
		Return -var + num
	End Operator

	Public Shared Operator -(ByVal var As VB6Variant, ByVal num As Long) As VB6Variant
		Return var + (-num)
	End Operator

	Public Shared Operator -(ByVal num As Long, ByVal var As VB6Variant) As VB6Variant
		Return -var + num
	End Operator

	Public Shared Operator -(ByVal var As VB6Variant, ByVal num As Single) As VB6Variant
		Return var + (-num)
	End Operator

	Public Shared Operator -(ByVal num As Single, ByVal var As VB6Variant) As VB6Variant
		Return -var + num
	End Operator

	Public Shared Operator -(ByVal var As VB6Variant, ByVal num As Double) As VB6Variant
		Return var + (-num)
	End Operator

	Public Shared Operator -(ByVal num As Double, ByVal var As VB6Variant) As VB6Variant
		Return -var + num
	End Operator

	Public Shared Operator -(ByVal var As VB6Variant, ByVal num As Decimal) As VB6Variant
		Return var + Decimal.Negate(num)
	End Operator

	Public Shared Operator -(ByVal num As Decimal, ByVal var As VB6Variant) As VB6Variant
		Return -var + num
	End Operator

	Public Shared Operator -(ByVal var As VB6Variant, ByVal num As String) As VB6Variant
		' Integer text keeps the integer overloads, so Integer 5 - "2" gives Integer 3. "2.5"
		' takes the Double path. Non-numeric text throws from CDbl.
		If IsInteger(num) Then
			Return var - CInt(num)
		Else
			Return var - CDbl(num)
		End If
	End Operator

	Public Shared Operator -(ByVal num As String, ByVal var As VB6Variant) As VB6Variant
		If IsInteger(num) Then
			Return CInt(num) - var
		Else
			Return CDbl(num) - var
		End If
	End Operator

	Public Shared Operator -(ByVal var As VB6Variant, ByVal str As Char) As String
		Return var - CStr(str)
	End Operator

	Public Shared Operator -(ByVal str As Char, ByVal var As VB6Variant) As String
		Return CStr(str) - var
	End Operator

	Public Shared Operator -(ByVal var As VB6Variant, ByVal var2 As VB6Variant) As VB6Variant
		' Non Null operator returns Null if one operand is Null, in VB6 and VB.NET
		If var2.VarType = VariantType.Null Then Return var2

		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				' Empty minus X is -X, so Null is not reached and a String var2 is negated
				' numerically.
				Return -var2
			Case VariantType.Short, VariantType.Boolean
				Return CShort(var.Value) - var2
			Case VariantType.Byte
				Return CByte(var.Value) - var2
			Case VariantType.Integer
				Return CInt(var.Value) - var2
			Case VariantType.Long
				Return CLng(var.Value) - var2
			Case VariantType.Single
				Return CSng(var.Value) - var2
			Case VariantType.Double, VariantType.String
				Return VBMigrationPartner_Support.CDbl6(var.Value) - var2
			Case VariantType.Currency, VariantType.Decimal
				Return CDec(var.Value) - var2
			Case VariantType.Date
				' var2 is subtracted as a day count, so the result is always a Date. A Date on
				' the right shifts the date back by its serial, including the time of day.
				Return CDate(var.Value).AddDays(-var2.ToNumber)
			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator -(ByVal var As VB6Variant, ByVal num As Object) As VB6Variant
		Dim var2 As New VB6Variant
		If TryCastToVB6Variant(num, var2) Then
			Return var - var2
		Else
			Return var - VBMigrationPartner_Support.CDbl6(num)
		End If
	End Operator

	Public Shared Operator -(ByVal num As Object, ByVal var As VB6Variant) As VB6Variant
		' The subtraction is reversed and the sign flipped. For obj 10 and var 3, -(3 - 10)
		' gives 7. Null stays Null through the negation.
		Return -(var - num)
	End Operator

#End Region

#Region " Multiplication "

	Public Shared Operator *(ByVal var As VB6Variant, ByVal num As Boolean) As VB6Variant
		Return var * CShort(num)
	End Operator

	Public Shared Operator *(ByVal num As Boolean, ByVal var As VB6Variant) As VB6Variant
		Return var * num
	End Operator

	Public Shared Operator *(ByVal var As VB6Variant, ByVal num As Byte) As VB6Variant
		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				' Like the wider overloads, Empty times a Byte returns a typed zero.
				Return 0 * num
			Case VariantType.Short, VariantType.Boolean
				Return CShort(var.Value) * CShort(num)
			Case VariantType.Byte
				Return CByte(var.Value) * CByte(num)
			Case VariantType.Integer
				Return CInt(var.Value) * CInt(num)
			Case VariantType.Long
				Return CLng(var.Value) * CLng(num)
			Case VariantType.Single
				Return CSng(var.Value) * CSng(num)
			Case VariantType.Double, VariantType.String, VariantType.Date
				Return VBMigrationPartner_Support.CDbl6(var.Value) * num
			Case VariantType.Currency, VariantType.Decimal
				Return CDec(var.Value) * CDec(num)
			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator *(ByVal num As Byte, ByVal var As VB6Variant) As VB6Variant
		Return var * num
	End Operator

	Public Shared Operator *(ByVal var As VB6Variant, ByVal num As Short) As VB6Variant
		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				Return 0 * num
			Case VariantType.Short, VariantType.Boolean
				Return CShort(var.Value) * CShort(num)
			Case VariantType.Byte
				Return CByte(var.Value) * CShort(num)
			Case VariantType.Integer
				Return CInt(var.Value) * CInt(num)
			Case VariantType.Long
				Return CLng(var.Value) * CLng(num)
			Case VariantType.Single
				Return CSng(var.Value) * CSng(num)
			Case VariantType.Double, VariantType.String, VariantType.Date
				Return VBMigrationPartner_Support.CDbl6(var.Value) * num
			Case VariantType.Currency, VariantType.Decimal
				Return CDec(var.Value) * CDec(num)
			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator *(ByVal num As Short, ByVal var As VB6Variant) As VB6Variant
		Return var * num
	End Operator

	Public Shared Operator *(ByVal var As VB6Variant, ByVal num As Integer) As VB6Variant
		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				Return 0 * num
			Case VariantType.Short, VariantType.Boolean
				Return CShort(var.Value) * CInt(num)
			Case VariantType.Byte
				Return CByte(var.Value) * CInt(num)
			Case VariantType.Integer
				Return CInt(var.Value) * CInt(num)
			Case VariantType.Long
				Return CLng(var.Value) * CInt(num)
			Case VariantType.Single
				Return CSng(var.Value) * CInt(num)
			Case VariantType.Double, VariantType.String, VariantType.Date
				Return VBMigrationPartner_Support.CDbl6(var.Value) * num
			Case VariantType.Currency, VariantType.Decimal
				Return CDec(var.Value) * CDec(num)
			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator *(ByVal num As Integer, ByVal var As VB6Variant) As VB6Variant
		Return var * num
	End Operator

	Public Shared Operator *(ByVal var As VB6Variant, ByVal num As Long) As VB6Variant
		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				Return 0L * num
			Case VariantType.Short, VariantType.Boolean
				Return CShort(var.Value) * CLng(num)
			Case VariantType.Byte
				Return CByte(var.Value) * CLng(num)
			Case VariantType.Integer
				Return CInt(var.Value) * CLng(num)
			Case VariantType.Long
				Return CLng(var.Value) * CLng(num)
			Case VariantType.Single
				Return CSng(var.Value) * CLng(num)
			Case VariantType.Double, VariantType.String, VariantType.Date
				Return VBMigrationPartner_Support.CDbl6(var.Value) * num
			Case VariantType.Currency, VariantType.Decimal
				Return CDec(var.Value) * CDec(num)

			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator *(ByVal num As Long, ByVal var As VB6Variant) As VB6Variant
		Return var * num
	End Operator

	Public Shared Operator *(ByVal var As VB6Variant, ByVal num As Single) As VB6Variant
		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				Return 0.0F * num
			Case VariantType.Short, VariantType.Boolean
				Return CShort(var.Value) * CSng(num)
			Case VariantType.Byte
				Return CByte(var.Value) * CSng(num)
			Case VariantType.Integer
				Return CInt(var.Value) * CSng(num)
			Case VariantType.Long
				Return CLng(var.Value) * CSng(num)
			Case VariantType.Single
				Return CSng(var.Value) * CSng(num)
			Case VariantType.Double, VariantType.String, VariantType.Date
				Return VBMigrationPartner_Support.CDbl6(var.Value) * num
			Case VariantType.Currency, VariantType.Decimal
				Return Convert.ToSingle(CDec(var.Value)) * CSng(num)
			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator *(ByVal num As Single, ByVal var As VB6Variant) As VB6Variant
		Return var * num
	End Operator

	Public Shared Operator *(ByVal var As VB6Variant, ByVal num As Double) As VB6Variant
		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				Return 0.0R * num
			Case VariantType.Short, VariantType.Boolean
				Return CShort(var.Value) * CDbl(num)
			Case VariantType.Byte
				Return CByte(var.Value) * CDbl(num)
			Case VariantType.Integer
				Return CInt(var.Value) * CDbl(num)
			Case VariantType.Long
				Return CLng(var.Value) * CDbl(num)
			Case VariantType.Single
				Return CSng(var.Value) * CDbl(num)
			Case VariantType.Double, VariantType.String, VariantType.Date
				Return VBMigrationPartner_Support.CDbl6(var.Value) * num
			Case VariantType.Currency, VariantType.Decimal
				Return Convert.ToDouble(CDec(var.Value)) * CDbl(num)
			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator *(ByVal num As Double, ByVal var As VB6Variant) As VB6Variant
		Return var * num
	End Operator

	Public Shared Operator *(ByVal var As VB6Variant, ByVal num As Decimal) As VB6Variant
		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				Return Decimal.Zero * num
			Case VariantType.Short, VariantType.Boolean
				Return CShort(var.Value) * num
			Case VariantType.Byte
				Return CByte(var.Value) * num
			Case VariantType.Integer
				Return CInt(var.Value) * num
			Case VariantType.Long
				Return CLng(var.Value) * num
			Case VariantType.Single
				Return CSng(var.Value) * Convert.ToSingle(num)
			Case VariantType.Double, VariantType.String, VariantType.Date
				Return VBMigrationPartner_Support.CDbl6(var.Value) * Convert.ToDouble(num)
			Case VariantType.Currency, VariantType.Decimal
				Return CDec(var.Value) * num
			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator *(ByVal num As Decimal, ByVal var As VB6Variant) As VB6Variant
		Return var * num
	End Operator

	Public Shared Operator *(ByVal var As VB6Variant, ByVal num As String) As VB6Variant
		' The same rule as subtraction applies: integer text multiplies as Integer and
		' anything else as Double.
		If IsInteger(num) Then
			Return var * CInt(num)
		Else
			Return var * CDbl(num)
		End If
	End Operator

	Public Shared Operator *(ByVal num As String, ByVal var As VB6Variant) As VB6Variant
		Return var * num
	End Operator

	Public Shared Operator *(ByVal var As VB6Variant, ByVal str As Char) As String
		Return var * CStr(str)
	End Operator

	Public Shared Operator *(ByVal str As Char, ByVal var As VB6Variant) As String
		Return CStr(str) * var
	End Operator

	Public Shared Operator *(ByVal var As VB6Variant, ByVal var2 As VB6Variant) As VB6Variant
		' Non Null operator returns Null if one operand is Null, in VB6 and VB.NET
		If var2.IsNull Then Return var2

		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				' Any Empty times a non-Null value gives Integer 0 without examining var2, so
				' Empty * "abc" is 0.
				Return 0 * var
			Case VariantType.Short, VariantType.Boolean
				Return CShort(var.Value) * var2
			Case VariantType.Byte
				Return CByte(var.Value) * var2
			Case VariantType.Integer
				Return CInt(var.Value) * var2
			Case VariantType.Long
				Return CLng(var.Value) * var2
			Case VariantType.Single
				Return CSng(var.Value) * var2
			Case VariantType.Double, VariantType.String, VariantType.Date
				Return VBMigrationPartner_Support.CDbl6(var.Value) * var2
			Case VariantType.Currency, VariantType.Decimal
				Return CDec(var.Value) * var2
			Case Else
				VB6Errors.TypeMismatch(Nothing)
		End Select
	End Operator

	Public Shared Operator *(ByVal var As VB6Variant, ByVal num As Object) As VB6Variant
		Dim var2 As New VB6Variant
		If TryCastToVB6Variant(num, var2) Then
			Return var * var2
		Else
			Return var * VBMigrationPartner_Support.CDbl6(num)
		End If
	End Operator

	Public Shared Operator *(ByVal num As Object, ByVal var As VB6Variant) As VB6Variant
		Return var * num
	End Operator

#End Region

#Region " VB6 Division "

	Public Shared Operator /(ByVal var As VB6Variant, ByVal num As Boolean) As VB6Variant
		Return var / CDbl(num)
	End Operator

	Public Shared Operator /(ByVal num As Boolean, ByVal var As VB6Variant) As VB6Variant
		Return CDbl(num) / var
	End Operator

	Public Shared Operator /(ByVal var As VB6Variant, ByVal num As Byte) As VB6Variant
		Return var / CDbl(num)
	End Operator

	Public Shared Operator /(ByVal num As Byte, ByVal var As VB6Variant) As VB6Variant
		Return CDbl(num) / var
	End Operator

	Public Shared Operator /(ByVal var As VB6Variant, ByVal num As Short) As VB6Variant
		Return var / CDbl(num)
	End Operator

	Public Shared Operator /(ByVal num As Short, ByVal var As VB6Variant) As VB6Variant
		Return CDbl(num) / var
	End Operator

	Public Shared Operator /(ByVal var As VB6Variant, ByVal num As Integer) As VB6Variant
		Return var / CDbl(num)
	End Operator

	Public Shared Operator /(ByVal num As Integer, ByVal var As VB6Variant) As VB6Variant
		Return CDbl(num) / var
	End Operator

	Public Shared Operator /(ByVal var As VB6Variant, ByVal num As Long) As VB6Variant
		Return var / CDbl(num)
	End Operator

	Public Shared Operator /(ByVal num As Long, ByVal var As VB6Variant) As VB6Variant
		Return CDbl(num) / var
	End Operator

	Public Shared Operator /(ByVal var As VB6Variant, ByVal num As Single) As VB6Variant
		Return var / CDbl(num)
	End Operator

	Public Shared Operator /(ByVal num As Single, ByVal var As VB6Variant) As VB6Variant
		Return CDbl(num) / var
	End Operator

	Public Shared Operator /(ByVal var As VB6Variant, ByVal num As Double) As VB6Variant
		If var.IsNull Then Return var

		' A zero divisor raises nothing here. Double division gives Infinity, or NaN for 0 /
		' 0.
		Return VBMigrationPartner_Support.CDbl6(var) / num
	End Operator

	Public Shared Operator /(ByVal num As Double, ByVal var As VB6Variant) As VB6Variant
		If var.IsNull Then Return var

		Return num / VBMigrationPartner_Support.CDbl6(var)
	End Operator

	Public Shared Operator /(ByVal var As VB6Variant, ByVal num As Decimal) As VB6Variant
		Return var / Convert.ToDouble(num)
	End Operator

	Public Shared Operator /(ByVal num As Decimal, ByVal var As VB6Variant) As VB6Variant
		Return Convert.ToDouble(num) / var
	End Operator

	Public Shared Operator /(ByVal var As VB6Variant, ByVal num As String) As VB6Variant
		Return var / VBMigrationPartner_Support.CDbl6(num)
	End Operator

	Public Shared Operator /(ByVal num As String, ByVal var As VB6Variant) As VB6Variant
		Return VBMigrationPartner_Support.CDbl6(num) / var
	End Operator

	Public Shared Operator /(ByVal var As VB6Variant, ByVal str As Char) As String
		Return var / CStr(str)
	End Operator

	Public Shared Operator /(ByVal str As Char, ByVal var As VB6Variant) As String
		Return CStr(str) / var
	End Operator

	Public Shared Operator /(ByVal var As VB6Variant, ByVal var2 As VB6Variant) As VB6Variant
		If var.IsNull Then Return var
		If var2.IsNull Then Return var2

		' The left side becomes Double, and the Double / VB6Variant overload converts var2, so
		' the result is always Double.
		Return VBMigrationPartner_Support.CDbl6(var) / var2
	End Operator

	Public Shared Operator /(ByVal var As VB6Variant, ByVal num As Object) As VB6Variant
		Dim var2 As New VB6Variant
		If TryCastToVB6Variant(num, var2) Then
			Return var / var2
		Else
			Return var / VBMigrationPartner_Support.CDbl6(num)
		End If
	End Operator

	Public Shared Operator /(ByVal num As Object, ByVal var As VB6Variant) As VB6Variant
		Dim var2 As New VB6Variant
		If TryCastToVB6Variant(num, var2) Then
			Return var2 / var
		Else
			Return VBMigrationPartner_Support.CDbl6(num) / var
		End If
	End Operator

#End Region

#Region " VB6 Integer division "

	Public Shared Operator \(ByVal var As VB6Variant, ByVal num As Boolean) As VB6Variant
		Return var \ CInt(num)
	End Operator

	Public Shared Operator \(ByVal num As Boolean, ByVal var As VB6Variant) As VB6Variant
		Return CInt(num) \ var
	End Operator

	Public Shared Operator \(ByVal var As VB6Variant, ByVal num As Byte) As VB6Variant
		Return var \ CInt(num)
	End Operator

	Public Shared Operator \(ByVal num As Byte, ByVal var As VB6Variant) As VB6Variant
		Return CInt(num) \ var
	End Operator

	Public Shared Operator \(ByVal var As VB6Variant, ByVal num As Short) As VB6Variant
		Return var \ CInt(num)
	End Operator

	Public Shared Operator \(ByVal num As Short, ByVal var As VB6Variant) As VB6Variant
		Return CInt(num) \ var
	End Operator

	Public Shared Operator \(ByVal var As VB6Variant, ByVal num As Integer) As VB6Variant
		If var.IsNull Then Return var

		' CInt rounds half to even before dividing, so 7.5 \ 2 becomes 8 \ 2, which is 4. A
		' zero divisor reaches .NET integer division, which throws DivideByZeroException.
		Return CInt(VBMigrationPartner_Support.CDbl6(var)) \ num
	End Operator

	Public Shared Operator \(ByVal num As Integer, ByVal var As VB6Variant) As VB6Variant
		If var.IsNull Then Return var

		Dim num2 As Integer = CInt(VBMigrationPartner_Support.CDbl6(var))
		' A divisor that rounds to 0 raises error 11 before the division. For example, 0.4
		' rounds to 0.
		If num2 = 0 Then
			Err.Raise(11)
		End If
		Return num \ num2
	End Operator

	Public Shared Operator \(ByVal var As VB6Variant, ByVal num As Long) As VB6Variant
		Return var \ CInt(num)
	End Operator

	Public Shared Operator \(ByVal num As Long, ByVal var As VB6Variant) As VB6Variant
		Return CInt(num) \ var
	End Operator

	Public Shared Operator \(ByVal var As VB6Variant, ByVal num As Single) As VB6Variant
		Return var \ CInt(num)
	End Operator

	Public Shared Operator \(ByVal num As Single, ByVal var As VB6Variant) As VB6Variant
		Return CInt(num) \ var
	End Operator

	Public Shared Operator \(ByVal var As VB6Variant, ByVal num As Double) As VB6Variant
		Return var \ CInt(num)
	End Operator

	Public Shared Operator \(ByVal num As Double, ByVal var As VB6Variant) As VB6Variant
		Return CInt(num) \ var
	End Operator

	Public Shared Operator \(ByVal var As VB6Variant, ByVal num As Decimal) As VB6Variant
		' Convert.ToInt32 also rounds half to even, so 2.5 gives 2, the same as CInt.
		Return var \ Convert.ToInt32(num)
	End Operator

	Public Shared Operator \(ByVal num As Decimal, ByVal var As VB6Variant) As VB6Variant
		Return Convert.ToInt32(num) \ var
	End Operator

	Public Shared Operator \(ByVal var As VB6Variant, ByVal num As String) As VB6Variant
		Return var \ CInt(VBMigrationPartner_Support.CDbl6(num))
	End Operator

	Public Shared Operator \(ByVal num As String, ByVal var As VB6Variant) As VB6Variant
		Return CInt(VBMigrationPartner_Support.CDbl6(num)) \ var
	End Operator

	Public Shared Operator \(ByVal var As VB6Variant, ByVal str As Char) As String
		Return var \ CStr(str)
	End Operator

	Public Shared Operator \(ByVal str As Char, ByVal var As VB6Variant) As String
		Return CStr(str) \ var
	End Operator

	Public Shared Operator \(ByVal var As VB6Variant, ByVal var2 As VB6Variant) As VB6Variant
		If var.IsNull Then Return var
		If var2.IsNull Then Return var2

		' The zero check is done here because the Integer overload that follows checks only
		' its left operand for Null.
		Dim num2 As Integer = CInt(VBMigrationPartner_Support.CDbl6(var2))
		If num2 = 0 Then
			Err.Raise(11)
		End If
		Return var \ num2
	End Operator

	Public Shared Operator \(ByVal var As VB6Variant, ByVal num As Object) As VB6Variant
		Dim var2 As New VB6Variant
		If TryCastToVB6Variant(num, var2) Then
			Return var \ var2
		Else
			Return var \ VBMigrationPartner_Support.CDbl6(num)
		End If
	End Operator

	Public Shared Operator \(ByVal num As Object, ByVal var As VB6Variant) As VB6Variant
		Dim var2 As New VB6Variant
		If TryCastToVB6Variant(num, var2) Then
			Return var2 \ var
		Else
			Return VBMigrationPartner_Support.CDbl6(num) \ var
		End If
	End Operator

#End Region

#Region " Exponentiation "

	Public Shared Operator ^(ByVal var As VB6Variant, ByVal num As Boolean) As VB6Variant
		Return var ^ CDbl(num)
	End Operator

	Public Shared Operator ^(ByVal num As Boolean, ByVal var As VB6Variant) As VB6Variant
		Return CDbl(num) ^ var
	End Operator

	Public Shared Operator ^(ByVal var As VB6Variant, ByVal num As Byte) As VB6Variant
		Return var ^ CDbl(num)
	End Operator

	Public Shared Operator ^(ByVal num As Byte, ByVal var As VB6Variant) As VB6Variant
		Return CDbl(num) ^ var
	End Operator

	Public Shared Operator ^(ByVal var As VB6Variant, ByVal num As Short) As VB6Variant
		Return var ^ CDbl(num)
	End Operator

	Public Shared Operator ^(ByVal num As Short, ByVal var As VB6Variant) As VB6Variant
		Return CDbl(num) ^ var
	End Operator

	Public Shared Operator ^(ByVal var As VB6Variant, ByVal num As Integer) As VB6Variant
		Return var ^ CDbl(num)
	End Operator

	Public Shared Operator ^(ByVal num As Integer, ByVal var As VB6Variant) As VB6Variant
		Return CDbl(num) ^ var
	End Operator

	Public Shared Operator ^(ByVal var As VB6Variant, ByVal num As Long) As VB6Variant
		Return var ^ CDbl(num)
	End Operator

	Public Shared Operator ^(ByVal num As Long, ByVal var As VB6Variant) As VB6Variant
		Return CDbl(num) ^ var
	End Operator

	Public Shared Operator ^(ByVal var As VB6Variant, ByVal num As Single) As VB6Variant
		Return var ^ CDbl(num)
	End Operator

	Public Shared Operator ^(ByVal num As Single, ByVal var As VB6Variant) As VB6Variant
		Return CDbl(num) ^ var
	End Operator

	Public Shared Operator ^(ByVal var As VB6Variant, ByVal num As Double) As VB6Variant
		If var.IsNull Then Return var

		' Math.Pow rules apply, so a negative base with a fractional exponent gives NaN rather
		' than an error.
		Return VBMigrationPartner_Support.CDbl6(var) ^ num
	End Operator

	Public Shared Operator ^(ByVal num As Double, ByVal var As VB6Variant) As VB6Variant
		If var.IsNull Then Return var

		Return num ^ VBMigrationPartner_Support.CDbl6(var)
	End Operator

	Public Shared Operator ^(ByVal var As VB6Variant, ByVal num As Decimal) As VB6Variant
		Return var ^ Convert.ToDouble(num)
	End Operator

	Public Shared Operator ^(ByVal num As Decimal, ByVal var As VB6Variant) As VB6Variant
		Return Convert.ToDouble(num) ^ var
	End Operator

	Public Shared Operator ^(ByVal var As VB6Variant, ByVal num As String) As VB6Variant
		Return var ^ VBMigrationPartner_Support.CDbl6(num)
	End Operator

	Public Shared Operator ^(ByVal num As String, ByVal var As VB6Variant) As VB6Variant
		Return VBMigrationPartner_Support.CDbl6(num) ^ var
	End Operator

	Public Shared Operator ^(ByVal var As VB6Variant, ByVal str As Char) As String
		Return var ^ CStr(str)
	End Operator

	Public Shared Operator ^(ByVal str As Char, ByVal var As VB6Variant) As String
		Return CStr(str) ^ var
	End Operator

	Public Shared Operator ^(ByVal var As VB6Variant, ByVal var2 As VB6Variant) As VB6Variant
		Dim res As VB6Variant
		If var2.VarType = VariantType.Null Then
			Return var2
		End If
		Select Case var.VarType
			Case VariantType.Null
				Return var
			Case VariantType.Empty
				' Empty ^ Empty raises error 6. Empty raised to zero gives 1.0, and to any
				' other value 0.0.
				If var2.VarType = VariantType.Empty Then Err.Raise(6)
				If var2.IsNumeric AndAlso CDbl(var2.Value) = 0.0 Then Return New VB6Variant(1.0)
				res = New VB6Variant(0.0)
				Return res
			Case Else
				res = New VB6Variant(Math.Pow(CDbl(var.Value), CDbl(var2.Value)))
				Return res
		End Select
	End Operator

	Public Shared Operator ^(ByVal var As VB6Variant, ByVal num As Object) As VB6Variant
		Dim var2 As New VB6Variant
		If TryCastToVB6Variant(num, var2) Then
			Return var ^ var2
		Else
			Return var ^ VBMigrationPartner_Support.CDbl6(num)
		End If
	End Operator

	Public Shared Operator ^(ByVal num As Object, ByVal var As VB6Variant) As VB6Variant
		Dim var2 As New VB6Variant
		If TryCastToVB6Variant(num, var2) Then
			Return var2 ^ var
		Else
			Return VBMigrationPartner_Support.CDbl6(num) ^ var
		End If
	End Operator

#End Region

#Region " Equality "

	Public Shared Operator =(ByVal var As VB6Variant, ByVal num As Boolean) As VB6Variant
		Return var.CompareTo(num) = 0
	End Operator

	Public Shared Operator =(ByVal num As Boolean, ByVal var As VB6Variant) As VB6Variant
		Return var = num
	End Operator

	Public Shared Operator =(ByVal var As VB6Variant, ByVal num As Byte) As VB6Variant
		Return var.CompareTo(num) = 0
	End Operator

	Public Shared Operator =(ByVal num As Byte, ByVal var As VB6Variant) As VB6Variant
		Return var = num
	End Operator

	Public Shared Operator =(ByVal var As VB6Variant, ByVal num As Short) As VB6Variant
		Return var.CompareTo(num) = 0
	End Operator

	Public Shared Operator =(ByVal num As Short, ByVal var As VB6Variant) As VB6Variant
		Return var = num
	End Operator

	Public Shared Operator =(ByVal var As VB6Variant, ByVal num As Integer) As VB6Variant
		' Every = overload ends here. CompareTo returns either an Integer or the Null operand,
		' and a Null result passes through, so a comparison involving Null yields Null rather
		' than False.
		Dim res As VB6Variant = var.CompareTo(num)
		If res.IsNull Then
			Return res
		Else
			' The comparison result is converted back with CInt because it arrives boxed
			' inside a variant.
			Return CInt(res.Value) = 0
		End If
	End Operator

	Public Shared Operator =(ByVal num As Integer, ByVal var As VB6Variant) As VB6Variant
		Return var = num
	End Operator

	Public Shared Operator =(ByVal var As VB6Variant, ByVal num As Long) As VB6Variant
		Return var.CompareTo(num) = 0
	End Operator

	Public Shared Operator =(ByVal num As Long, ByVal var As VB6Variant) As VB6Variant
		Return var = num
	End Operator

	Public Shared Operator =(ByVal var As VB6Variant, ByVal num As Single) As VB6Variant
		Return var.CompareTo(num) = 0
	End Operator

	Public Shared Operator =(ByVal num As Single, ByVal var As VB6Variant) As VB6Variant
		Return var = num
	End Operator

	Public Shared Operator =(ByVal var As VB6Variant, ByVal num As Double) As VB6Variant
		Return var.CompareTo(num) = 0
	End Operator

	Public Shared Operator =(ByVal num As Double, ByVal var As VB6Variant) As VB6Variant
		Return var = num
	End Operator

	Public Shared Operator =(ByVal var As VB6Variant, ByVal num As Decimal) As VB6Variant
		Return var.CompareTo(num) = 0
	End Operator

	Public Shared Operator =(ByVal num As Decimal, ByVal var As VB6Variant) As VB6Variant
		Return var = num
	End Operator

	Public Shared Operator =(ByVal var As VB6Variant, ByVal num As Date) As VB6Variant
		Return var.CompareTo(num) = 0
	End Operator

	Public Shared Operator =(ByVal num As Date, ByVal var As VB6Variant) As VB6Variant
		Return var = num
	End Operator

	Public Shared Operator =(ByVal var As VB6Variant, ByVal num As String) As VB6Variant
		Return var.CompareTo(num) = 0
	End Operator

	Public Shared Operator =(ByVal num As String, ByVal var As VB6Variant) As VB6Variant
		Return var = num
	End Operator

	Public Shared Operator =(ByVal var As VB6Variant, ByVal str As Char) As String
		Return var = CStr(str)
	End Operator

	Public Shared Operator =(ByVal str As Char, ByVal var As VB6Variant) As String
		Return CStr(str) = var
	End Operator

	Public Shared Operator =(ByVal var As VB6Variant, ByVal var2 As VB6Variant) As VB6Variant
		Return var.CompareTo(var2) = 0
	End Operator

	Public Shared Operator =(ByVal var As VB6Variant, ByVal obj As Object) As VB6Variant
		Return var.CompareTo(obj) = 0
	End Operator

	Public Shared Operator =(ByVal obj As Object, ByVal var As VB6Variant) As VB6Variant
		Return var = obj
	End Operator

#End Region

#Region " Not Equality "

	Public Shared Operator <>(ByVal var As VB6Variant, ByVal num As Boolean) As VB6Variant
		' Not keeps Null as Null and flips a Boolean, so <> propagates Null exactly as = does.
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal num As Boolean, ByVal var As VB6Variant) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal var As VB6Variant, ByVal num As Byte) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal num As Byte, ByVal var As VB6Variant) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal var As VB6Variant, ByVal num As Short) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal num As Short, ByVal var As VB6Variant) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal var As VB6Variant, ByVal num As Integer) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal num As Integer, ByVal var As VB6Variant) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal var As VB6Variant, ByVal num As Long) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal num As Long, ByVal var As VB6Variant) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal var As VB6Variant, ByVal num As Single) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal num As Single, ByVal var As VB6Variant) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal var As VB6Variant, ByVal num As Double) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal num As Double, ByVal var As VB6Variant) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal var As VB6Variant, ByVal num As Decimal) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal num As Decimal, ByVal var As VB6Variant) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal var As VB6Variant, ByVal num As Date) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal num As Date, ByVal var As VB6Variant) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal var As VB6Variant, ByVal num As String) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal num As String, ByVal var As VB6Variant) As VB6Variant
		Return Not (var = num)
	End Operator

	Public Shared Operator <>(ByVal var As VB6Variant, ByVal str As Char) As String
		Return var <> CStr(str)
	End Operator

	Public Shared Operator <>(ByVal str As Char, ByVal var As VB6Variant) As String
		Return CStr(str) <> var
	End Operator

	Public Shared Operator <>(ByVal var As VB6Variant, ByVal var2 As VB6Variant) As VB6Variant
		Return Not (var = var2)
	End Operator

	Public Shared Operator <>(ByVal var As VB6Variant, ByVal obj As Object) As VB6Variant
		Return Not (var = obj)
	End Operator

	Public Shared Operator <>(ByVal obj As Object, ByVal var As VB6Variant) As VB6Variant
		Return Not (var = obj)
	End Operator

#End Region

#Region " LessThan "

	Public Shared Operator <(ByVal var As VB6Variant, ByVal num As Boolean) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator <(ByVal num As Boolean, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator <(ByVal var As VB6Variant, ByVal num As Byte) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator <(ByVal num As Byte, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator <(ByVal var As VB6Variant, ByVal num As Short) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator <(ByVal num As Short, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator <(ByVal var As VB6Variant, ByVal num As Integer) As VB6Variant
		' This matches only a result of exactly -1, and the Integer overload of > matches
		' exactly 1. Every relational operator ends in one of these two, so CompareTo must
		' return -1, 0 or 1, never other signed values.
		Return var.CompareTo(num) = -1
	End Operator

	Public Shared Operator <(ByVal num As Integer, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator <(ByVal var As VB6Variant, ByVal num As Long) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator <(ByVal num As Long, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator <(ByVal var As VB6Variant, ByVal num As Single) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator <(ByVal num As Single, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator <(ByVal var As VB6Variant, ByVal num As Double) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator <(ByVal num As Double, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator <(ByVal var As VB6Variant, ByVal num As Decimal) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator <(ByVal num As Decimal, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator <(ByVal var As VB6Variant, ByVal num As Date) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator <(ByVal num As Date, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator <(ByVal var As VB6Variant, ByVal num As String) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator <(ByVal num As String, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator <(ByVal var As VB6Variant, ByVal str As Char) As String
		Return var < CStr(str)
	End Operator

	Public Shared Operator <(ByVal str As Char, ByVal var As VB6Variant) As String
		Return CStr(str) < var
	End Operator

	Public Shared Operator <(ByVal var As VB6Variant, ByVal var2 As VB6Variant) As VB6Variant
		Return var.CompareTo(var2) < 0
	End Operator

	Public Shared Operator <(ByVal var As VB6Variant, ByVal obj As Object) As VB6Variant
		Return var.CompareTo(obj) < 0
	End Operator

	Public Shared Operator <(ByVal obj As Object, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(obj) > 0
	End Operator

#End Region

#Region " GreaterThan "

	Public Shared Operator >(ByVal var As VB6Variant, ByVal num As Boolean) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator >(ByVal num As Boolean, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator >(ByVal var As VB6Variant, ByVal num As Byte) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator >(ByVal num As Byte, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator >(ByVal var As VB6Variant, ByVal num As Short) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator >(ByVal num As Short, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator >(ByVal var As VB6Variant, ByVal num As Integer) As VB6Variant
		Return var.CompareTo(num) = 1
	End Operator

	Public Shared Operator >(ByVal num As Integer, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator >(ByVal var As VB6Variant, ByVal num As Long) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator >(ByVal num As Long, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator >(ByVal var As VB6Variant, ByVal num As Single) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator >(ByVal num As Single, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator >(ByVal var As VB6Variant, ByVal num As Double) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator >(ByVal num As Double, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator >(ByVal var As VB6Variant, ByVal num As Decimal) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator >(ByVal num As Decimal, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator >(ByVal var As VB6Variant, ByVal num As Date) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator >(ByVal num As Date, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator >(ByVal var As VB6Variant, ByVal num As String) As VB6Variant
		Return var.CompareTo(num) > 0
	End Operator

	Public Shared Operator >(ByVal num As String, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(num) < 0
	End Operator

	Public Shared Operator >(ByVal var As VB6Variant, ByVal str As Char) As String
		Return var > CStr(str)
	End Operator

	Public Shared Operator >(ByVal str As Char, ByVal var As VB6Variant) As String
		Return CStr(str) > var
	End Operator

	Public Shared Operator >(ByVal var As VB6Variant, ByVal var2 As VB6Variant) As VB6Variant
		Return var.CompareTo(var2) > 0
	End Operator

	Public Shared Operator >(ByVal var As VB6Variant, ByVal obj As Object) As VB6Variant
		Return var.CompareTo(obj) > 0
	End Operator

	Public Shared Operator >(ByVal obj As Object, ByVal var As VB6Variant) As VB6Variant
		Return var.CompareTo(obj) < 0
	End Operator

#End Region

#Region " Less or Equals "

	Public Shared Operator <=(ByVal var As VB6Variant, ByVal num As Boolean) As VB6Variant
		' <= is the negation of >, so a Null result stays Null.
		Return Not (var > num)
	End Operator

	Public Shared Operator <=(ByVal num As Boolean, ByVal var As VB6Variant) As VB6Variant
		Return Not (num > var)
	End Operator

	Public Shared Operator <=(ByVal var As VB6Variant, ByVal num As Byte) As VB6Variant
		Return Not (var > num)
	End Operator

	Public Shared Operator <=(ByVal num As Byte, ByVal var As VB6Variant) As VB6Variant
		Return Not (num > var)
	End Operator

	Public Shared Operator <=(ByVal var As VB6Variant, ByVal num As Short) As VB6Variant
		Return Not (var > num)
	End Operator

	Public Shared Operator <=(ByVal num As Short, ByVal var As VB6Variant) As VB6Variant
		Return Not (num > var)
	End Operator

	Public Shared Operator <=(ByVal var As VB6Variant, ByVal num As Integer) As VB6Variant
		Return Not (var > num)
	End Operator

	Public Shared Operator <=(ByVal num As Integer, ByVal var As VB6Variant) As VB6Variant
		Return Not (num > var)
	End Operator

	Public Shared Operator <=(ByVal var As VB6Variant, ByVal num As Long) As VB6Variant
		Return Not (var > num)
	End Operator

	Public Shared Operator <=(ByVal num As Long, ByVal var As VB6Variant) As VB6Variant
		Return Not (num > var)
	End Operator

	Public Shared Operator <=(ByVal var As VB6Variant, ByVal num As Single) As VB6Variant
		Return Not (var > num)
	End Operator

	Public Shared Operator <=(ByVal num As Single, ByVal var As VB6Variant) As VB6Variant
		Return Not (num > var)
	End Operator

	Public Shared Operator <=(ByVal var As VB6Variant, ByVal num As Double) As VB6Variant
		Return Not (var > num)
	End Operator

	Public Shared Operator <=(ByVal num As Double, ByVal var As VB6Variant) As VB6Variant
		Return Not (num > var)
	End Operator

	Public Shared Operator <=(ByVal var As VB6Variant, ByVal num As Decimal) As VB6Variant
		Return Not (var > num)
	End Operator

	Public Shared Operator <=(ByVal num As Decimal, ByVal var As VB6Variant) As VB6Variant
		Return Not (num > var)
	End Operator

	Public Shared Operator <=(ByVal var As VB6Variant, ByVal num As Date) As VB6Variant
		Return Not (var > num)
	End Operator

	Public Shared Operator <=(ByVal num As Date, ByVal var As VB6Variant) As VB6Variant
		Return Not (num > var)
	End Operator

	Public Shared Operator <=(ByVal var As VB6Variant, ByVal num As String) As VB6Variant
		Return Not (var > num)
	End Operator

	Public Shared Operator <=(ByVal num As String, ByVal var As VB6Variant) As VB6Variant
		Return Not (num > var)
	End Operator

	Public Shared Operator <=(ByVal var As VB6Variant, ByVal str As Char) As String
		Return var <= CStr(str)
	End Operator

	Public Shared Operator <=(ByVal str As Char, ByVal var As VB6Variant) As String
		Return CStr(str) <= var
	End Operator

	Public Shared Operator <=(ByVal var As VB6Variant, ByVal var2 As VB6Variant) As VB6Variant
		Return Not (var > var2)
	End Operator

	Public Shared Operator <=(ByVal var As VB6Variant, ByVal obj As Object) As VB6Variant
		Return Not (var > obj)
	End Operator

	Public Shared Operator <=(ByVal obj As Object, ByVal var As VB6Variant) As VB6Variant
		Return Not (obj > var)
	End Operator

#End Region

#Region " GreaterOrEquals "

	Public Shared Operator >=(ByVal var As VB6Variant, ByVal num As Boolean) As VB6Variant
		Return Not (var < num)
	End Operator

	Public Shared Operator >=(ByVal num As Boolean, ByVal var As VB6Variant) As VB6Variant
		Return Not (num < var)
	End Operator

	Public Shared Operator >=(ByVal var As VB6Variant, ByVal num As Byte) As VB6Variant
		Return Not (var < num)
	End Operator

	Public Shared Operator >=(ByVal num As Byte, ByVal var As VB6Variant) As VB6Variant
		Return Not (num < var)
	End Operator

	Public Shared Operator >=(ByVal var As VB6Variant, ByVal num As Short) As VB6Variant
		Return Not (var < num)
	End Operator

	Public Shared Operator >=(ByVal num As Short, ByVal var As VB6Variant) As VB6Variant
		Return Not (num < var)
	End Operator

	Public Shared Operator >=(ByVal var As VB6Variant, ByVal num As Integer) As VB6Variant
		Return Not (var < num)
	End Operator

	Public Shared Operator >=(ByVal num As Integer, ByVal var As VB6Variant) As VB6Variant
		Return Not (num < var)
	End Operator

	Public Shared Operator >=(ByVal var As VB6Variant, ByVal num As Long) As VB6Variant
		Return Not (var < num)
	End Operator

	Public Shared Operator >=(ByVal num As Long, ByVal var As VB6Variant) As VB6Variant
		Return Not (num < var)
	End Operator

	Public Shared Operator >=(ByVal var As VB6Variant, ByVal num As Single) As VB6Variant
		Return Not (var < num)
	End Operator

	Public Shared Operator >=(ByVal num As Single, ByVal var As VB6Variant) As VB6Variant
		Return Not (num < var)
	End Operator

	Public Shared Operator >=(ByVal var As VB6Variant, ByVal num As Double) As VB6Variant
		Return Not (var < num)
	End Operator

	Public Shared Operator >=(ByVal num As Double, ByVal var As VB6Variant) As VB6Variant
		Return Not (num < var)
	End Operator

	Public Shared Operator >=(ByVal var As VB6Variant, ByVal num As Decimal) As VB6Variant
		Return Not (var < num)
	End Operator

	Public Shared Operator >=(ByVal num As Decimal, ByVal var As VB6Variant) As VB6Variant
		Return Not (num < var)
	End Operator

	Public Shared Operator >=(ByVal var As VB6Variant, ByVal num As Date) As VB6Variant
		Return Not (var < num)
	End Operator

	Public Shared Operator >=(ByVal num As Date, ByVal var As VB6Variant) As VB6Variant
		Return Not (num < var)
	End Operator

	Public Shared Operator >=(ByVal var As VB6Variant, ByVal num As String) As VB6Variant
		Return Not (var < num)
	End Operator

	Public Shared Operator >=(ByVal num As String, ByVal var As VB6Variant) As VB6Variant
		Return Not (num < var)
	End Operator

	Public Shared Operator >=(ByVal var As VB6Variant, ByVal str As Char) As String
		Return var >= CStr(str)
	End Operator

	Public Shared Operator >=(ByVal str As Char, ByVal var As VB6Variant) As String
		Return CStr(str) >= var
	End Operator

	Public Shared Operator >=(ByVal var As VB6Variant, ByVal var2 As VB6Variant) As VB6Variant
		Return Not (var < var2)
	End Operator

	Public Shared Operator >=(ByVal var As VB6Variant, ByVal obj As Object) As VB6Variant
		Return Not (var < obj)
	End Operator

	Public Shared Operator >=(ByVal obj As Object, ByVal var As VB6Variant) As VB6Variant
		Return Not (obj < var)
	End Operator

#End Region

#Region " And / Or / Xor "

	Public Shared Operator And(ByVal var As VB6Variant, ByVal num As Boolean) As VB6Variant
		If Not num Then
			' A False operand wins even against Null, so Null And False is False. With True,
			' the other operand is returned unchanged, so 5 And True is 5.
			Return False

		ElseIf var.IsNull OrElse num Then
			Return var

		Else
			Return var And CShort(num)
		End If
	End Operator

	Public Shared Operator And(ByVal num As Boolean, ByVal var As VB6Variant) As VB6Variant
		Return var And num
	End Operator

	Public Shared Operator And(ByVal var As VB6Variant, ByVal num As Byte) As VB6Variant
		Return var And CDbl(num)
	End Operator

	Public Shared Operator And(ByVal num As Byte, ByVal var As VB6Variant) As VB6Variant
		Return var And CDbl(num)
	End Operator

	Public Shared Operator And(ByVal var As VB6Variant, ByVal num As Short) As VB6Variant
		Return var And CDbl(num)
	End Operator

	Public Shared Operator And(ByVal num As Short, ByVal var As VB6Variant) As VB6Variant
		Return var And CDbl(num)
	End Operator

	Public Shared Operator And(ByVal var As VB6Variant, ByVal num As Integer) As VB6Variant
		Return var And CDbl(num)
	End Operator

	Public Shared Operator And(ByVal num As Integer, ByVal var As VB6Variant) As VB6Variant
		Return var And CDbl(num)
	End Operator

	Public Shared Operator And(ByVal var As VB6Variant, ByVal num As Long) As VB6Variant
		Return var And CDbl(num)
	End Operator

	Public Shared Operator And(ByVal num As Long, ByVal var As VB6Variant) As VB6Variant
		Return var And CDbl(num)
	End Operator

	Public Shared Operator And(ByVal var As VB6Variant, ByVal num As Single) As VB6Variant
		Return var And CDbl(num)
	End Operator

	Public Shared Operator And(ByVal num As Single, ByVal var As VB6Variant) As VB6Variant
		Return var And CDbl(num)
	End Operator

	Public Shared Operator And(ByVal var As VB6Variant, ByVal num As Double) As VB6Variant
		' The zero test must stay before the Null test so that Null And 0 gives 0. A value of
		' -1 has all bits set and returns var unchanged. Other values are rounded to Int32 and
		' combined bitwise, so 6 And 3.0 gives 2.
		If num = 0 Then
			Return 0
		ElseIf var.IsNull OrElse num = -1 Then
			Return var
		Else
			Return CInt(VBMigrationPartner_Support.CDbl6(var)) And CInt(num)
		End If
	End Operator

	Public Shared Operator And(ByVal num As Double, ByVal var As VB6Variant) As VB6Variant
		Return var And num
	End Operator

	Public Shared Operator And(ByVal var As VB6Variant, ByVal num As Decimal) As VB6Variant
		Return var And Convert.ToDouble(num)
	End Operator

	Public Shared Operator And(ByVal num As Decimal, ByVal var As VB6Variant) As VB6Variant
		Return var And Convert.ToDouble(num)
	End Operator

	Public Shared Operator And(ByVal var As VB6Variant, ByVal num As Date) As VB6Variant
		If var.IsNull Then
			Return var
		Else
			' Both sides are rounded to Int32 before the bitwise And.
			Return CInt(VBMigrationPartner_Support.CDbl6(var)) And CInt(VBMigrationPartner_Support.CDbl6(num))
		End If
	End Operator

	Public Shared Operator And(ByVal num As Date, ByVal var As VB6Variant) As VB6Variant
		Return var And num
	End Operator

	Public Shared Operator And(ByVal var As VB6Variant, ByVal num As String) As VB6Variant
		Return var And VBMigrationPartner_Support.CDbl6(num)
	End Operator

	Public Shared Operator And(ByVal num As String, ByVal var As VB6Variant) As VB6Variant
		Return var And VBMigrationPartner_Support.CDbl6(num)
	End Operator

	Public Shared Operator And(ByVal var As VB6Variant, ByVal str As Char) As String
		Return var And CStr(str)
	End Operator

	Public Shared Operator And(ByVal str As Char, ByVal var As VB6Variant) As String
		Return CStr(str) And var
	End Operator

	Public Shared Operator And(ByVal var As VB6Variant, ByVal var2 As VB6Variant) As VB6Variant
		' If either is False, the result is False (DCR #1073)
		If var.VarType = VariantType.Boolean AndAlso Not CBool(var.Value) Then Return CType(False, VB6Variant)
		If var2.VarType = VariantType.Boolean AndAlso Not CBool(var2.Value) Then Return CType(False, VB6Variant)

		' Otherwise convert everything else to Integer and do bitwise event
		' If either is 0, the result is 0 (DCR #1073)
		If var.IsNumeric AndAlso CDbl(var.Value) = 0.0 Then Return CType(0, VB6Variant)
		If var2.IsNumeric AndAlso CDbl(var2.Value) = 0.0 Then Return CType(0, VB6Variant)

		' Null propagates only when neither False/zero shortcut above fired. Null And False is
		' False, while Null And 5 is Null.
		If var.IsNull OrElse var2.IsNull Then
			Return Null
		Else
			Return CInt(VBMigrationPartner_Support.CDbl6(var)) And CInt(VBMigrationPartner_Support.CDbl6(var2))
		End If
	End Operator

	Public Shared Operator And(ByVal var As VB6Variant, ByVal obj As Object) As VB6Variant
		Dim var2 As New VB6Variant
		If TryCastToVB6Variant(obj, var2) Then
			Return var And var2
		Else
			Return var And VBMigrationPartner_Support.CDbl6(obj)
		End If
	End Operator

	Public Shared Operator And(ByVal obj As Object, ByVal var As VB6Variant) As VB6Variant
		Return var And obj
	End Operator

	Public Shared Operator Or(ByVal var As VB6Variant, ByVal num As Boolean) As VB6Variant
		' True wins even against Null. False returns the other operand unchanged, Null
		' included.
		If num Then
			Return True

		ElseIf var.IsNull OrElse Not num Then
			Return var

		Else
			Return CShort(num) Or var
		End If
	End Operator

	Public Shared Operator Or(ByVal num As Boolean, ByVal var As VB6Variant) As VB6Variant
		Return var Or num
	End Operator

	Public Shared Operator Or(ByVal var As VB6Variant, ByVal num As Byte) As VB6Variant
		Return var Or CDbl(num)
	End Operator

	Public Shared Operator Or(ByVal num As Byte, ByVal var As VB6Variant) As VB6Variant
		Return var Or CDbl(num)
	End Operator

	Public Shared Operator Or(ByVal var As VB6Variant, ByVal num As Short) As VB6Variant
		Return var Or CDbl(num)
	End Operator

	Public Shared Operator Or(ByVal num As Short, ByVal var As VB6Variant) As VB6Variant
		Return var Or CDbl(num)
	End Operator

	Public Shared Operator Or(ByVal var As VB6Variant, ByVal num As Integer) As VB6Variant
		Return var Or CDbl(num)
	End Operator

	Public Shared Operator Or(ByVal num As Integer, ByVal var As VB6Variant) As VB6Variant
		Return var Or CDbl(num)
	End Operator

	Public Shared Operator Or(ByVal var As VB6Variant, ByVal num As Long) As VB6Variant
		Return var Or CDbl(num)
	End Operator

	Public Shared Operator Or(ByVal num As Long, ByVal var As VB6Variant) As VB6Variant
		Return var Or CDbl(num)
	End Operator

	Public Shared Operator Or(ByVal var As VB6Variant, ByVal num As Single) As VB6Variant
		Return var Or CDbl(num)
	End Operator

	Public Shared Operator Or(ByVal num As Single, ByVal var As VB6Variant) As VB6Variant
		Return var Or CDbl(num)
	End Operator

	Public Shared Operator Or(ByVal var As VB6Variant, ByVal num As Double) As VB6Variant
		If num = -1 Then
			' All bits set returns the number -1. Zero returns var
			' unchanged, and Null Or 0 stays Null.
			Return -1
		ElseIf var.IsNull OrElse num = 0 Then
			Return var
		Else
			Return CInt(VBMigrationPartner_Support.CDbl6(var)) Or CInt(num)
		End If
	End Operator

	Public Shared Operator Or(ByVal num As Double, ByVal var As VB6Variant) As VB6Variant
		Return var Or num
	End Operator

	Public Shared Operator Or(ByVal var As VB6Variant, ByVal num As Decimal) As VB6Variant
		Return var Or Convert.ToDouble(num)
	End Operator

	Public Shared Operator Or(ByVal num As Decimal, ByVal var As VB6Variant) As VB6Variant
		Return var Or Convert.ToDouble(num)
	End Operator

	Public Shared Operator Or(ByVal var As VB6Variant, ByVal num As Date) As VB6Variant
		If var.IsNull Then
			Return var
		Else
			Return CInt(VBMigrationPartner_Support.CDbl6(var)) Or CInt(VBMigrationPartner_Support.CDbl6(num))
		End If
	End Operator

	Public Shared Operator Or(ByVal num As Date, ByVal var As VB6Variant) As VB6Variant
		Return var Or num
	End Operator

	Public Shared Operator Or(ByVal var As VB6Variant, ByVal num As String) As VB6Variant
		Return var Or VBMigrationPartner_Support.CDbl6(num)
	End Operator

	Public Shared Operator Or(ByVal num As String, ByVal var As VB6Variant) As VB6Variant
		Return var Or VBMigrationPartner_Support.CDbl6(num)
	End Operator

	Public Shared Operator Or(ByVal var As VB6Variant, ByVal str As Char) As String
		Return var Or CStr(str)
	End Operator

	Public Shared Operator Or(ByVal str As Char, ByVal var As VB6Variant) As String
		Return CStr(str) Or var
	End Operator

	Public Shared Operator Or(ByVal var As VB6Variant, ByVal var2 As VB6Variant) As VB6Variant
		' If either is True, the result is True (DCR #1073)
		If var.VarType = VariantType.Boolean AndAlso CBool(var.Value) Then Return CType(True, VB6Variant)
		If var2.VarType = VariantType.Boolean AndAlso CBool(var2.Value) Then Return CType(True, VB6Variant)

		' Otherwise convert everything else to Integer and do bitwise event
		' If either is -1, the result is -1 (DCR #1073)
		If var.IsNumeric AndAlso CDbl(var.Value) = -1.0 Then Return CType(-1, VB6Variant)
		If var2.IsNumeric AndAlso CDbl(var2.Value) = -1.0 Then Return CType(-1, VB6Variant)

		' Null propagates only after the True and -1 shortcuts above. Null Or True is True,
		' while Null Or 2 is Null.
		If var.IsNull OrElse var2.IsNull Then
			Return Null
		Else
			Return CInt(VBMigrationPartner_Support.CDbl6(var)) Or CInt(VBMigrationPartner_Support.CDbl6(var2))
		End If
	End Operator

	Public Shared Operator Or(ByVal var As VB6Variant, ByVal obj As Object) As VB6Variant
		Dim var2 As New VB6Variant
		If TryCastToVB6Variant(obj, var2) Then
			Return var Or var2
		Else
			Return var Or VBMigrationPartner_Support.CDbl6(obj)
		End If
	End Operator

	Public Shared Operator Or(ByVal obj As Object, ByVal var As VB6Variant) As VB6Variant
		Return var Or obj
	End Operator

	Public Shared Operator Xor(ByVal var As VB6Variant, ByVal num As Boolean) As VB6Variant
		If var.IsNull Then
			Return var
		Else
			' True becomes -1 and goes through the Double overload, which inverts every bit.
			' For a Variant holding 5, the result is -6. False becomes 0 and returns var
			' unchanged. A Boolean never short-circuits against Null.
			Return CShort(num) Xor var
		End If
	End Operator

	Public Shared Operator Xor(ByVal num As Boolean, ByVal var As VB6Variant) As VB6Variant
		Return var Xor num
	End Operator

	Public Shared Operator Xor(ByVal var As VB6Variant, ByVal num As Byte) As VB6Variant
		Return var Xor CDbl(num)
	End Operator

	Public Shared Operator Xor(ByVal num As Byte, ByVal var As VB6Variant) As VB6Variant
		Return var Xor CDbl(num)
	End Operator

	Public Shared Operator Xor(ByVal var As VB6Variant, ByVal num As Short) As VB6Variant
		Return var Xor CDbl(num)
	End Operator

	Public Shared Operator Xor(ByVal num As Short, ByVal var As VB6Variant) As VB6Variant
		Return var Xor CDbl(num)
	End Operator

	Public Shared Operator Xor(ByVal var As VB6Variant, ByVal num As Integer) As VB6Variant
		Return var Xor CDbl(num)
	End Operator

	Public Shared Operator Xor(ByVal num As Integer, ByVal var As VB6Variant) As VB6Variant
		Return var Xor CDbl(num)
	End Operator

	Public Shared Operator Xor(ByVal var As VB6Variant, ByVal num As Long) As VB6Variant
		Return var Xor CDbl(num)
	End Operator

	Public Shared Operator Xor(ByVal num As Long, ByVal var As VB6Variant) As VB6Variant
		Return var Xor CDbl(num)
	End Operator

	Public Shared Operator Xor(ByVal var As VB6Variant, ByVal num As Single) As VB6Variant
		Return var Xor CDbl(num)
	End Operator

	Public Shared Operator Xor(ByVal num As Single, ByVal var As VB6Variant) As VB6Variant
		Return var Xor CDbl(num)
	End Operator

	Public Shared Operator Xor(ByVal var As VB6Variant, ByVal num As Double) As VB6Variant
		If var.IsNull OrElse num = 0 Then
			Return var
		Else
			' A zero operand returns var unchanged, and Null Xor 0 stays Null. Other values
			' are rounded to Int32 and combined bitwise.
			Return CInt(VBMigrationPartner_Support.CDbl6(var)) Xor CInt(num)
		End If
	End Operator

	Public Shared Operator Xor(ByVal num As Double, ByVal var As VB6Variant) As VB6Variant
		Return var Xor num
	End Operator

	Public Shared Operator Xor(ByVal var As VB6Variant, ByVal num As Decimal) As VB6Variant
		Return var Xor Convert.ToDouble(num)
	End Operator

	Public Shared Operator Xor(ByVal num As Decimal, ByVal var As VB6Variant) As VB6Variant
		Return var Xor Convert.ToDouble(num)
	End Operator

	Public Shared Operator Xor(ByVal var As VB6Variant, ByVal num As Date) As VB6Variant
		If var.IsNull Then
			Return var
		Else
			Return CInt(VBMigrationPartner_Support.CDbl6(var)) Xor CInt(VBMigrationPartner_Support.CDbl6(num))
		End If
	End Operator

	Public Shared Operator Xor(ByVal num As Date, ByVal var As VB6Variant) As VB6Variant
		Return var Xor num
	End Operator

	Public Shared Operator Xor(ByVal var As VB6Variant, ByVal num As String) As VB6Variant
		Return var Xor VBMigrationPartner_Support.CDbl6(num)
	End Operator

	Public Shared Operator Xor(ByVal num As String, ByVal var As VB6Variant) As VB6Variant
		Return var Xor VBMigrationPartner_Support.CDbl6(num)
	End Operator

	Public Shared Operator Xor(ByVal var As VB6Variant, ByVal str As Char) As String
		Return var Xor CStr(str)
	End Operator

	Public Shared Operator Xor(ByVal str As Char, ByVal var As VB6Variant) As String
		Return CStr(str) Xor var
	End Operator

	Public Shared Operator Xor(ByVal var As VB6Variant, ByVal var2 As VB6Variant) As VB6Variant
		' A False or zero operand returns the other operand unchanged, even when that operand
		' is Null. Otherwise Null on either side gives Null.
		If var.VarType = VariantType.Boolean AndAlso Not CBool(var.Value) Then Return var2
		If var2.VarType = VariantType.Boolean AndAlso Not CBool(var2.Value) Then Return var

		' If either is 0, return the other number
		If var.IsNumeric AndAlso CDbl(var.Value) = 0.0 Then Return var2
		If var2.IsNumeric AndAlso CDbl(var2.Value) = 0.0 Then Return var

		If var.IsNull OrElse var2.IsNull Then
			Return Null
		Else
			Return CInt(VBMigrationPartner_Support.CDbl6(var)) Xor CInt(VBMigrationPartner_Support.CDbl6(var2))
		End If
	End Operator

	Public Shared Operator Xor(ByVal var As VB6Variant, ByVal obj As Object) As VB6Variant
		Dim var2 As New VB6Variant
		If TryCastToVB6Variant(obj, var2) Then
			Return var Xor var2
		Else
			Return var Xor VBMigrationPartner_Support.CDbl6(obj)
		End If
	End Operator

	Public Shared Operator Xor(ByVal obj As Object, ByVal var As VB6Variant) As VB6Variant
		Return var Xor obj
	End Operator

#End Region

#Region " Modulus "

	Public Shared Operator Mod(ByVal var As VB6Variant, ByVal num As Boolean) As VB6Variant
		If var.IsNull Then
			Return var
		Else
			' True is -1 and False is 0. Mod False is integer division by zero and throws
			' DivideByZeroException.
			Return CType((CShort(var) Mod CShort(num)), VB6Variant)
		End If
	End Operator

	Public Shared Operator Mod(ByVal num As Boolean, ByVal var As VB6Variant) As VB6Variant
		If var.IsNull Then
			Return var
		Else
			Return CType((CShort(num) Mod CShort(var)), VB6Variant)
		End If
	End Operator

	Public Shared Operator Mod(ByVal var As VB6Variant, ByVal num As Byte) As VB6Variant
		If var.IsNull Then
			Return var
		ElseIf var.VarType = VariantType.Byte Then
			' Both operands stay Byte, so the result is Byte. Every other subtype is computed
			' as Short.
			Return CType(CByte(var) Mod num, VB6Variant)
		Else
			Return CType(CShort(var) Mod CShort(num), VB6Variant)
		End If
	End Operator

	Public Shared Operator Mod(ByVal num As Byte, ByVal var As VB6Variant) As VB6Variant
		If var.IsNull Then
			Return var
		ElseIf var.VarType = VariantType.Byte Then
			Return CType(num Mod CByte(var), VB6Variant)
		Else
			Return CType(CShort(num) Mod CShort(var), VB6Variant)
		End If
	End Operator

	Public Shared Operator Mod(ByVal var As VB6Variant, ByVal num As Short) As VB6Variant
		If var.IsNull Then
			Return var
		ElseIf var.VarType = VariantType.Short OrElse var.VarType = VariantType.Byte Then
			Return CType(CShort(var) Mod num, VB6Variant)
		Else
			Return CType(CShort(var) Mod num, VB6Variant)
		End If
	End Operator

	Public Shared Operator Mod(ByVal num As Short, ByVal var As VB6Variant) As VB6Variant
		If var.IsNull Then
			Return var
		ElseIf var.VarType = VariantType.Short OrElse var.VarType = VariantType.Byte Then
			Return CType(num Mod CShort(var), VB6Variant)
		Else
			Return CType(num Mod CShort(var), VB6Variant)
		End If
	End Operator

	Public Shared Operator Mod(ByVal var As VB6Variant, ByVal num As Integer) As VB6Variant
		If var.IsNull Then Return var
		Return CType(CInt(var) Mod num, VB6Variant)
	End Operator

	Public Shared Operator Mod(ByVal num As Integer, ByVal var As VB6Variant) As VB6Variant
		If var.IsNull Then Return var
		Return CType((num Mod CInt(var)), VB6Variant)
	End Operator

	Public Shared Operator Mod(ByVal var As VB6Variant, ByVal num As Long) As VB6Variant
		' Long, Single, Date and String operands are routed through Double and then CInt. A
		' Long outside the Int32 range overflows in that conversion.
		Return var Mod CDbl(num)
	End Operator

	Public Shared Operator Mod(ByVal num As Long, ByVal var As VB6Variant) As VB6Variant
		Return CDbl(num) Mod var
	End Operator

	Public Shared Operator Mod(ByVal var As VB6Variant, ByVal num As Single) As VB6Variant
		Return var Mod CDbl(num)
	End Operator

	Public Shared Operator Mod(ByVal num As Single, ByVal var As VB6Variant) As VB6Variant
		Return CDbl(num) Mod var
	End Operator

	Public Shared Operator Mod(ByVal var As VB6Variant, ByVal num As Double) As VB6Variant
		If var.IsNull Then
			Return var
		Else
			' Both sides are rounded to Int32 first, so 7.5 Mod 2 becomes 8 Mod 2, which is 0.
			' The result takes the sign of the dividend, so -7 Mod 3 is -1.
			Return CType(CInt(VBMigrationPartner_Support.CDbl6(var)) Mod CInt(num), VB6Variant)
		End If
	End Operator

	Public Shared Operator Mod(ByVal num As Double, ByVal var As VB6Variant) As VB6Variant
		If var.IsNull Then
			Return var
		Else
			Return CType(CInt(num) Mod CInt(VBMigrationPartner_Support.CDbl6(var)), VB6Variant)
		End If
	End Operator

	Public Shared Operator Mod(ByVal var As VB6Variant, ByVal num As Decimal) As VB6Variant
		Return var Mod Convert.ToDouble(num)
	End Operator

	Public Shared Operator Mod(ByVal num As Decimal, ByVal var As VB6Variant) As VB6Variant
		Return Convert.ToDouble(num) Mod var
	End Operator

	Public Shared Operator Mod(ByVal var As VB6Variant, ByVal num As Date) As VB6Variant
		Return var Mod VBMigrationPartner_Support.CDbl6(num)
	End Operator

	Public Shared Operator Mod(ByVal num As Date, ByVal var As VB6Variant) As VB6Variant
		Return VBMigrationPartner_Support.CDbl6(num) Mod var
	End Operator

	Public Shared Operator Mod(ByVal var As VB6Variant, ByVal num As String) As VB6Variant
		Return var Mod VBMigrationPartner_Support.CDbl6(num)
	End Operator

	Public Shared Operator Mod(ByVal num As String, ByVal var As VB6Variant) As VB6Variant
		Return VBMigrationPartner_Support.CDbl6(num) Mod var
	End Operator

	Public Shared Operator Mod(ByVal var As VB6Variant, ByVal str As Char) As String
		Return var Mod CStr(str)
	End Operator

	Public Shared Operator Mod(ByVal str As Char, ByVal var As VB6Variant) As String
		Return CStr(str) Mod var
	End Operator

	Public Shared Operator Mod(ByVal var As VB6Variant, ByVal var2 As VB6Variant) As VB6Variant
		If var.IsNull Then Return var
		If var2.IsNull Then Return var2

		Return CType((CInt(VBMigrationPartner_Support.CDbl6(var)) Mod CInt(VBMigrationPartner_Support.CDbl6(var2))), VB6Variant)
	End Operator

	Public Shared Operator Mod(ByVal var As VB6Variant, ByVal obj As Object) As VB6Variant
		Dim var2 As New VB6Variant
		If TryCastToVB6Variant(obj, var2) Then
			Return var Mod var2
		Else
			Return var Mod VBMigrationPartner_Support.CDbl6(obj)
		End If
	End Operator

	Public Shared Operator Mod(ByVal obj As Object, ByVal var As VB6Variant) As VB6Variant
		Dim var2 As New VB6Variant
		If TryCastToVB6Variant(obj, var2) Then
			Return var2 Mod var
		Else
			Return VBMigrationPartner_Support.CDbl6(obj) Mod var
		End If
	End Operator

#End Region

#End Region

#Region " Conversions from VB6Variant "

	' Null = False    else False only when the numeric value is zero
	Public Shared Widening Operator CType(ByVal var As VB6Variant) As Boolean
		' Null converts to False without raising. Any nonzero number, including 0.5 and -1, is
		' True.
		If var.IsNull OrElse VBMigrationPartner_Support.CDbl6(var) = 0.0 Then
			Return False
		Else
			Return True
		End If
	End Operator

	Public Shared Widening Operator CType(ByVal var As VB6Variant) As Byte
		' CByte rounds half to even, so 2.5 gives 2 and 3.5 gives 4. Values outside 0 to 255
		' overflow.
		Return CByte(VBMigrationPartner_Support.CDbl6(var))
	End Operator

	Public Shared Widening Operator CType(ByVal var As VB6Variant) As Short
		Return CShort(VBMigrationPartner_Support.CDbl6(var))
	End Operator

	Public Shared Widening Operator CType(ByVal var As VB6Variant) As Integer
		Return CInt(VBMigrationPartner_Support.CDbl6(var))
	End Operator

	Public Shared Widening Operator CType(ByVal var As VB6Variant) As Long
		Return CLng(VBMigrationPartner_Support.CDbl6(var))
	End Operator

	Public Shared Widening Operator CType(ByVal var As VB6Variant) As Single
		Return CSng(VBMigrationPartner_Support.CDbl6(var))
	End Operator

	Public Shared Widening Operator CType(ByVal var As VB6Variant) As Double
		Return VBMigrationPartner_Support.CDbl6(var)
	End Operator

	Public Shared Widening Operator CType(ByVal var As VB6Variant) As Decimal
		If TypeOf var.Value Is Decimal Then
			' A Decimal is returned exactly. Other subtypes pass through Double and keep only
			' about 15 significant digits.
			Return CDec(var.Value)
		Else
			Return CDec(VBMigrationPartner_Support.CDbl6(var))
		End If
	End Operator

	Public Shared Widening Operator CType(ByVal var As VB6Variant) As Date
		If var.IsNumeric OrElse var.IsEmpty Then
			' Numbers count days from 30 Dec 1899, with the fraction giving the time of day.
			' For example, 2.25 gives 1 Jan 1900 06:00.
			Return New Date(1899, 12, 30).AddDays(VBMigrationPartner_Support.CDbl6(var))
		Else
			Return VB6Methods.CDate6(var.Value)
		End If
	End Operator

	Public Shared Widening Operator CType(ByVal var As VB6Variant) As String
		' This goes through ToString, so a Null variant converts to the text "Null". The &
		' operators test for Null first and never produce that text.
		Return var.ToString()
	End Operator

	Public Shared Widening Operator CType(ByVal var As VB6Variant) As [Array]
		' Empty converts to Nothing. The runtime type is checked as well as the Array flag, so
		' an array whose subtype was overwritten still converts. A Nothing object also
		' converts to Nothing.
		If var.IsEmpty Then Return Nothing
		If Not var.IsArray AndAlso var.Value IsNot Nothing AndAlso Not var.Value.GetType.IsArray Then
			VB6Errors.TypeMismatch(Nothing)
		End If
		Return DirectCast(var.Value, [Array])
	End Operator

	Public Shared Widening Operator CType(ByVal var As VB6Variant) As System.Drawing.Color
		Return VBMigrationPartner_Support.FromOleColor6(CInt(var))
	End Operator

	Public Shared Widening Operator CType(ByVal var As VB6Variant) As Collection
		' A value that is not a Collection throws InvalidCastException rather than
		' TypeMismatch.
		Return DirectCast(var.Value, Collection)
	End Operator

#End Region

#Region " CType to VB6Variant "

	Public Shared Widening Operator CType(ByVal val As Boolean) As VB6Variant
		Return New VB6Variant(val)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Byte) As VB6Variant
		Return New VB6Variant(val)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Short) As VB6Variant
		Return New VB6Variant(val)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Integer) As VB6Variant
		Return New VB6Variant(val)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Long) As VB6Variant
		Return New VB6Variant(val)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Single) As VB6Variant
		Return New VB6Variant(val)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Double) As VB6Variant
		Return New VB6Variant(val)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Decimal) As VB6Variant
		Return New VB6Variant(val)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Date) As VB6Variant
		Return New VB6Variant(val)
	End Operator

	Public Shared Widening Operator CType(ByVal val As String) As VB6Variant
		Return New VB6Variant(val)
	End Operator

	Public Shared Widening Operator CType(ByVal val As [Array]) As VB6Variant
		' CObj selects the Object constructor, so the array is cloned and its subtype is taken
		' from the element type.
		Return New VB6Variant(CObj(val))
	End Operator

	Public Shared Widening Operator CType(ByVal val As DBNull) As VB6Variant
		Return New VB6Variant(val)
	End Operator

	Public Shared Widening Operator CType(ByVal val As System.Drawing.Color) As VB6Variant
		' The color is stored as its OLE integer, and the Color conversion below reads it back
		' through CInt.
		Return New VB6Variant(VBMigrationPartner_Support.ToOleColor6(val))
	End Operator

	Public Shared Widening Operator CType(ByVal val As Collection) As VB6Variant
		' A Collection is a reference type, not an array, so the variant holds the same
		' instance without copying.
		Return New VB6Variant(val)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Boolean()) As VB6Variant
		' These conversions pass an explicit subtype. The array is still cloned because the
		' two-argument constructor calls the Object constructor first.
		Return New VB6Variant(val, VariantType.Array Or VariantType.Boolean)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Byte()) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Byte)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Short()) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Short)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Integer()) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Integer)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Long()) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Long)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Single()) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Single)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Double()) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Double)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Decimal()) As VB6Variant
		' Decimal arrays are tagged Decimal, whereas a single Decimal value is tagged
		' Currency.
		Return New VB6Variant(val, VariantType.Array Or VariantType.Decimal)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Date()) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Date)
	End Operator

	Public Shared Widening Operator CType(ByVal val As String()) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.String)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Object()) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Object)
	End Operator

	Public Shared Widening Operator CType(ByVal val As VB6Variant()) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Variant)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Boolean(,)) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Boolean)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Byte(,)) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Byte)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Short(,)) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Short)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Integer(,)) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Integer)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Long(,)) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Long)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Single(,)) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Single)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Double(,)) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Double)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Decimal(,)) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Decimal)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Date(,)) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Date)
	End Operator

	Public Shared Widening Operator CType(ByVal val As String(,)) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.String)
	End Operator

	Public Shared Widening Operator CType(ByVal val As Object(,)) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Object)
	End Operator

	Public Shared Widening Operator CType(ByVal val As VB6Variant(,)) As VB6Variant
		Return New VB6Variant(val, VariantType.Array Or VariantType.Variant)
	End Operator

#End Region

#Region " IConvertible "

	' IConvertible support
	Private ReadOnly Property IConvertibleValue() As IConvertible
		Get
			Return TryCast(Me.Value, IConvertible)
		End Get
	End Property

	Private Function IConvertible_GetTypeCode() As TypeCode Implements IConvertible.GetTypeCode
		' An explicit Empty holds "", which would report String. Null, Empty and values that
		' are not IConvertible all report Object. The To... members below need a convertible
		' value.
		If Me.IsNull OrElse Me.IsEmpty OrElse Me.IConvertibleValue Is Nothing Then Return TypeCode.Object
		Return Me.IConvertibleValue.GetTypeCode
	End Function

	Private Function IConvertible_ToBoolean(ByVal provider As System.IFormatProvider) As Boolean Implements IConvertible.ToBoolean
		Return Me.IConvertibleValue.ToBoolean(provider)
	End Function

	Private Function IConvertible_ToByte(ByVal provider As System.IFormatProvider) As Byte Implements IConvertible.ToByte
		Return Me.IConvertibleValue.ToByte(provider)
	End Function

	Private Function IConvertible_ToChar(ByVal provider As System.IFormatProvider) As Char Implements IConvertible.ToChar
		Return Me.IConvertibleValue.ToChar(provider)
	End Function

	Private Function IConvertible_ToDateTime(ByVal provider As System.IFormatProvider) As Date Implements IConvertible.ToDateTime
		Return Me.IConvertibleValue.ToDateTime(provider)
	End Function

	Private Function IConvertible_ToDecimal(ByVal provider As System.IFormatProvider) As Decimal Implements IConvertible.ToDecimal
		Return Me.IConvertibleValue.ToDecimal(provider)
	End Function

	Private Function IConvertible_ToDouble(ByVal provider As System.IFormatProvider) As Double Implements IConvertible.ToDouble
		Return Me.IConvertibleValue.ToDouble(provider)
	End Function

	Private Function IConvertible_ToInt16(ByVal provider As System.IFormatProvider) As Short Implements IConvertible.ToInt16
		Return Me.IConvertibleValue.ToInt16(provider)
	End Function

	Private Function IConvertible_ToInt32(ByVal provider As System.IFormatProvider) As Integer Implements IConvertible.ToInt32
		Return Me.IConvertibleValue.ToInt32(provider)
	End Function

	Private Function IConvertible_ToInt64(ByVal provider As System.IFormatProvider) As Long Implements IConvertible.ToInt64
		Return Me.IConvertibleValue.ToInt64(provider)
	End Function

	Private Function IConvertible_ToSByte(ByVal provider As System.IFormatProvider) As SByte Implements IConvertible.ToSByte
		Return Me.IConvertibleValue.ToSByte(provider)
	End Function

	Private Function IConvertible_ToSingle(ByVal provider As System.IFormatProvider) As Single Implements IConvertible.ToSingle
		Return Me.IConvertibleValue.ToSingle(provider)
	End Function

	Private Function IConvertible_ToString(ByVal provider As System.IFormatProvider) As String Implements IConvertible.ToString
		Return Me.IConvertibleValue.ToString(provider)
	End Function

	Private Function IConvertible_ToType(ByVal conversionType As System.Type, ByVal provider As System.IFormatProvider) As Object Implements IConvertible.ToType
		Return Me.IConvertibleValue.ToType(conversionType, provider)
	End Function

	Private Function IConvertible_ToUInt16(ByVal provider As System.IFormatProvider) As UInt16 Implements IConvertible.ToUInt16
		Return Me.IConvertibleValue.ToUInt16(provider)
	End Function

	Private Function IConvertible_ToUInt32(ByVal provider As System.IFormatProvider) As UInt32 Implements IConvertible.ToUInt32
		Return Me.IConvertibleValue.ToUInt32(provider)
	End Function

	Private Function IConvertible_ToUInt64(ByVal provider As System.IFormatProvider) As UInt64 Implements IConvertible.ToUInt64
		Return Me.IConvertibleValue.ToUInt64(provider)
	End Function

#End Region

#Region " Indexed property (late bound) "

	Default Public Property Item(ByVal arg As Object, _
		Optional ByVal arg1 As Object = "(Missing Value)" & vbVerticalTab & vbFormFeed, _
		Optional ByVal arg2 As Object = "(Missing Value)" & vbVerticalTab & vbFormFeed, _
		Optional ByVal arg3 As Object = "(Missing Value)" & vbVerticalTab & vbFormFeed, _
		Optional ByVal arg4 As Object = "(Missing Value)" & vbVerticalTab & vbFormFeed, _
		Optional ByVal arg5 As Object = "(Missing Value)" & vbVerticalTab & vbFormFeed, _
		Optional ByVal arg6 As Object = "(Missing Value)" & vbVerticalTab & vbFormFeed, _
		Optional ByVal arg7 As Object = "(Missing Value)" & vbVerticalTab & vbFormFeed, _
		Optional ByVal arg8 As Object = "(Missing Value)" & vbVerticalTab & vbFormFeed, _
		Optional ByVal arg9 As Object = "(Missing Value)" & vbVerticalTab & vbFormFeed, _
		Optional ByVal arg10 As Object = "(Missing Value)" & vbVerticalTab & vbFormFeed) As VB6Variant
		Get
			Dim result As Object
			' Me.Value(...) is a late-bound call. An array is indexed, and an object has its
			' default member invoked with the arguments.
			Select Case EvalArgumentCount( _
				arg1, arg2, arg3, arg4, arg5, arg6, arg7, arg8, arg9, arg10)
				Case 0
					result = Me.Value(arg)
				Case 1
					result = Me.Value(arg, arg1)
				Case 2
					result = Me.Value(arg, arg1, arg2)
				Case 3
					result = Me.Value(arg, arg1, arg2, arg3)
				Case 4
					result = Me.Value(arg, arg1, arg2, arg3, arg4)
				Case 5
					result = Me.Value(arg, arg1, arg2, arg3, _
						arg4, arg5)
				Case 6
					result = Me.Value(arg, arg1, arg2, arg3, _
						arg4, arg5, arg6)
				Case 7
					result = Me.Value(arg, arg1, arg2, arg3, _
						arg4, arg5, arg6, arg7)
				Case 8
					result = Me.Value(arg, arg1, arg2, arg3, _
						arg4, arg5, arg6, arg7, arg8)
				Case 9
					result = Me.Value(arg, arg1, arg2, arg3, _
						arg4, arg5, arg6, arg7, arg8, arg9)
				Case 10
					result = Me.Value(arg, arg1, arg2, arg3, _
						arg4, arg5, arg6, arg7, arg8, arg9, arg10)
				Case Else
					Throw New Exception("Too many arguments in late-bound calls")
			End Select
			' Whatever the late-bound call returns is wrapped, so chained indexing stays
			' within variant rules.
			Return VB6VariantMethods.CVar6(result)
		End Get
		Set(ByVal value As VB6Variant)
			Dim newValue As Object = value
			' Arrays with typed elements get the value converted to the element type with
			' Convert.ChangeType, so a String "12" written into an Integer() is stored as 12.
			' Values that are not IConvertible are stored unconverted. Arrays of VB6Variant
			' receive the boxed variant itself.
			If Me.Value.GetType.IsArray Then
				Dim targetType As System.Type = Me.Value.GetType.GetElementType
				If targetType IsNot GetType(VB6Variant) Then
					newValue = value.Value
					If TypeOf newValue Is IConvertible Then
						newValue = Convert.ChangeType(value.Value, targetType)
					End If
				End If
			End If
			Select Case EvalArgumentCount( _
				arg1, arg2, arg3, arg4, arg5, arg6, arg7, arg8, arg9, arg10)
				Case 0
					' The write lands in the array object that Value refers to. Every copy of
					' this structure made by plain assignment shares that array and sees the
					' change; only the constructors clone.
					Me.Value(arg) = newValue
				Case 1
					Me.Value(arg, arg1) = newValue
				Case 2
					Me.Value(arg, arg1, arg2) = newValue
				Case 3
					Me.Value(arg, arg1, arg2, arg3) = newValue
				Case 4
					Me.Value(arg, arg1, arg2, arg3, arg4) = newValue
				Case 5
					Me.Value(arg, arg1, arg2, arg3, _
						arg4, arg5) = newValue
				Case 6
					Me.Value(arg, arg1, arg2, arg3, _
						arg4, arg5, arg6) = newValue
				Case 7
					Me.Value(arg, arg1, arg2, arg3, _
						arg4, arg5, arg6, arg7) = newValue
				Case 8
					Me.Value(arg, arg1, arg2, arg3, _
						arg4, arg5, arg6, arg7, arg8) = newValue
				Case 9
					Me.Value(arg, arg1, arg2, arg3, _
						arg4, arg5, arg6, arg7, arg8, arg9) = newValue
				Case 10
					Me.Value(arg, arg1, arg2, arg3, _
						arg4, arg5, arg6, arg7, arg8, arg9, arg10) = newValue
				Case Else
					Throw New Exception("Too many arguments in late-bound calls")
			End Select
		End Set
	End Property

	Private Function EvalArgumentCount( _
		ByRef arg1 As Object, ByRef arg2 As Object, ByRef arg3 As Object, _
		ByRef arg4 As Object, ByRef arg5 As Object, ByRef arg6 As Object, _
		ByRef arg7 As Object, ByRef arg8 As Object, ByRef arg9 As Object, _
		ByRef arg10 As Object) As Integer

		Dim res As Integer = 0
		' res ends as the position of the last supplied argument. Omitted slots before it
		' become Type.Missing so late binding treats them as omitted optionals. For example,
		' with arg1 = 1, arg2 omitted and arg3 = 2, the count is 3 and arg2 is passed as
		' Type.Missing. A caller passing the sentinel string itself is counted as omitted.
		If ("(Missing Value)" & vbVerticalTab & vbFormFeed).Equals(arg1) Then
			arg1 = System.Type.Missing
		Else
			res = 1
		End If
		If ("(Missing Value)" & vbVerticalTab & vbFormFeed).Equals(arg2) Then
			arg2 = System.Type.Missing
		Else
			res = 2
		End If
		If ("(Missing Value)" & vbVerticalTab & vbFormFeed).Equals(arg3) Then
			arg3 = System.Type.Missing
		Else
			res = 3
		End If
		If ("(Missing Value)" & vbVerticalTab & vbFormFeed).Equals(arg4) Then
			arg4 = System.Type.Missing
		Else
			res = 4
		End If
		If ("(Missing Value)" & vbVerticalTab & vbFormFeed).Equals(arg5) Then
			arg5 = System.Type.Missing
		Else
			res = 5
		End If
		If ("(Missing Value)" & vbVerticalTab & vbFormFeed).Equals(arg6) Then
			arg6 = System.Type.Missing
		Else
			res = 6
		End If
		If ("(Missing Value)" & vbVerticalTab & vbFormFeed).Equals(arg7) Then
			arg7 = System.Type.Missing
		Else
			res = 7
		End If
		If ("(Missing Value)" & vbVerticalTab & vbFormFeed).Equals(arg8) Then
			arg8 = System.Type.Missing
		Else
			res = 8
		End If
		If ("(Missing Value)" & vbVerticalTab & vbFormFeed).Equals(arg9) Then
			arg9 = System.Type.Missing
		Else
			res = 9
		End If
		If ("(Missing Value)" & vbVerticalTab & vbFormFeed).Equals(arg10) Then
			arg10 = System.Type.Missing
		Else
			res = 10
		End If
		Return res

	End Function

#End Region

End Structure
