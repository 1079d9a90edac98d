' Holds one configuration field: its metadata (name, UIID, limits, step, combo lists, validation,
' defaults) and its records, kept in a typed Temp/Shadow vector pair chosen from the numeric data
' type code. Setting DataType picks the kind and creates fresh vectors, so Max, Min, length and
' the raw default must be set first, as Clone does. Readers, writers, searches and replacements
' branch on mVType, work on the Temp vector and convert arguments to its kind, giving -1, 0, False
' or empty results when they cannot. Fields linked by a tracker UIID share used and available ID
' lists. InitialiseIdTracker builds those lists, and the write, add, erase and swap methods keep
' them current.
Option Explicit On
Option Infer On

Imports ComVectorLib1
Imports Types
Imports DorteTia.VB6Library
Imports XpaCore

Namespace DataProvider
<Serializable()>
Public Class clsDbField
    Implements IdbField

    Friend mblnDerived As Boolean
    ''' <summary>
    ''' Set by InitialiseIdTracker when the field has a tracker UIID; while true, the Value setters
    ''' and AddValue methods move IDs between the shared used and available lists.
    ''' </summary>
    Friend mblnUpdatesOtherFields As Boolean
    ''' <summary>
    ''' Element count for list defaults: BuildNumericArrayFromString uses it as capacity, and the
    ''' data type 14 default is padded up to this many values.
    ''' </summary>
    Friend mlngMaxElements As Integer
    Friend mlngMinElements As Integer
    Friend mlngItemId As Integer
    ''' <summary>
    ''' Field position; Index converts it with CUShort, which rounds and raises OverflowException
    ''' outside 0 to 65535.
    ''' </summary>
    Friend msngFieldIdx As Single
    Friend mlngDatatype As Integer
    ''' <summary>
    ''' Read by the data type 1 check, as 8 times this value, and compared with the bit count in
    ''' HasSignBit.
    ''' </summary>
    Friend mlngLength As Integer
    Friend mlngMappingId As Integer
    Friend mdblMax As Double
    Friend mdblMin As Double
    ''' <summary>
    ''' Step between values; GetNextAvailableId requires it to be 1, and SetDestinationValues
    ''' rescales long records by it, treating 0 as 1.
    ''' </summary>
    Friend mdblStep As Double
    ''' <summary>
    ''' False until SplitComboItems fills both combo arrays; either combo string setter clears it,
    ''' so the next array read splits again.
    ''' </summary>
    Friend mblnComboItemsSplit As Boolean
    Friend marrComboIndex() As String
    Friend marrComboItems() As String
    ''' <summary>
    ''' Lazy split flag for marrRecDef, cleared by the RecordDefaults setter and set by
    ''' RecordDefArray.
    ''' </summary>
    Friend mblnRecDefSplit As Boolean
    Friend marrRecDef() As String
    ' mvlShadow is the safe copy of the long value, after general manipulations.
    Friend mvlShadow As VLong
    ' mvlTemp is the unsafe copy of the long value
    Friend mvlTemp As VLong
    ''' <summary>
    ''' The Temp vector of each pair holds the working records that every accessor reads and writes;
    ''' in this class the Shadow vector is only created, emptied and copied. SetType creates only
    ''' the pair matching mVType, except vNone, which creates all five.
    ''' </summary>
    Friend mvdShadow As VDouble
    Friend mvdTemp As VDouble
    Friend mvvlShadow As VVLong
    Friend mvvlTemp As VVLong
    Friend mvvdShadow As VVDouble
    Friend mvvdTemp As VVDouble
    Friend mvsShadow As VString
    Friend mvsTemp As VString
    Friend mstrFieldName As String = String.Empty
    Friend mstrUIID As String = String.Empty
    Friend mstrValidation As String = String.Empty
    Friend mstrUnits As String = String.Empty
    Friend mstrComboIndex As String = String.Empty
    Friend mstrComboItems As String = String.Empty
    ''' <summary>
    ''' UIID of the tracker field; empty means the field takes no part in ID tracking, and a field
    ''' whose own UIID equals it is the tracker field itself.
    ''' </summary>
    Friend mstrIDTrackerUIIDs As String = String.Empty
    ''' <summary>
    ''' Pipe-separated per-record defaults, split lazily into marrRecDef.
    ''' </summary>
    Friend mstrRecordDefaults As String = String.Empty
    ''' <summary>
    ''' Selects which vector pair is live; it changes only through SetType, which the DataType
    ''' setter calls.
    ''' </summary>
    Private mVType As Types.VType = VType.vNone

    ''' <summary>
    ''' Raw default as given; the DefaultValue getter turns it into a typed value or list and caches
    ''' that result.
    ''' </summary>
    Friend mvntDefaultValue As Object
    ''' <summary>
    ''' Integer.MaxValue marks a value not yet computed, so a real default of Integer.MaxValue is
    ''' converted again on each read, with the same result.
    ''' </summary>
    Private _defaultValueLong As Integer = Integer.MaxValue
    Private _defaultValueString As String = Nothing
    Private _defaultValueNumList As VLong = Nothing
    Private _defaultValue As Object = Nothing
    ''' <summary>
    ''' -1 marks a bit count not yet computed for HasSignBit.
    ''' </summary>
    Private _minBitsForMaxValue As Integer = -1
    ''' <summary>
    ''' Padded default text for data type 14, built once and then reused.
    ''' </summary>
    Private strDefaultValueNumList As String
    ''' <summary>
    ''' Both ID lists are shared by reference among all fields linked to one tracker field, so a
    ''' change made through any of those fields is seen by all of them.
    ''' </summary>
    Friend mAvailableIDTrackerIDs As VLong
    Friend mUsedIDTrackerIDs As VLong

    ''' <summary>
    ''' Fills a VLong or VDouble, passed late-bound as Object, from a pipe-separated string,
    ''' converting each element with CInt or CDbl by mVType; other kinds add nothing. A value equal
    ''' to CommonConstants.None, compared without regard to case, adds nothing. The elements are
    ''' kept in Static locals, which persist per instance in an instance method, so only the first
    ''' call on a field splits its string and later calls reuse those elements. Example: 3|4|5 on a
    ''' long field adds 3, 4 and 5.
    ''' </summary>
    Private Sub BuildNumericArrayFromString(ByVal arrNumericArray As Object, ByVal strValues As String)
        Static marrElements() As String
        Static mblnCached As Boolean

        Dim lngCounter As Integer

        ' OptionBase is set from 0 before the None test, so even a None default gives an array
        ' with that base.
        arrNumericArray.OptionBase = CType(0, CVOptBase)
        If StrComp(UCase(strValues), UCase(CommonConstants.None)) <> 0 Then
            If Not mblnCached Then
                If String.IsNullOrEmpty(strValues) Then
                    ' An empty string gives an empty element array, so the loop adds nothing.
                    ReDim marrElements(-1)
                Else
                    marrElements = strValues.Split("|"c)
                End If

                mblnCached = True
            End If
            ' Capacity comes from mlngMaxElements, but the number of values added is set by the
            ' string alone.
            arrNumericArray.Capacity = mlngMaxElements
            For lngCounter = LBound6(marrElements, 1) To UBound6(marrElements, 1)
                Select Case mVType
                    Case VType.VTLong
                        Call arrNumericArray.Add(CInt(marrElements(lngCounter)))
                    Case VType.VTDouble
                        Call arrNumericArray.Add(CDbl(marrElements(lngCounter)))
                    Case Else
                        ' Nothing to do.
                End Select
            Next lngCounter
        End If
    End Sub

    ''' <summary>
    ''' Setting either combo string clears the split flag, so ComboIndexArray and ComboItemArray
    ''' split again on their next read.
    ''' </summary>
    Public Property ComboIndex() As String Implements IdbField.ComboIndex
        Get
            Return mstrComboIndex
        End Get
        Set(ByVal strNew As String)
            mstrComboIndex = strNew
            mblnComboItemsSplit = False
        End Set
    End Property

    ''' <summary>
    ''' Splits both combo strings on the first read after a change, then returns marrComboIndex
    ''' through CloneArray6; index and item arrays are paired by position, which GetEnumString
    ''' relies on.
    ''' </summary>
    Public ReadOnly Property ComboIndexArray() As String() Implements IdbField.ComboIndexArray
        Get
            If Not mblnComboItemsSplit Then
                SplitComboItems()
            End If
            Return CloneArray6(marrComboIndex, False)
        End Get
    End Property

    Public ReadOnly Property ComboItemArray() As String() Implements IdbField.ComboItemArray
        Get
            If Not mblnComboItemsSplit Then
                SplitComboItems()
            End If
            Return CloneArray6(marrComboItems, False)
        End Get
    End Property

    Public Property ComboItems() As String Implements IdbField.ComboItems
        Get
            Return mstrComboItems
        End Get
        Set(ByVal strNew As String)
            mstrComboItems = strNew
            mblnComboItemsSplit = False
        End Set
    End Property

    ''' <summary>
    ''' Counts records equal to a double converted to the field's kind: a long field takes it only
    ''' when doesDoubleFitInLong accepts it, and a string field compares its CStr text. List and
    ''' vNone fields, or a double that does not fit, give -1, which callers must tell apart from a
    ''' count.
    ''' </summary>
    Public Function CountMatchesDouble(ByVal dblFind As Double) As Integer Implements IdbField.CountMatchesDouble
        Select Case mVType
            Case VType.VTDouble
                Return mvdTemp.CountMatches(dblFind)
            Case VType.VTLong
                If modProjectGlobals.doesDoubleFitInLong(dblFind) Then
                    Return mvlTemp.CountMatches(CInt(dblFind))
                Else
                    Return -1
                End If
            Case VType.vchar
                ' CStr uses the current culture, so the text searched for 2.5 depends on the
                ' decimal separator of the locale.
                Return mvsTemp.CountMatches(CStr(dblFind))
            Case Else
                Return -1       'No variant type set
        End Select
    End Function

    ''' <summary>
    ''' Every numeric field can hold any Integer, so no fit test is needed; a string field is
    ''' searched for the decimal text, so 7 matches records holding "7".
    ''' </summary>
    Public Function CountMatchesLong(ByVal lngFind As Integer) As Integer Implements IdbField.CountMatchesLong
        Select Case mVType
            Case VType.VTLong
                Return mvlTemp.CountMatches(lngFind)
            Case VType.VTDouble
                Return mvdTemp.CountMatches(lngFind)
            Case VType.vchar
                Return mvsTemp.CountMatches(CStr(lngFind))
            Case Else
                Return -1       'No variant type set
        End Select
    End Function

    ''' <summary>
    ''' A Nothing argument is treated as the empty string; numeric fields accept only text that
    ''' IsNumeric passes and convert it with CInt or CDbl, otherwise the result is -1.
    ''' </summary>
    Public Function CountMatchesString(ByVal strFind As String) As Integer Implements IdbField.CountMatchesString
        If strFind = Nothing Then
            strFind = ""
        End If
        Select Case mVType
            Case VType.vchar
                Return mvsTemp.CountMatches(strFind)
            Case VType.VTLong
                If IsNumeric(strFind) Then
                    ' CInt rounds halves to even, so "2.5" searches for 2 and "3.5" for 4.
                    Return mvlTemp.CountMatches(CInt(strFind))
                Else
                    Return -1
                End If
            Case VType.VTDouble
                If IsNumeric(strFind) Then
                    Return mvdTemp.CountMatches(CDbl(strFind))
                Else
                    Return -1
                End If
            Case Else
                Return -1       'No variant type set
        End Select
    End Function

    ''' <summary>
    ''' Stores the numeric type code and picks the vector kind from it; SetType then creates fresh
    ''' empty vectors, dropping any records already held. Max, Min, mlngLength and the raw default
    ''' are read here, so they must be set before this setter. A code not listed keeps the previous
    ''' kind and vectors.
    ''' </summary>
    Public Property DataType() As Integer Implements IdbField.DataType
        Get
            Return mlngDatatype
        End Get
        Set(ByVal lngNew As Integer)
            Dim dblTmp As Double
            mlngDatatype = lngNew
            ' A non-numeric default, such as a pipe list, counts as 0 in the fit test.
            If IsNumeric(mvntDefaultValue) Then
                dblTmp = CDbl(mvntDefaultValue)
            Else
                dblTmp = 0
            End If
            Select Case mlngDatatype
                ' Example: Max 100, Min 0 and default 5 all pass doesDoubleFitInLong, so the field
                ' stores longs; a Max that fails that test makes it store doubles.
                Case 0, 3, 15
                    If doesDoubleFitInLong(mdblMax) And doesDoubleFitInLong(mdblMin) And doesDoubleFitInLong(dblTmp) Then
                        Call SetType(VType.VTLong)
                    Else
                        Call SetType(VType.VTDouble)
                    End If
                Case 1 'Exponent
                    ' This code decides from gExponent of 8 times mlngLength rather than from Max
                    ' and Min.
                    If doesDoubleFitInLong(gExponent(8 * mlngLength)) Then
                        Call SetType(VType.VTLong)
                    Else
                        Call SetType(VType.VTDouble)
                    End If
                Case 2, 11, 12
                    Call SetType(VType.vchar)
                ' List codes use the same three-value fit test to choose between long lists and
                ' double lists.
                Case 10, 14
                    If doesDoubleFitInLong(mdblMax) And doesDoubleFitInLong(mdblMin) And doesDoubleFitInLong(dblTmp) Then
                        Call SetType(VType.vNumList)
                    Else
                        Call SetType(VType.vDblList)
                    End If
                ' -1 gives a vNone field, as UndefinedField does; SetType then adds one
                ' placeholder record to several vectors.
                Case -1
                    Call SetType(VType.vNone)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Converts DefaultValue with CInt on the first read, which rounds a fractional default, and
    ''' caches the result in _defaultValueLong.
    ''' </summary>
    Public ReadOnly Property DefaultValueLong() As Integer Implements IdbField.DefaultValueLong
        Get
            If _defaultValueLong = Integer.MaxValue Then
                _defaultValueLong = CInt(DefaultValue)
            End If

            Return _defaultValueLong
        End Get
    End Property

    ''' <summary>
    ''' Caches the CStr form of DefaultValue on the first read.
    ''' </summary>
    Public ReadOnly Property DefaultValueString() As String Implements IdbField.DefaultValueString
        Get
            If _defaultValueString Is Nothing Then
                _defaultValueString = CStr(DefaultValue)
            End If

            Return _defaultValueString
        End Get
    End Property

    ''' <summary>
    ''' Caches DefaultValue cast to VLong; each read returns that same object, so a caller that
    ''' changes it changes the cached default.
    ''' </summary>
    Public ReadOnly Property DefaultValueNumList() As VLong Implements IdbField.DefaultValueNumList
        Get
            If _defaultValueNumList Is Nothing Then
                _defaultValueNumList = DirectCast(DefaultValue, VLong)
            End If

            Return _defaultValueNumList
        End Get
    End Property

    ''' <summary>
    ''' Writes the typed default into one record through the Value setters, so ID tracking and UI
    ''' updates happen as for any other write; vNone and any other kind raise NotSupportedException.
    ''' </summary>
    Public Sub ResetToDefault(ByVal recordNumber As Integer) Implements IdbField.ResetToDefault
        Select Case mVType
            Case VType.VTLong
                Me.ValueLong(recordNumber) = Me.DefaultValueLong
            Case VType.VTDouble
                Me.ValueDouble(recordNumber) = CDbl(Me.DefaultValue)
            Case VType.vchar
                Me.ValueString(recordNumber) = Me.DefaultValueString
            Case VType.vNumList
                Me.ValueNumList(recordNumber) = DirectCast(Me.DefaultValue, VLong)
            Case VType.vDblList
                Me.ValueDblList(recordNumber) = DirectCast(Me.DefaultValue, VDouble)
            Case Else
                Throw New NotSupportedException
        End Select
    End Sub

    ''' <summary>
    ''' The getter builds the typed default once and caches it in _defaultValue: list codes 10 and
    ''' 14 become a VLong or VDouble built from the pipe string, and every other code returns the
    ''' raw value. The setter only stores the raw value in mvntDefaultValue.
    ''' </summary>
    Public Property DefaultValue() As Object Implements IdbField.DefaultValue
        Get
            If _defaultValue Is Nothing Then
                Dim objArray As Object = Nothing

                Select Case mlngDatatype
                    Case 10
                        Select Case mVType
                            Case VType.vNumList
                                objArray = New VLong
                            Case VType.vDblList
                                objArray = New VDouble
                        End Select

                        ' Code 10 uses the default string exactly as given, with no padding.
                        BuildNumericArrayFromString(objArray, CStr(mvntDefaultValue))

                        _defaultValue = objArray

                        objArray = Nothing
                        ' EndBuildNumericArrayFromString
                    Case 14
                        Select Case mVType
                            Case VType.vNumList
                                objArray = New VLong
                            Case VType.vDblList
                                objArray = New VDouble
                        End Select

                        ' Padding is built only once; strDefaultValueNumList then holds the padded
                        ' text for later reads.
                        If strDefaultValueNumList = Nothing Then
                            ' BeginPadDefaults()
                            strDefaultValueNumList = CStr(mvntDefaultValue)

                            Dim arrDefaults As String() = SplitString(strDefaultValueNumList, "|", -1, CompareMethod.Binary)
                            ' lngLastValue is the element count, and the last given value is
                            ' repeated until mlngMaxElements values are present. Example: a
                            ' default of 1|2 with mlngMaxElements 4 becomes 1|2|2|2; a count
                            ' already at the maximum adds nothing.
                            Dim lngLastValue As Integer = UBound6(arrDefaults, 1) + 1
                            For i As Integer = lngLastValue + 1 To mlngMaxElements
                                strDefaultValueNumList = String.Concat(strDefaultValueNumList, "|", arrDefaults(lngLastValue - 1))
                            Next
                            ' EndPadDefaults()
                        End If

                        BuildNumericArrayFromString(objArray, strDefaultValueNumList)

                        _defaultValue = objArray

                        objArray = Nothing
                    Case Else
                        _defaultValue = mvntDefaultValue
                End Select
            End If

            Return _defaultValue
        End Get
        Set(ByVal vntNew As Object)
            mvntDefaultValue = vntNew
        End Set
    End Property

    ''' <summary>
    ''' Returns the default for a 1-based record number from RecordDefaults split on pipes, or the
    ''' raw default as text when the number falls outside that list. Example: RecordDefaults 5|7
    ''' gives 7 for record 2 and the raw default for record 3.
    ''' </summary>
    Public ReadOnly Property DefaultRecordValue(ByVal lngRecordNr As Integer) As String Implements IdbField.DefaultRecordValue
        Get
            Dim strDefaults() As String = CloneArray6(RecordDefArray, False)

            If (UBound6(RecordDefArray, 1) < lngRecordNr - 1) Or (LBound6(RecordDefArray, 1) > lngRecordNr - 1) Then
                Return CStr(mvntDefaultValue)
            Else
                Return strDefaults(lngRecordNr - 1)
            End If
        End Get
    End Property

    Friend Property Derived() As Boolean Implements IdbField.Derived
        Get
            Return mblnDerived
        End Get
        Set(ByVal blnNew As Boolean)
            mblnDerived = blnNew
        End Set
    End Property

    Public Overloads Property FieldName() As String Implements IdbField.FieldName
        Get
            Return mstrFieldName
        End Get
        Set(ByVal strNew As String)
            mstrFieldName = strNew
        End Set
    End Property

    ''' <summary>
    ''' Returns the vector's Find result for the double converted to the field's kind, searching in
    ''' sdDirection (up by default), or -1 when the field cannot hold the value.
    ''' </summary>
    Public Function FindDouble(ByVal dblFind As Double, Optional ByVal sdDirection As CVSearchDirection = CVSearchDirection.cvSearchUp) As Integer Implements IdbField.FindDouble
        Select Case mVType
            Case VType.VTDouble
                Return mvdTemp.Find(dblFind, sdDirection)
            Case VType.VTLong
                If modProjectGlobals.doesDoubleFitInLong(dblFind) Then
                    Return mvlTemp.Find(CInt(dblFind), sdDirection)
                Else
                    Return -1
                End If
            Case VType.vchar
                Return mvsTemp.Find(CStr(dblFind), sdDirection)
            Case Else
                Return -1       'No variant type set
        End Select
    End Function

    ''' <summary>
    ''' Long search with an explicit direction; a double field searches for the same value widened,
    ''' and a string field for its decimal text.
    ''' </summary>
    Public Function FindLong(ByVal lngFind As Integer, ByVal sdDirection As CVSearchDirection) As Integer
        Select Case mVType
            Case VType.VTLong
                Return mvlTemp.Find(lngFind, sdDirection)
            Case VType.VTDouble
                Return mvdTemp.Find(lngFind, sdDirection)
            Case VType.vchar
                Return mvsTemp.Find(CStr(lngFind), sdDirection)
            Case Else
                Return -1       'No variant type set
        End Select
    End Function

    ''' <summary>
    ''' Overload fixed to searching up, which is the form IdbField exposes.
    ''' </summary>
    Public Function FindLong(ByVal lngFind As Integer) As Integer Implements IdbField.FindLong
        Return FindLong(lngFind, CVSearchDirection.cvSearchUp)
    End Function

    ''' <summary>
    ''' Fills lngRecs through the vector's FindMatches and returns its result; it returns False
    ''' without touching lngRecs when the double does not fit a long field or the kind is not
    ''' searchable.
    ''' </summary>
    Public Function FindMatchesDouble(ByVal dblFind As Double, ByRef lngRecs() As Integer) As Boolean Implements IdbField.FindMatchesDouble
        Select Case mVType
            Case VType.VTDouble
                Return mvdTemp.FindMatches(dblFind, lngRecs)
            Case VType.VTLong
                If modProjectGlobals.doesDoubleFitInLong(dblFind) Then
                    Return mvlTemp.FindMatches(CInt(dblFind), lngRecs)
                Else
                    Return False
                End If
            Case VType.vchar
                Return mvsTemp.FindMatches(CStr(dblFind), lngRecs)
            Case Else
                Return False       'No variant type set
        End Select
    End Function 'FindLongMatches

    Public Function FindMatchesLong(ByVal lngFind As Integer, ByRef lngRecs() As Integer) As Boolean
        Select Case mVType
            Case VType.VTLong
                Return mvlTemp.FindMatches(lngFind, lngRecs)
            Case VType.VTDouble
                Return mvdTemp.FindMatches(CDbl(lngFind), lngRecs)
            Case VType.vchar
                Return mvsTemp.FindMatches(CStr(lngFind), lngRecs)
            Case Else
                Return False       'No variant type set
        End Select
    End Function 'FindLongMatches

    ''' <summary>
    ''' Wrapper that returns the matched record array; Dummy stays Nothing when the field kind is
    ''' not searched.
    ''' </summary>
    Public Function FindMatchesLong(ByVal lngFind As Integer) As Integer() Implements IdbField.FindMatchesLong
        Dim Dummy() As Integer

        Call FindMatchesLong(lngFind, Dummy)
        Return Dummy
    End Function 'FindMatchesLong

    ''' <summary>
    ''' Range search works only on numeric fields, and a long field also needs both bounds to pass
    ''' doesDoubleFitInLong; string and vNone fields return False.
    ''' </summary>
    Public Function FindMatchesRangeDouble(ByVal dblMin As Integer, ByVal dblMax As Integer, ByRef lngRecs() As Integer) As Boolean Implements IdbField.FindMatchesRangeDouble
        Select Case mVType
            Case VType.VTDouble
                Return mvdTemp.FindMatchesRange(CDbl(dblMin), CDbl(dblMax), lngRecs)
            Case VType.VTLong
                If modProjectGlobals.doesDoubleFitInLong(dblMin) And modProjectGlobals.doesDoubleFitInLong(dblMax) Then
                    Return mvlTemp.FindMatchesRange(dblMin, dblMax, lngRecs)
                Else
                    Return False
                End If
            Case VType.vchar
                Return False       'Cannot do this on a string field
            Case Else
                Return False       'No variant type set
        End Select
    End Function

    ''' <summary>
    ''' The range goes unchanged to a long field and is widened to doubles for a double field;
    ''' string and vNone fields give False.
    ''' </summary>
    Public Function FindMatchesRangeLong(ByVal lngMin As Integer, ByVal lngMax As Integer, ByRef lngRecs() As Integer) As Boolean
        Select Case mVType
            Case VType.VTLong
                Return mvlTemp.FindMatchesRange(lngMin, lngMax, lngRecs)
            Case VType.VTDouble
                Return mvdTemp.FindMatchesRange(CDbl(lngMin), CDbl(lngMax), lngRecs)
            Case VType.vchar
                Return False       'Cannot do this on a string
            Case Else
                Return False       'No variant type set
        End Select
    End Function

    ''' <summary>
    ''' Returns the matches array, which stays Nothing when the search does not run.
    ''' </summary>
    Public Function FindMatchesString(ByVal strFind As String) As Integer()
        Dim lngMatches() As Integer

        FindMatchesString(strFind, lngMatches)
        Return lngMatches
    End Function

    ''' <summary>
    ''' Follows the same conversion rules as CountMatchesString: Nothing becomes empty, and numeric
    ''' fields need text that IsNumeric accepts.
    ''' </summary>
    Public Function FindMatchesString(ByVal strFind As String, ByRef lngRecs() As Integer) As Boolean Implements IdbField.FindMatchesString
        If strFind = Nothing Then
            strFind = ""
        End If
        Select Case mVType
            Case VType.vchar
                Return mvsTemp.FindMatches(strFind, lngRecs)
            Case VType.VTLong
                If IsNumeric(strFind) Then
                    Return mvlTemp.FindMatches(CInt(strFind), lngRecs)
                Else
                    Return False
                End If
            Case VType.VTDouble
                If IsNumeric(strFind) Then
                    Return mvdTemp.FindMatches(CDbl(strFind), lngRecs)
                Else
                    Return False
                End If
            Case Else
                Return False       'No variant type set
        End Select
    End Function

    Public Overloads Function FindString(ByVal strFind As String) As Integer Implements IdbField.FindString
        Return FindString(strFind, CVSearchDirection.cvSearchUp)
    End Function

    ''' <summary>
    ''' Text search in sdDirection; numeric fields convert with CInt or CDbl only after IsNumeric
    ''' passes, otherwise the result is -1.
    ''' </summary>
    Public Overloads Function FindString(ByVal strFind As String, ByVal sdDirection As CVSearchDirection) As Integer
        If strFind = Nothing Then
            strFind = ""
        End If
        Select Case mVType
            Case VType.vchar
                Return mvsTemp.Find(strFind, sdDirection)
            Case VType.VTLong
                If IsNumeric(strFind) Then
                    Return mvlTemp.Find(CInt(strFind), sdDirection)
                Else
                    Return -1
                End If
            Case VType.VTDouble
                If IsNumeric(strFind) Then
                    Return mvdTemp.Find(CDbl(strFind), sdDirection)
                Else
                    Return -1
                End If
            Case Else
                Return -1       'No variant type set
        End Select
    End Function

    ''' <summary>
    ''' Converts a number into text as listed in the combo index
    ''' </summary>
    ''' <param name="enumValue">The numeric value to convert to string represnetation.</param>
    ''' <returns>A string containing the value as displayed in the combo index.</returns>
    Public Function GetEnumString(ByVal enumValue As Integer) As String
        ' The query pairs each combo index with the combo item at the same position, keeps the
        ' pairs whose index parses to enumValue, and First returns the earliest. Example:
        ' ComboIndex 0|1|2 with ComboItems Off|On|Auto and enumValue 1 gives On. No match makes
        ' First raise InvalidOperationException, and a non-integer index entry makes Integer.Parse
        ' raise FormatException.
        Dim comboIndices() As String = ComboIndexArray

        Dim matches As IEnumerable(Of String) = From itemIndex As Integer In Enumerable.Range(0, comboIndices.Length)
                                                Where enumValue = Integer.Parse(comboIndices(itemIndex))
                                                Select ComboItemArray(itemIndex)

        Return matches.First
    End Function


    ''' <summary>
    ''' Call this only while the field's records are being initialised. A field with no tracker UIID
    ''' is left alone. The tracker field builds the available list from Min to Max, less the IDs of
    ''' the fields already sharing it. Every other field shares that field's two list objects, so a
    ''' change made through any of them is seen by all.
    ''' </summary>
    Public Sub InitialiseIdTracker(ByRef objProvider As IdbPartition) Implements IdbField.InitialiseIdTracker
        ' This method exists to initialise the ID Trackers and should not be called at any other time.
        Dim lngRunner As Integer
        Dim lngValue As Integer
        Dim lngTrackerFieldIndex As Integer
        ' BeginInitialiseIDTracker

        If StrComp(mstrIDTrackerUIIDs, "") <> 0 Then
            ' From here on, every later write to this field updates the shared lists.
            mblnUpdatesOtherFields = True
            ' Equal UIIDs mean this field is the tracker field, which owns the full ID range.
            If StrComp(mstrUIID, mstrIDTrackerUIIDs) = 0 Then
                ' Existing list objects are reused rather than replaced, so fields that already
                ' hold references keep seeing the same lists.
                If mAvailableIDTrackerIDs Is Nothing Then
                    mAvailableIDTrackerIDs = New VLong()
                    mUsedIDTrackerIDs = New VLong
                End If

                mAvailableIDTrackerIDs.Empty()
                mUsedIDTrackerIDs.Empty()

                mAvailableIDTrackerIDs.Capacity = CInt(mdblMax)
                mAvailableIDTrackerIDs.Capacity = CInt(mdblMax)
                mAvailableIDTrackerIDs.Sorted = True
                mUsedIDTrackerIDs.Sorted = True

                ' Fill puts every ID from Min to Max into the available list before any is marked
                ' used. Example: Min 1 and Max 5, with sharing fields holding 2 and 4, leave 1, 3
                ' and 5 available and 2 and 4 used.
                mAvailableIDTrackerIDs.Fill(CInt(mdblMin), CInt(mdblMax))
                ' The fields that already share these lists mark their IDs used again.
                For Each objItem As IdbItem In objProvider.Items
                    For Each objField As IdbField In objItem.Fields
                        Dim otherField As clsDbField = TryCast(objField, clsDbField)
                        ' Each sharing field runs this method again, takes the other branch
                        ' because its UIID differs, and removes its own values from the refilled
                        ' lists.
                        If otherField IsNot Nothing AndAlso otherField IsNot Me AndAlso otherField.mUsedIDTrackerIDs Is mUsedIDTrackerIDs Then
                            otherField.InitialiseIdTracker(objProvider)
                        End If
                    Next
                Next
                ' Case where we are the Tracker field itself.
            Else
                ' A non-tracker field finds the tracker by UIID through the partition; DirectCast
                ' raises InvalidCastException if that field is another IdbField type.
                Dim trackerField As clsDbField = DirectCast(objProvider.Field(mstrIDTrackerUIIDs), clsDbField)

                ' Whichever field reaches a tracker without lists creates the pair and gives the
                ' tracker the same objects; every later field adopts the tracker's pair.
                If (trackerField.mAvailableIDTrackerIDs Is Nothing) Then
                    ' Initialise the Tracker field
                    mAvailableIDTrackerIDs = New VLong
                    mUsedIDTrackerIDs = New VLong
                    ' First wins
                    trackerField.mAvailableIDTrackerIDs = mAvailableIDTrackerIDs
                    trackerField.mUsedIDTrackerIDs = mUsedIDTrackerIDs
                Else
                    mAvailableIDTrackerIDs = trackerField.mAvailableIDTrackerIDs
                    mUsedIDTrackerIDs = trackerField.mUsedIDTrackerIDs
                End If
            End If

            ' Every field, tracker or not, then marks its own records; the loop reads only
            ' mvlTemp, the long vector.
            For lngRunner = 1 To mvlTemp.Count
                lngValue = mvlTemp(lngRunner)
                ' -1 stands for a record with no ID and is never tracked; any other value leaves
                ' the available list and joins the used list once.
                If (lngValue <> -1) Then
                    lngTrackerFieldIndex = mAvailableIDTrackerIDs.Find(lngValue)
                    If lngTrackerFieldIndex <> -1 Then
                        mAvailableIDTrackerIDs.Remove(lngTrackerFieldIndex)
                    End If

                    If mUsedIDTrackerIDs.Find(lngValue) = -1 Then
                        mUsedIDTrackerIDs.Add(lngValue)
                    End If
                End If
            Next
            ' EndInitialiseIDTracker
        End If
    End Sub

    Public Property ItemID() As Integer Implements IdbField.ItemID
        Get
            Return mlngItemId
        End Get
        Set(ByVal lngNew As Integer)
            mlngItemId = lngNew
        End Set
    End Property

    Public Property MappingID() As Integer Implements IdbField.MappingID
        Get
            Return mlngMappingId
        End Get
        Set(ByVal lngNewVal As Integer)
            mlngMappingId = lngNewVal
        End Set
    End Property

    ''' <summary>
    ''' Changing Max or Min does not change the vector kind until DataType is set again.
    ''' </summary>
    Public Property Max() As Double Implements IdbField.Max
        Get
            Return mdblMax
        End Get
        Set(ByVal dblNew As Double)
            mdblMax = dblNew
        End Set
    End Property

    Public Property Min() As Double Implements IdbField.Min
        Get
            Return mdblMin
        End Get
        Set(ByVal dblNew As Double)
            mdblMin = dblNew
        End Set
    End Property

    ''' <summary>
    ''' Raw validation text; Validation returns the decoded form.
    ''' </summary>
    Public ReadOnly Property Pattern() As String Implements IdbField.Pattern
        Get
            Return mstrValidation
        End Get
    End Property

    Private _naturalSort As Boolean?

    ''' <summary>
    ''' Computed once from UIID by NaturalSortComparer.ShouldBeUsed; a later UIID change does not
    ''' alter the cached answer.
    ''' </summary>
    Public ReadOnly Property NaturalSort() As Boolean Implements IdbField.NaturalSort
        Get
            If Not _naturalSort.HasValue Then
                _naturalSort = NaturalSortComparer.ShouldBeUsed(Me.UIID)
            End If
            Return _naturalSort.Value
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the default setting for records in the configuration.
    ''' </summary>
    Public Property RecordDefaults() As String Implements IdbField.RecordDefaults
        Get
            Return mstrRecordDefaults
        End Get
        Set(ByVal strNew As String)
            mstrRecordDefaults = strNew
            ' Clearing the flag makes RecordDefArray split the new text on its next read.
            mblnRecDefSplit = False
        End Set
    End Property

    ''' <summary>
    ''' Replaces matching values through the vector's Replace after converting both values to the
    ''' field's kind; if either cannot be converted, such as a double a long field cannot hold,
    ''' nothing changes. These Replace methods do not touch the ID tracker lists.
    ''' </summary>
    Public Sub ReplaceDouble(ByVal dblFind As Double, ByVal dblReplace As Double) Implements IdbField.ReplaceDouble
        Select Case mVType
            Case VType.VTDouble
                mvdTemp.Replace(dblFind, dblReplace)
            Case VType.VTLong
                If modProjectGlobals.doesDoubleFitInLong(dblFind) And modProjectGlobals.doesDoubleFitInLong(dblReplace) Then
                    Call mvlTemp.Replace(CInt(dblFind), CInt(dblReplace))
                End If
            Case VType.vchar
                Call mvsTemp.Replace(CStr(dblFind), CStr(dblReplace))
        End Select
    End Sub

    ''' <summary>
    ''' Long values are widened for a double field and turned into text for a string field; list and
    ''' vNone fields are left as they are.
    ''' </summary>
    Public Sub ReplaceLong(ByVal lngFind As Integer, ByVal lngReplace As Integer) Implements IdbField.ReplaceLong
        Select Case mVType
            Case VType.VTLong
                Call mvlTemp.Replace(lngFind, lngReplace)
            Case VType.VTDouble
                mvdTemp.Replace(CDbl(lngFind), CDbl(lngReplace))
            Case VType.vchar
                Call mvsTemp.Replace(CStr(lngFind), CStr(lngReplace))
        End Select
    End Sub

    ''' <summary>
    ''' Nothing for either argument becomes the empty string; a numeric field changes only when both
    ''' strings pass IsNumeric.
    ''' </summary>
    Public Sub ReplaceString(ByVal strFind As String, ByVal strReplace As String) Implements IdbField.ReplaceString
        If strFind = Nothing Then
            strFind = ""
        End If
        If strReplace = Nothing Then
            strReplace = ""
        End If
        Select Case mVType
            Case VType.vchar
                Call mvsTemp.Replace(strFind, strReplace)
            Case VType.VTLong
                If IsNumeric(strFind) And IsNumeric(strReplace) Then
                    Call mvlTemp.Replace(CInt(strFind), CInt(strReplace))
                End If
            Case VType.VTDouble
                If IsNumeric(strFind) And IsNumeric(strReplace) Then
                    Call mvdTemp.Replace(CDbl(strFind), CDbl(strReplace))
                End If
        End Select
    End Sub

    Public Property [Step]() As Double Implements IdbField.Step
        Get
            Return mdblStep
        End Get
        Set(ByVal dblNew As Double)
            mdblStep = dblNew
        End Set
    End Property

    ''' <summary>
    ''' Record count of the live vector; vNone gives -1, which RecordNumbers turns into an empty
    ''' range.
    ''' </summary>
    Public ReadOnly Property RecordCount() As Integer Implements IdbField.RecordCount
        Get
            Select Case Me.mVType
                Case VType.VTLong
                    Return mvlTemp.Count
                Case VType.vchar
                    Return mvsTemp.Count
                Case VType.VTDouble
                    Return mvdTemp.Count
                Case VType.vNumList
                    Return mvvlTemp.Count
                Case VType.vDblList
                    Return mvvdTemp.Count
                Case Else
                    Return -1
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Reads a double-list record; vNone returns the placeholder list that SetType adds at position
    ''' 1, and an ArgumentOutOfRangeException gives a new empty VDouble. Other kinds fall through
    ''' the Select and return Nothing.
    ''' </summary>
    Public Property ValueDblList(ByVal lngRecordNr As Integer) As VDouble Implements IdbField.ValueDblList
        Get
            Try
                Select Case mVType
                    Case VType.vDblList
                        Return mvvdTemp(lngRecordNr)
                    Case VType.vNone
                        Return mvvdTemp(1)
                End Select
            Catch ex As ArgumentOutOfRangeException
                Return New VDouble()
            End Try
        End Get
        Set(ByVal objVal As VDouble)
            ' Only a double-list field stores the value; every other kind ignores the write.
            Select Case mVType
                Case VType.vDblList
                    mvvdTemp(lngRecordNr) = objVal
                Case VType.vNone
                    'Don't even try
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Reads any scalar record as a double: longs widen, and text converts only when IsNumeric
    ''' passes. -1.0 is returned for non-numeric text, for list kinds and for any exception, so it
    ''' cannot be told apart from a stored -1.
    ''' </summary>
    Public Property ValueDouble(ByVal lngRecordNr As Integer) As Double Implements IdbField.ValueDouble
        Get
            Dim strVal As String = String.Empty
            Try
                Select Case mVType
                    Case VType.VTDouble
                        Return mvdTemp(lngRecordNr)
                    Case VType.VTLong
                        Return mvlTemp(lngRecordNr)
                    Case VType.vchar
                        strVal = mvsTemp(lngRecordNr)
                        If IsNumeric(strVal) Then
                            Return CDbl(strVal)
                        End If
                    Case VType.vNone
                        Return mvdTemp(1)
                End Select
            Catch ex As Exception
                Return -1.0
            End Try
            Return -1.0
        End Get
        Set(ByVal dblVal As Double)
            ' The old value is kept as the old ID, and stays -1 when the kind has none or the old
            ' text is not numeric; the trackers and then the UI are updated after the write.
            Dim lngOldIDValue As Double
            Dim strVal As String = String.Empty
            lngOldIDValue = -1.0
            Select Case mVType
                Case VType.VTDouble
                    lngOldIDValue = mvdTemp(lngRecordNr)
                    mvdTemp(lngRecordNr) = dblVal
                Case VType.VTLong
                    ' A long field stores only values that doesDoubleFitInLong accepts.
                    If modProjectGlobals.doesDoubleFitInLong(dblVal) Then
                        lngOldIDValue = mvlTemp(lngRecordNr)
                        mvlTemp(lngRecordNr) = CInt(dblVal)
                    End If
                Case VType.vchar
                    strVal = mvsTemp(lngRecordNr)
                    If IsNumeric(strVal) Then
                        lngOldIDValue = CDbl(strVal)
                    End If
                    mvsTemp(lngRecordNr) = CStr(dblVal)
                Case VType.vNone
            End Select

            If mblnUpdatesOtherFields Then
                Select Case mVType
                    Case VType.VTLong, VType.vchar, VType.VTDouble
                        ' CInt rounds both IDs, so a double record of 2.5 is tracked as 2.
                        ChangeValue(CInt(lngOldIDValue), CInt(dblVal))
                    Case Else
                        ' Nothing to do.
                End Select
            End If

            ' The UI is told only when gblnUpdateUI is set and the field has a real UIID; the
            ' Undefined placeholder name is skipped.
            If gblnUpdateUI Then
                If mstrUIID <> Nothing And mstrUIID <> "Undefined" Then
                    gobjMsg.UpdateUIField(mstrUIID, lngRecordNr, dblVal)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads any scalar record as an Integer. Return Nothing in an Integer property yields 0, so
    ''' out-of-range records, non-numeric text, a double that does not fit and list kinds all read
    ''' as 0. vNone reads the -1 placeholder.
    ''' </summary>
    Public Property ValueLong(ByVal lngRecordNr As Integer) As Integer Implements IdbField.ValueLong
        Get
            Dim dblVal As Double
            Dim strVal As String = String.Empty
            Try
                Select Case mVType
                    Case VType.VTLong
                        If mvlTemp.IsInRange(lngRecordNr) = False Then
                            Return Nothing
                        Else
                            Return mvlTemp(lngRecordNr)
                        End If
                    Case VType.VTDouble
                        dblVal = mvdTemp(lngRecordNr)
                        If modProjectGlobals.doesDoubleFitInLong(dblVal) Then
                            Return CInt(dblVal)
                        End If
                    Case VType.vchar
                        strVal = mvsTemp(lngRecordNr)
                        If IsNumeric(strVal) Then
                            Return CInt(strVal)
                        End If
                    Case VType.vNone
                        Return CInt(mvlTemp.Item(1))
                End Select
            Catch ex As ArgumentOutOfRangeException
                Return Nothing
            End Try
            Return Nothing
        End Get
        Set(ByVal lngVal As Integer)
            Dim lngOldIDValue As Integer
            Dim strVal As String = String.Empty
            lngOldIDValue = -1
            Try
                Select Case mVType
                    Case VType.VTLong
                        ' On a long field an out-of-range record leaves the property before the
                        ' trackers or the UI are touched.
                        If mvlTemp.IsInRange(lngRecordNr) = False Then
                            Exit Property
                        Else
                            lngOldIDValue = mvlTemp(lngRecordNr)
                            mvlTemp(lngRecordNr) = lngVal
                        End If
                    Case VType.VTDouble
                        ' CInt rounds the old double to get the old ID, so 4.6 gives 5.
                        lngOldIDValue = CInt(mvdTemp(lngRecordNr))
                        mvdTemp(lngRecordNr) = lngVal
                    Case VType.vchar
                        strVal = mvsTemp(lngRecordNr)
                        If IsNumeric(strVal) Then
                            lngOldIDValue = CInt(strVal)
                        End If
                        mvsTemp(lngRecordNr) = CStr(lngVal)
                    Case VType.vNone
                End Select

                ' Any ArgumentOutOfRangeException raised in this block is caught below, which also
                ' skips the tracker and UI steps that follow it.
                If mblnUpdatesOtherFields Then
                    Select Case mVType
                        Case VType.VTLong, VType.vchar, VType.VTDouble
                            Call ChangeValue(lngOldIDValue, lngVal)
                        Case Else
                            ' Do nothing.
                    End Select
                End If

                If gblnUpdateUI Then
                    If mstrUIID <> Nothing And mstrUIID <> "Undefined" Then
                        gobjMsg.UpdateUIField(mstrUIID, lngRecordNr, lngVal)
                    End If
                End If
            Catch ex As ArgumentOutOfRangeException
                ' We probably have a value of -1. Do nothing.
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Reads a long-list record: vNone gives the placeholder empty VLong, an out-of-range record
    ''' gives a new empty VLong, and other kinds give Nothing.
    ''' </summary>
    Public Property ValueNumList(ByVal lngRecordNr As Integer) As VLong Implements IdbField.ValueNumList
        Get
            Try
                Select Case mVType
                    Case VType.vNumList
                        Return mvvlTemp(lngRecordNr)
                    Case VType.vNone
                        Return mvvlTemp(1)
                End Select
            Catch ex As ArgumentOutOfRangeException
                Return New VLong()
            End Try
        End Get
        Set(ByVal objVal As VLong)
            On Error GoTo Err_ValueNumList ' Assigning a
            ' VLong to a VBLarray element causes a type mismatch error if the sizes don't match.
            Select Case mVType
                Case VType.vNumList
                    ' Occurs every time a numeric list is validated and passes the edit check
                    mvvlTemp(lngRecordNr) = objVal
                Case VType.vNone
                    ' Don't even try.
            End Select
            Exit Property

Err_ValueNumList:
            ' Error 5 from the assignment is cleared and the write is dropped; any other error is
            ' raised again as an exception.
            If Err.Number = 5 Then
                Err.Clear()
            Else
                Throw Err.GetException
            End If

        End Set
    End Property

    ''' <summary>
    ''' Reads any scalar record as text: long and double records through CStr, vNone the Undefined
    ''' placeholder. An out-of-range string record or an ArgumentOutOfRangeException gives the empty
    ''' string, and list kinds fall through and give Nothing.
    ''' </summary>
    Public Property ValueString(ByVal lngRecordNr As Integer) As String Implements IdbField.ValueString
        Get
            Try
                Select Case mVType
                    Case VType.vchar
                        If mvsTemp.IsInRange(lngRecordNr) = False Then
                            Return ""
                        Else
                            Return mvsTemp(lngRecordNr)
                        End If
                    Case VType.VTLong
                        Return CStr(mvlTemp.Item(lngRecordNr))
                    Case VType.VTDouble
                        Return CStr(mvdTemp.Item(lngRecordNr))
                    Case VType.vNone
                        Return mvsTemp.Item(1)
                End Select
            Catch ex As ArgumentOutOfRangeException
                Return ""
            End Try
        End Get
        Set(ByVal strVal As String)
            ' A long field stores the text only when it is numeric and fits, and only then updates
            ' the trackers; a double field stores numeric text without a tracker update, and other
            ' kinds ignore the text. The UI notice carries the text whether or not it was stored.
            Dim dblNewIDValue As Double
            Dim lngOldIDValue As Integer

            If strVal = Nothing Then strVal = ""
            Select Case mVType
                Case VType.vchar
                    mvsTemp(lngRecordNr) = strVal
                Case VType.VTLong
                    If IsNumeric(strVal) Then
                        dblNewIDValue = CDbl(strVal)
                        If doesDoubleFitInLong(dblNewIDValue) Then
                            lngOldIDValue = mvlTemp(lngRecordNr)
                            ' CInt of the text rounds halves to even, so "3.5" stores 4 after the
                            ' fit check on 3.5.
                            mvlTemp(lngRecordNr) = CInt(strVal)
                            If mblnUpdatesOtherFields Then
                                ChangeValue(lngOldIDValue, CInt(strVal))
                            End If
                        End If
                    End If
                Case VType.VTDouble
                    If IsNumeric(strVal) Then
                        mvdTemp(lngRecordNr) = CDbl(strVal)
                    End If
                Case VType.vNone
            End Select

            If gblnUpdateUI Then
                If mstrUIID <> Nothing And mstrUIID <> "Undefined" Then
                    gobjMsg.UpdateUIField(mstrUIID, lngRecordNr, CStr(strVal))
                End If
            End If
        End Set
    End Property

    Public Property UIID() As String Implements IdbField.UIID
        Get
            Return mstrUIID
        End Get
        Set(ByVal strNew As String)
            mstrUIID = strNew
        End Set
    End Property

    Public Property Units() As String Implements IdbField.Units
        Get
            Return mstrUnits
        End Get
        Set(ByVal strNew As String)
            mstrUnits = strNew
        End Set
    End Property

    ''' <summary>
    ''' The shared available-ID list; it is Nothing until InitialiseIdTracker runs for a tracked
    ''' field.
    ''' </summary>
    Public ReadOnly Property UnusedIDs() As VLong Implements IdbField.UnusedIDs
        Get
            Return mAvailableIDTrackerIDs
        End Get
    End Property

    Public ReadOnly Property UsedIDs() As VLong Implements IdbField.UsedIDs
        Get
            Return mUsedIDTrackerIDs
        End Get
    End Property

    ''' <summary>
    ''' The getter decodes the stored pattern with DecodeRegEx; the setter keeps the raw text, which
    ''' Pattern returns.
    ''' </summary>
    Public Property Validation() As String Implements IdbField.Validation
        Get
            Return DecodeRegEx(mstrValidation)
        End Get
        Set(ByVal strNew As String)
            mstrValidation = strNew
        End Set
    End Property

    ''' <summary>
    ''' Moves IDs between the shared lists when a record changes from lngOldIDValue to newValue: the
    ''' old ID, unless -1, leaves the used list and returns to available, then the new ID leaves
    ''' available and joins used, each step only if needed. Example: 3 to 5 removes 3 from used,
    ''' adds 5, adds 3 to available and removes 5. Both lists must exist.
    ''' </summary>
    Private Sub ChangeValue(ByRef lngOldIDValue As Integer, ByRef newValue As Integer)
        ' Update id trackers for all fields for id fields.
        Dim lngTrackerIndex As Integer

        If lngOldIDValue <> -1 Then
            lngTrackerIndex = mUsedIDTrackerIDs.Find(lngOldIDValue)
            If lngTrackerIndex <> -1 Then
                mUsedIDTrackerIDs.Remove(lngTrackerIndex)
            End If
        End If
        If lngOldIDValue <> -1 Then
            If mAvailableIDTrackerIDs.Find(lngOldIDValue) = -1 Then
                mAvailableIDTrackerIDs.Add(lngOldIDValue)
            End If
        End If
        If mUsedIDTrackerIDs.Find(newValue) = -1 Then
            mUsedIDTrackerIDs.Add(newValue)
        End If
        lngTrackerIndex = mAvailableIDTrackerIDs.Find(newValue)
        If lngTrackerIndex <> -1 Then
            mAvailableIDTrackerIDs.Remove(lngTrackerIndex)
        End If
    End Sub

    ''' <summary>
    ''' Turns a pattern that starts with [ into the literal characters of its bracket class; any
    ''' other pattern comes back unchanged. Text between the first [ and the last ] is kept, or to
    ''' the end when there is no ]. Each range such as a-c expands into every character from its
    ''' first to its last code. Finally \s becomes a space and backslashes are removed. Example:
    ''' [a-c] gives abc.
    ''' </summary>
    Private Function DecodeRegEx(ByVal strSource As String) As String
        Dim intEnd As Integer
        Dim intFirst As Integer
        Dim intRunner As Integer
        Dim intLast As Integer
        Dim strTemp As String
        Dim strWorking As String

        strWorking = String.Empty
        strTemp = String.Empty
        If Left(strSource, 1) = "[" Then
            intLast = (InStrRev(strSource, "]"))
            ' InStrRev gives 0 when there is no ], and 0 counts as False here.
            If intLast Then
                strWorking = Mid(strSource, 2, intLast - 2)
            Else
                strWorking = Mid(strSource, 2)
            End If
            intLast = InStr(1, strWorking, "-")
            Do Until intLast = 0
                ' A hyphen that is the first or last character is a literal, not a range.
                If intLast > 1 And intLast < Len6(strWorking) Then
                    If intLast > 1 Then
                        intFirst = Asc(Mid(strWorking, intLast - 1, 1))
                    End If
                    If intLast < Len6(strWorking) Then
                        intEnd = Asc(Mid(strWorking, intLast + 1, 1))
                    End If
                    ' An escaped hyphen loses its backslash and stays literal, so a\-b becomes
                    ' a-b.
                    If intFirst = Asc("\"c) Then
                        'Not a range
                        strWorking = Mid(strWorking, 1, intLast - 2) & Mid$(strWorking, intLast)
                    Else
                        ' Text before the range start is kept, the range characters are appended,
                        ' and the text after the range end follows. Example: x0-2, with the hyphen
                        ' at position 3, keeps x, adds 012 and gives x012.
                        strTemp = vbNullString
                        If intLast > 2 Then
                            strTemp = Mid(strWorking, 1, intLast - 2)
                        End If
                        For intRunner = intFirst To intEnd
                            strTemp = strTemp & Chr(intRunner)
                        Next intRunner
                        strTemp = strTemp & Mid$(strWorking, intLast + 2)
                        strWorking = strTemp
                    End If
                End If
                ' The next hyphen is sought after the old position in the rewritten text, and the
                ' loop ends once that position reaches the last character.
                If intLast + 1 < Len6(strWorking) Then
                    intLast = InStr(intLast + 1, strWorking, "-")
                Else
                    intLast = 0 'End the loop
                End If
            Loop
            strTemp = vbNullString
            strWorking = Replace(strWorking, "\s", " ")
            ' A doubled backslash stands for a literal backslash: all backslashes are stripped,
            ' then one is appended at the end.
            If InStr(1, strWorking, "\\") Then
                strTemp = "\"
            End If
            strWorking = Replace(strWorking, "\", vbNullString)
            strWorking = strWorking & strTemp
        Else
            strWorking = strSource
        End If 'Left(strSource ,1) = "["
        DecodeRegEx = strWorking
    End Function

    Friend ReadOnly Property VectorType() As Types.VType Implements IdbField.VectorType
        Get
            Return mVType
        End Get
    End Property

    ''' <summary>
    ''' Empties the working vector of the live kind. When rebuildIdTrackers is True and the field is
    ''' tracked, each record ID other than -1 first leaves the used list and returns to available;
    ''' those IDs are read from mvlTemp.
    ''' </summary>
    Friend Sub EraseAllTemp(Optional ByVal rebuildIdTrackers As Boolean = True)
        Dim lngRunner As Integer
        Dim lngValue As Integer
        Dim lngTrackerFieldIndex As Integer

        If rebuildIdTrackers And mblnUpdatesOtherFields Then
            For lngRunner = 1 To Me.RecordCount
                With Me
                    lngValue = .mvlTemp(lngRunner)
                End With

                If lngValue <> -1 Then
                    lngTrackerFieldIndex = mUsedIDTrackerIDs.Find(lngValue)
                    If lngTrackerFieldIndex <> -1 Then
                        mUsedIDTrackerIDs.Remove(lngTrackerFieldIndex)
                    End If

                    If mAvailableIDTrackerIDs.Find(lngValue) = -1 Then
                        mAvailableIDTrackerIDs.Add(lngValue)
                    End If
                End If
            Next
        End If

        Select Case mVType
            Case VType.VTLong
                mvlTemp.Empty()
            Case VType.vchar
                mvsTemp.Empty()
            Case VType.VTDouble
                mvdTemp.Empty()
            Case VType.vNumList
                mvvlTemp.Empty()
            Case VType.vDblList
                mvvdTemp.Empty()
        End Select
    End Sub

    ''' <summary>
    ''' Empties only the Shadow vector of the live kind and leaves the working records as they are.
    ''' </summary>
    Friend Sub EraseAll()
        Select Case mVType
            Case VType.VTLong
                mvlShadow.Empty()
            Case VType.vchar
                mvsShadow.Empty()
            Case VType.VTDouble
                mvdShadow.Empty()
            Case VType.vNumList
                mvvlShadow.Empty()
            Case VType.vDblList
                mvvdShadow.Empty()
        End Select
    End Sub

    ''' <summary>
    ''' Sets the vector kind and creates new 1-based Temp and Shadow vectors for it, dropping any
    ''' earlier records. vNone creates all five pairs and adds placeholder records, which the Value
    ''' getters return for vNone fields: -1, Undefined, an empty 0-based VLong and an empty 1-based
    ''' VDouble. The double vector gets no placeholder.
    ''' </summary>
    Private Sub SetType(Optional ByVal newVectorType As VType = Types.VType.vNone)
        mVType = newVectorType
        Select Case mVType
            Case VType.VTLong
                mvlTemp = New VLong
                mvlTemp.OptionBase = 1
                mvlShadow = New VLong
                mvlShadow.OptionBase = 1
            Case VType.vchar
                mvsTemp = New VString
                mvsTemp.OptionBase = 1
                mvsShadow = New VString
                mvsShadow.OptionBase = 1
            Case VType.vNumList
                mvvlTemp = New VVLong
                mvvlTemp.OptionBase = 1
                mvvlShadow = New VVLong
                mvvlShadow.OptionBase = 1
            Case VType.VTDouble
                mvdTemp = New VDouble
                mvdTemp.OptionBase = 1
                mvdShadow = New VDouble
                mvdShadow.OptionBase = 1
            Case VType.vDblList
                mvvdTemp = New VVDouble
                mvvdTemp.OptionBase = 1
                mvvdShadow = New VVDouble
                mvvdShadow.OptionBase = 1
            Case VType.vNone
                mvlTemp = New VLong
                mvlTemp.OptionBase = 1
                mvlShadow = New VLong
                mvlShadow.OptionBase = 1
                mvsTemp = New VString
                mvsTemp.OptionBase = 1
                mvsShadow = New VString
                mvsShadow.OptionBase = 1
                mvvlTemp = New VVLong
                mvvlTemp.OptionBase = 1
                mvvlShadow = New VVLong
                mvvlShadow.OptionBase = 1
                mvlTemp.Add(-1)
                mvsTemp.Add("Undefined")
                mvvlTemp.Add(New VLong)
                mvvlTemp(1).OptionBase = 0
                mvdTemp = New VDouble
                mvdTemp.OptionBase = 1
                mvdShadow = New VDouble
                mvdShadow.OptionBase = 1
                mvvdShadow = New VVDouble
                mvvdShadow.OptionBase = 1
                mvvdTemp = New VVDouble
                mvvdTemp.OptionBase = 1
                mvvdTemp.Add(New VDouble)
                mvvdTemp(1).OptionBase = 1
        End Select
    End Sub

    ''' <summary>
    ''' Appends a record while loading, without the old-value step that the setters do; for a
    ''' tracked field the new ID is marked used and removed from the available list.
    ''' </summary>
    Friend Sub AddValueLong(ByVal lngVal As Integer)
        Dim lngTrackerFieldIndex As Integer
        mvlTemp.Add(lngVal)
        If mblnUpdatesOtherFields Then
            If mUsedIDTrackerIDs.Find(lngVal) = -1 Then
                mUsedIDTrackerIDs.Add(lngVal)
            End If
            lngTrackerFieldIndex = mAvailableIDTrackerIDs.Find(lngVal)
            If (lngTrackerFieldIndex <> -1) Then
                mAvailableIDTrackerIDs.Remove(lngTrackerFieldIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Double version of AddValueLong; the ID is CInt of the value, so 2.5 is tracked as 2.
    ''' </summary>
    Friend Sub AddValueDouble(ByVal dblVal As Double)
        Dim lngTrackerFieldIndex As Integer
        mvdTemp.Add(dblVal)
        If mblnUpdatesOtherFields Then
            If mUsedIDTrackerIDs.Find(CInt(dblVal)) = -1 Then
                mUsedIDTrackerIDs.Add(CInt(dblVal))
            End If
            lngTrackerFieldIndex = mAvailableIDTrackerIDs.Find(CInt(dblVal))
            If (lngTrackerFieldIndex <> -1) Then
                mAvailableIDTrackerIDs.Remove(lngTrackerFieldIndex)
            End If
        End If
    End Sub

    ' Used for Rollback
    Friend Function Clone() As IdbField
        ' Builds a new field with the same metadata and passes both Temp and Shadow vectors
        ' through each vector's CopyTo. The tracker lists are not copied: the clone holds the same
        ' list objects as the original. Metadata goes through the IdbField setters, so the
        ' DataType setter runs SetType and creates the target vectors before the copy. Max, Min,
        ' length and the raw default are set first, so the clone gets the same kind.
        Dim objRet As New clsDbField
        With objRet
            If mblnUpdatesOtherFields Then
                objRet.mblnUpdatesOtherFields = True
                objRet.mstrIDTrackerUIIDs = Me.mstrIDTrackerUIIDs
                objRet.mAvailableIDTrackerIDs = mAvailableIDTrackerIDs
                objRet.mUsedIDTrackerIDs = mUsedIDTrackerIDs
            End If

            ' Accessing Friend Variables Directly
            Dim defaultField As IdbField = objRet
            .mlngLength = Me.mlngLength
            .mvntDefaultValue = Me.mvntDefaultValue
            .mlngMappingId = Me.mlngMappingId
            .mlngMaxElements = Me.mlngMaxElements
            .mlngMinElements = Me.mlngMinElements
            .msngFieldIdx = Me.msngFieldIdx
            ' 4 Character Prefixed
            defaultField.ComboIndex = Me.mstrComboIndex
            defaultField.ComboItems = Me.mstrComboItems
            defaultField.Derived = Me.mblnDerived
            defaultField.FieldName = Me.mstrFieldName
            defaultField.ItemID = Me.mlngItemId
            defaultField.Max = Me.mdblMax
            defaultField.Min = Me.mdblMin
            defaultField.DataType = Me.mlngDatatype
            defaultField.RecordDefaults = Me.mstrRecordDefaults
            defaultField.Step = Me.mdblStep
            defaultField.UIID = Me.mstrUIID
            defaultField.Units = Me.mstrUnits
            ' The raw validation text goes to the setter, which stores it as given.
            defaultField.Validation = Me.mstrValidation

            Select Case defaultField.VectorType
                Case VType.VTLong
                    mvlShadow.CopyTo(.mvlShadow)
                    mvlTemp.CopyTo(.mvlTemp)
                Case VType.vchar
                    mvsShadow.CopyTo(.mvsShadow)
                    mvsTemp.CopyTo(.mvsTemp)
                Case VType.vNumList
                    mvvlShadow.CopyTo(.mvvlShadow)
                    mvvlTemp.CopyTo(.mvvlTemp)
                Case VType.VTDouble
                    mvdShadow.CopyTo(.mvdShadow)
                    mvdTemp.CopyTo(.mvdTemp)
                Case VType.vDblList
                    mvvdShadow.CopyTo(.mvvdShadow)
                    mvvdTemp.CopyTo(.mvvdTemp)
                Case Else
            End Select
        End With
        Return objRet
    End Function

    ''' <summary>
    ''' Splits RecordDefaults on pipes on the first read after a change and returns the cached array
    ''' itself rather than a new one.
    ''' </summary>
    Friend ReadOnly Property RecordDefArray() As String()
        Get
            If Not mblnRecDefSplit Then
                marrRecDef = SplitString(mstrRecordDefaults, "|", -1, CompareMethod.Binary)
                mblnRecDefSplit = True
            End If
            Return marrRecDef
        End Get
    End Property

    '*****************************************************************************
    'ROUTINE:       SplitComboItems
    '
    'DESCRIPTION:   Fill the ComboIndex and ComboItems arrays
    '
    'PARAMETERS:    NONE
    '
    'RETURNS:       NONE
    '
    '*****************************************************************************
    Private Sub SplitComboItems()
        ' Both arrays are split together, so their positions stay paired.
        marrComboIndex = SplitString(mstrComboIndex, "|", -1, CompareMethod.Binary)

        marrComboItems = SplitString(mstrComboItems, "|", -1, CompareMethod.Binary)
        mblnComboItemsSplit = True
    End Sub

    ''' <summary>
    ''' Makes a placeholder field: data type -1 gives vNone with its placeholder records, and the
    ''' UIID Undefined stops the Value setters from sending UI updates.
    ''' </summary>
    Friend Shared Function UndefinedField(ByVal id As String) As IdbField
        Dim objField As IdbField = New clsDbField
        objField.DataType = -1
        objField.UIID = "Undefined"
        Return objField
    End Function


    ''' <summary>
    ''' Compares one record with DefaultValue in the field's kind. Lists compare element by element
    ''' with SequenceEqual, so they match only with the same values in the same order. vNone raises
    ''' InvalidOperationException.
    ''' </summary>
    Public Function IsDefault(ByVal recordNumber As Integer) As Boolean Implements IdbField.IsDefault
        Select Case mVType
            Case VType.VTDouble
                Return mvdTemp(recordNumber) = CDbl(DefaultValue)
            Case VType.VTLong
                Return mvlTemp(recordNumber) = CInt(DefaultValue)
            Case VType.vchar
                Return mvsTemp(recordNumber) = CStr(DefaultValue)
            Case VType.vNumList
                Return mvvlTemp(recordNumber).SequenceEqual(CType(DefaultValue, VLong))
            Case VType.vDblList
                Return mvvdTemp(recordNumber).SequenceEqual(CType(DefaultValue, VDouble))
            Case Else
                Throw New InvalidOperationException(TerminalSupportSoftwareResources.NotTranslated.Exception_UnrecognizedFieldType)
        End Select

    End Function

    ''' <summary>
    ''' 1-based record numbers that match the Value properties; Math.Max turns the -1 of vNone into
    ''' an empty range.
    ''' </summary>
    Public ReadOnly Property RecordNumbers() As IEnumerable(Of Integer) Implements IdbField.RecordNumbers
        Get
            Return Enumerable.Range(1, Math.Max(0, RecordCount))
        End Get
    End Property

    ''' <summary>
    ''' Returns the lowest ID from Min to Max that no record uses. recordToIgnore counts as free and
    ''' valueToDisallow as taken; -1 in either means none. Only long fields with Step 1 are
    ''' supported. Example: Min 1, Max 5 and records 1, 2, 4 give 3; ignoring record 2 gives 2. When
    ''' every ID is taken, First raises InvalidOperationException.
    ''' </summary>
    Public Function GetNextAvailableId(Optional ByVal recordToIgnore As Integer = -1, Optional ByVal valueToDisallow As Integer = -1) As Integer Implements IdbField.GetNextAvailableId
        Dim field As IdbField = Me
        If field.VectorType <> VType.VTLong OrElse field.Step <> 1.0 Then
            Throw New NotSupportedException(TerminalSupportSoftwareResources.NotTranslated.Exception_MethodOnlySupportedForLong)
        End If

        Dim minValue As Integer = CInt(field.Min)
        Dim maxValue As Integer = CInt(field.Max)

        ' The count is Max minus Min plus 1, so Min 1 and Max 5 give 1 to 5; a negative count
        ' makes Enumerable.Range raise ArgumentOutOfRangeException.
        Dim possibleValues As IEnumerable(Of Integer) = Enumerable.Range(minValue, maxValue - minValue + 1)

        Dim existingValues As New List(Of Integer)
        If valueToDisallow <> -1 Then
            existingValues.Add(valueToDisallow)
        End If

        For recordNumber As Integer = 1 To mvlTemp.Count
            If recordNumber <> recordToIgnore Then
                existingValues.Add(mvlTemp(recordNumber))
            End If
        Next

        ' Except yields the possible values in ascending order with duplicates removed, so First
        ' is the smallest free ID.
        Dim availableValues As IEnumerable(Of Integer) = possibleValues.Except(existingValues)

        Dim value As Integer = availableValues.First

        Return value
    End Function

    ''' <summary>
    ''' True when the field length exceeds the bit count that MinBitsForValue finds for Max; that
    ''' count is computed once and cached in _minBitsForMaxValue.
    ''' </summary>
    Public Function HasSignBit() As Boolean Implements IdbField.HasSignBit
        If _minBitsForMaxValue = -1 Then
            _minBitsForMaxValue = MinBitsForValue(mdblMax)
        End If

        Return mlngLength > _minBitsForMaxValue
    End Function


    ''' <summary>
    ''' Returns the first counter from 1 to 32 for which the value is at most gExponent(counter)
    ''' minus 1, or -1 when none qualifies. -1 is also the cache marker in HasSignBit, so that
    ''' result is computed again on each call.
    ''' </summary>
    Private Overloads Function MinBitsForValue(ByVal dblValue As Double) As Integer
        Dim bits As Integer = -1

        For counter As Integer = 1 To 32
            If dblValue <= gExponent(counter) - 1 Then
                bits = counter
                Exit For
            End If
        Next

        Return bits
    End Function

    Public Overrides Function ToString() As String
        Return String.Format("Name: {0}" + Environment.NewLine + _
                             "UIID: {1}" + Environment.NewLine + _
                             "DataType: {2}" + Environment.NewLine, _
                             Me.FieldName, Me.UIID, Me.DataType)
    End Function

    ''' <summary>
    ''' CUShort rounds the Single to the nearest whole number, halves to even, and raises
    ''' OverflowException outside 0 to 65535.
    ''' </summary>
    Public ReadOnly Property Index() As UShort Implements IdbField.Index
        Get
            Return CUShort(Me.msngFieldIdx)
        End Get
    End Property

    ''' <summary>
    ''' Moves a record through the live vector's IReorderableVector; CastVectorToReorderableVector
    ''' gives Nothing for vNone.
    ''' </summary>
    Public Sub MoveRecordDown(ByVal recordNumber As Integer) Implements IdbField.MoveRecordDown
        Dim reorderableVector As IReorderableVector = CastVectorToReorderableVector()

        reorderableVector.MoveDown(recordNumber)
    End Sub

    Public Sub MoveRecordUp(ByVal recordNumber As Integer) Implements IdbField.MoveRecordUp
        Dim reorderableVector As IReorderableVector = CastVectorToReorderableVector()

        reorderableVector.MoveUp(recordNumber)
    End Sub

    ''' <summary>
    ''' Each Temp vector is returned as IReorderableVector, so only the working records move and the
    ''' Shadow vectors stay as they are.
    ''' </summary>
    Friend Function CastVectorToReorderableVector() As IReorderableVector
        Select Case mVType
            Case VType.VTDouble
                Return mvdTemp
            Case VType.vDblList
                Return mvvdTemp
            Case VType.VTLong
                Return mvlTemp
            Case VType.vNumList
                Return mvvlTemp
            Case VType.vchar
                Return mvsTemp
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Calls SwapValues on the long vector, then rebuilds the tracker lists from scratch: used
    ''' becomes this field's record values, and available becomes Min to Max without them. Example:
    ''' Min 1, Max 4 and records 3 and 1 give used 3, 1 and available 2, 4. Non-long fields raise
    ''' InvalidOperationException.
    ''' </summary>
    Public Overloads Sub SwapValuesLong(ByVal firstValue As Integer, ByVal secondValue As Integer) Implements IdbField.SwapValuesLong

        If mVType <> VType.VTLong Then
            Throw New InvalidOperationException()
        End If

        If mvlTemp IsNot Nothing Then

            mvlTemp.SwapValues(firstValue, secondValue)
            If mAvailableIDTrackerIDs IsNot Nothing Then
                mUsedIDTrackerIDs.Clear()
                mUsedIDTrackerIDs.AddRange(mvlTemp)

                mAvailableIDTrackerIDs.Clear()
                mAvailableIDTrackerIDs.AddRange(Enumerable.Range(CInt(mdblMin), CInt(mdblMax - mdblMin) + 1).Except(mUsedIDTrackerIDs.AsEnumerable()))
            End If
        End If
    End Sub

    ''' <summary>
    ''' String version of SwapValuesLong; no tracker lists are involved.
    ''' </summary>
    Public Overloads Sub SwapValuesString(ByVal firstValue As String, ByVal secondValue As String) Implements IdbField.SwapValuesString

        If mVType <> VType.vchar Then
            Throw New InvalidOperationException()
        End If

        If mvsTemp IsNot Nothing Then
            mvsTemp.SwapValues(firstValue, secondValue)
        End If
    End Sub


    ''' <summary>
    ''' Copies working records into a field of the same vector kind; a different kind returns False
    ''' without copying. Long records go through SetDestinationValues, which may rescale or refuse
    ''' them; the other kinds copy directly and return True.
    ''' </summary>
    Public Function CopyToField(ByVal objDestField As clsDbField) As Boolean
        If VectorType <> objDestField.VectorType Then
            Return False
        End If

        Select Case VectorType
            Case VType.VTLong
                Return SetDestinationValues(objDestField)
            Case VType.vchar
                mvsTemp.CopyTo(objDestField.mvsTemp)
            Case VType.vNumList
                mvvlTemp.CopyTo(objDestField.mvvlTemp)
            Case VType.VTDouble
                mvdTemp.CopyTo(objDestField.mvdTemp)
            Case VType.vDblList
                mvvdTemp.CopyTo(objDestField.mvvdTemp)
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Copies long records into destinationField, rescaling them by the two steps. With equal steps
    ''' and equal angle flags (DataType other than 15) the vector is copied as is. Otherwise each
    ''' value is multiplied by the source step when the source counts as angle, must divide evenly
    ''' by the destination step, and is divided by it when the destination counts as angle. Example:
    ''' source step 5 and value 3 give 15, and destination step 3 stores 5.
    ''' </summary>
    Private Function SetDestinationValues(ByVal destinationField As clsDbField) As Boolean
        Dim sourceStep As Integer = CInt([Step])
        Dim destinationStep As Integer = CInt(destinationField.Step)
        Dim sourceIsAngle As Boolean = DataType <> 15
        Dim destinationIsAngle As Boolean = destinationField.DataType <> 15

        If sourceStep = destinationStep AndAlso sourceIsAngle = destinationIsAngle Then
            mvlTemp.CopyTo(destinationField.mvlTemp)
            Return True
        End If

        ' Integer Mod by zero raises DivideByZeroException, so a step of 0 counts as 1.
        If sourceStep = 0 Then
            sourceStep = 1
        End If

        If destinationStep = 0 Then
            destinationStep = 1
        End If

        For Each recordNumber As Integer In RecordNumbers
            Dim sourceValue As Integer = ValueLong(recordNumber)
            If sourceIsAngle Then
                sourceValue *= sourceStep
            End If

            ' One value that does not divide evenly, such as 15 with destination step 4, empties
            ' the destination and returns False, so none of this pass's values stay behind.
            If sourceValue Mod destinationStep <> 0 Then
                destinationField.mvlTemp.Empty()
                Return False
            End If

            Dim destinationValue As Integer = sourceValue
            If destinationIsAngle Then
                ' The Mod test above makes this division exact, so CInt does no rounding.
                destinationValue = CInt(destinationValue / destinationStep)
            End If

            destinationField.mvlTemp.Add(destinationValue)
        Next

        Return True
    End Function
End Class

End Namespace
