Imports TerminalSupportSoftwareResources

''' <summary>
''' Common globals in the TM9000 namespace.
''' </summary>
Friend Module modCommonGlobals

#Region "Product Type Identificaiton"
  ''' <summary>
  ''' Returns true (False) if tier name correspondes to a Program Radio (Portable Radio).
  ''' </summary>
  Public Function IsProgTier(ByVal tierName As String) As Boolean

    ' Any name outside both lists throws ArgumentException rather than returning False. A new tier
    ' must be added here and in every other tier function.
    Select Case tierName
      Case "TPA", "TMA STD", "TMA HP", "TMA TB", "TMA HP TB", "TMB", "TPD", "TMB HP", "TMB TB"
        Return False
        ' Returns 'True' for 'Program Radios'
      Case "TM8100", "TM8200", "TM9300", "TP9300", "TB7100 Rx", "TB7100 Tx", "TM9000", "TP9000", "TM9400", "TP9400", "TM9480", "TP9480"
        Return True
      Case Else
        Throw New ArgumentException(NotTranslated.Exception_ValueNotRecognised, "tierName")
    End Select

  End Function
  ''' <summary>
  ''' Returns true (False) if tier name correspondes to a product with a mobile transmitter.
  ''' </summary>
  Public Function IsMobileTier(ByVal tierName As String) As Boolean

    Select Case tierName
      Case "TPA", "TPD", "TP9300", "TP9000", "TP9300", "TP9400", "TP9480"
        Return False
      Case "TMA STD", "TMA HP", "TMA TB", "TMA HP TB", "TMB", "TMB HP", "TMB TB", "TM8200", "TM9000", "TM9300", "TM9400", "TM9480"
        Return True

      Case Else
        Throw New ArgumentException(NotTranslated.Exception_ValueNotRecognised, "tierName")
    End Select

  End Function
  ''' <summary>
  ''' Returns true (False) if tier name correspondes to a product with a Portable transmitter.
  ''' </summary>
  Public Function IsPortableTier(ByVal tierName As String) As Boolean

    ' This reuses IsMobileTier's lists, so names unknown there throw here too.
    Return (Not IsMobileTier(tierName))

  End Function
  ''' <summary>
  ''' Returns true (False) if tier is an Apco Prog Tier
  ''' </summary>
  ''' <param name="tierName">Name of tier product</param>
  Public Function IsApcoProgTier(ByVal tierName As String) As Boolean

    ' The True names here are exactly the union of the True names in IsApcoPhase1Tier and
    ' IsApcoPhase2Tier. Edit all three lists together.
    Select Case tierName
      Case "TPD", "TMA STD", "TMA HP", "TPA", "TMA TB", "TMA HP TB", "TMB", "TMB HP", "TMB TB", "TP9300", "TM8200", "TM9300"
        Return False
        ' Returns 'True' for 'Program Radios'
      Case "TM9000", "TP9000", "TM9400", "TP9400", "TM9480", "TP9480"
        Return True
      Case Else
        Throw New ArgumentException(NotTranslated.Exception_ValueNotRecognised, "tierName")
    End Select

  End Function
  ''' <summary>
  '''  Returns true (False) if this IS an APCO Phase 1 prog tier.
  ''' </summary>
  ''' <param name="tierName">Name of tier to test.</param>
  Public Function IsApcoPhase1Tier(ByVal tierName As String) As Boolean

    Select Case tierName
      Case "TPD", "TMA STD", "TMA HP", "TPA", "TMA TB", "TMA HP TB", "TMB", "TMB HP", "TMB TB", "TP9300", "TM8200", "TM9300", "TM9400", "TP9400", "TM9480", "TP9480"
        Return False
      Case "TM9000", "TP9000"
        Return True
      Case Else
        Throw New ArgumentException(NotTranslated.Exception_ValueNotRecognised, "tierName")
    End Select

  End Function
  ''' <summary>
  '''  Returns true (False) if this IS an APCO PHASE 2 PROG tier.
  ''' </summary>
  ''' <param name="tierName">Name of tier to test.</param>
  Public Function IsApcoPhase2Tier(ByVal tierName As String) As Boolean

    Select Case tierName
      Case "TPD", "TMA STD", "TMA HP", "TPA", "TMA TB", "TMA HP TB", "TMB", "TMB HP", "TMB TB", "TP9300", "TM8200", "TM9300", "TM9000", "TP9000"
        Return False
      Case "TM9400", "TP9400", "TM9480", "TP9480"
        Return True
      Case Else
        Throw New ArgumentException(NotTranslated.Exception_ValueNotRecognised, "tierName")
    End Select

  End Function
  ''' <summary>
  ''' Returns true (False) if tier is a DMR Tier
  ''' </summary>
  ''' <param name="tierName">Name of tier product</param>
  Public Function IsDMRTier(ByVal tierName As String) As Boolean

    Select Case tierName
      Case "TPD", "TMA STD", "TMA HP", "TPA", "TMA TB", "TMA HP TB", "TMB", "TMB HP", "TMB TB", "TM8200", "TM9000", "TP9000", "TM9400", "TP9400"
        Return False
      ' DMR does not exclude APCO: TM9480 and TP9480 also return True in IsApcoPhase2Tier.
      Case "TM9300", "TP9300", "TM9480", "TP9480"
        Return True
      Case Else
        Throw New ArgumentException(NotTranslated.Exception_ValueNotRecognised, "tierName")
    End Select

  End Function
  ''' <summary>
  ''' Returns true (False) if tier is a Prog product
  ''' </summary>
  ''' <param name="productName">Name of Product</param>
  Public Function IsProgProduct(ByVal productName As String) As Boolean

    Select Case productName
      ' These are product names, not tier names. No tier function accepts "Tx9400" or "Tx9480".
      Case "TM8100", "TM8200", "TM9300", "TM9000", "Tx9400", "Tx9480", "CmdLineAll"
        Return True
        ' Returns 'True' for 'Program Radios'
      Case "CommonCal"
        Return False
      Case Else
        Throw New ArgumentException(NotTranslated.Exception_ValueNotRecognised, "productName")
    End Select

  End Function

#End Region 'Product Type Identificaiton

#Region "String Manipulation Routines"
  ''' <summary>
  ''' Helper to convert from base 10 to hexidecimal.
  ''' </summary>
  ''' <param name="num">Base ten number.</param>
  ''' <param name="pad">Add zero padding to ensure an even number of digits.</param>
  ''' <returns></returns>
  Public Function ConvertNumericToHex(num As Double, Optional pad As Boolean = True) As String
    Return ConvertNumericToHex(num.ToString(), pad)
  End Function
  ''' <summary>
  ''' Helper to convert from base 10 to hexidecimal.
  ''' </summary>
  ''' <param name="num">Base ten number.</param>
  ''' <param name="pad">Add zero padding to ensure an even number of digits.</param>
  ''' <returns></returns>
  Public Function ConvertNumericToHex(num As Integer, Optional pad As Boolean = True) As String
    Return ConvertNumericToHex(num.ToString(), pad)
  End Function
  ''' <summary>
  ''' Helper to convert from base 10 (number as a string) to hexidecimal.
  ''' </summary>
  ''' <param name="strNum">Base ten number within a string.</param>
  ''' <param name="pad">Add zero padding to ensure an even number of digits.</param>
  ''' <returns></returns>
  Public Function ConvertNumericToHex(strNum As String, Optional pad As Boolean = True) As String
    Dim ret As String = String.Empty

    ' A Nothing strNum throws here. An empty one becomes "0", which padding turns into "00".
    ' Output is uppercase: "255" gives "FF", and "10" gives "A", which is padded to "0A".
    If (strNum.Length = 0) Then
      ' Fix hex conversion empty string crash.  hex("") raises error,  "Division by zero in Hex(0)"
      ' 20090330 - If num is empty, assume the value 0, and return "0"
      ret = "0"
    Else
      ' At this point "strNum" must have a value.
      ' 20070707 - Added the Rtrim procedure due to the Hexcomparison tool. (HOT-119)
      ret = Microsoft.VisualBasic.RTrim(Microsoft.VisualBasic.Hex(strNum))
    End If

    If pad AndAlso (ret.Length Mod 2) = 1 Then
      ' pad to even number
      ret = "0" + ret
    End If

    Return ret
  End Function
  ''' <summary>
  ''' Helper to convert from hexidecimal to base 10 (number as a string).
  ''' </summary>
  ''' <param name="strHex">Hexidecimal number within a string.</param>
  ''' <returns></returns>
  Public Function ConvertHexToNumeric(strHex As String) As String
    Return ConvertHexToNumericInteger(strHex).ToString()
  End Function
  ''' <summary>
  ''' Helper to convert from hexidecimal to base 10 (number as an int).
  ''' </summary>
  ''' <param name="strHex">Hexidecimal number within a string.</param>
  ''' <returns></returns>
  Public Function ConvertHexToNumericInteger(strHex As String) As Integer
    If String.IsNullOrWhiteSpace(strHex) Then
      ' 20090330 - if no hex, assume a value of 0
      Return 0
    End If
    ' More than 32 bits overflows, and eight digits with the top bit set come back negative, so
    ' "FFFFFFFF" gives -1. A non-hex character throws.
    Return Convert.ToInt32(strHex, 16)
  End Function


  '---------------------------------------------------------------------------------------
  ' Procedure : FormatCount
  ' Purpose   : Count how many sections in a string match given types of characters
  ' Inputs    : o  strText    Text to count format in.
  '           o  strFormat  A string made up of characters that define the format,
  '                         each character represents the type of character allowable
  '                         Same format charaters should be grouped together.
  ' Output    : o  burstCount   Count of sections for each character in "strFormat"
  '           o  burstLenMax  Longest section for each character in "strFormat"
  '           o  burstPosMax  Position in "strText" of the last section start
  '                           for each character in "strFormat"
  '---------------------------------------------------------------------------------------
  Public Sub FormatCount(ByVal strText As String, ByVal strFormat As String, ByRef burstCount() As Integer, ByRef burstLenMax() As Integer, ByRef burstPosMax() As Integer)
    Dim i As Integer ' Generic iterator
    Dim intPos As Integer ' Position of character in 'Format' string
    Dim intLength As Integer 'Count of repeated characters
    Dim intPrevPos As Integer ' Last position of character in 'Format' string
    Dim strPrevFormat As String = String.Empty ' Last character type
    Dim strChar As String = String.Empty ' Character being examined

    ' ReDim sets the upper bound, so each array has strFormat.Length + 1 slots. Index 0 collects
    ' characters not in strFormat, and index n holds the nth format character, matching InStr's
    ' 1-based result. An empty strText leaves all three arrays zeroed.
    ReDim burstCount(strFormat.Length)
    ReDim burstLenMax(strFormat.Length)
    ReDim burstPosMax(strFormat.Length)

    If Not String.IsNullOrEmpty(strText) Then
      ' Default results
      strPrevFormat = String.Empty
      intLength = 0
      intPrevPos = 0

      ' Go thru input characters
      For i = 1 To strText.Length
        ' InStr returns the first match only, so a character repeated in strFormat always maps to
        ' its first position. The binary compare keeps matching case-sensitive.
        strChar = CStr(Mid(strText, i, 1))
        ' 20110217 - 'Binary' compare to prevent unwanted delimiters. (HOT-275)
        intPos = InStr(1, strFormat, strChar, CompareMethod.Binary) ' Will be 0 if char not in delimiter options
        ' A section is a run of the same character, not of the same format type. "AAB" against
        ' "AB" gives burstCount {0,1,1}, burstLenMax {0,2,1} and burstPosMax {0,1,3}. Two
        ' different characters that are both absent from strFormat still start separate index-0
        ' sections.
        If (strPrevFormat <> strChar) Then
          ' Start of a different expected character
          burstPosMax(intPos) = i
          'store longest group of same char.          
          If (burstLenMax(intPrevPos) < intLength) Then
            burstLenMax(intPrevPos) = intLength
          End If
          ' and count it
          burstCount(intPos) += 1

          strPrevFormat = strChar
          intLength = 1
        Else
          intLength += 1
        End If
        intPrevPos = intPos
      Next i
      'store longest group of same char.          
      If (burstLenMax(intPrevPos) < intLength) Then
        burstLenMax(intPrevPos) = intLength
      End If
    End If
  End Sub


#End Region 'String Manipulation Routines

#Region "Tone String Manipulation"


  ''' <summary>
  ''' Convert tone number to string of Hex digit
  ''' </summary>
  ''' <param name="Tone">Integer value of the STRING Tone to be converted</param>
  ''' <returns>String Hex digit of the required tone.</returns>
  ''' <remarks>Tone as an string of numeric digits is to be converted into the
  ''' equivalent HEX as a string of one Hexidecimal Digit.
  ''' If the tone value is greater than 15 (Hex 'F'), then an error is raised.</remarks>
  Public Function ConvertToneToString(ByVal Tone As Integer) As String
    ' 6.03.01 25-May-2001, HOT_1778
    ' 6.03.15 - 17-Jan-2003, MSDR_1148, HOT 2586

    ' Validate the Input
    If Tone > 15 Or Tone < 0 Then 'valid Hexidecimal characters are 0-F (0-15)
      ' Values 0 to 15 give one uppercase hex digit, so 12 gives "C", which ConvertToneToNumber
      ' turns back into 12.
      Err.Raise(5)
    End If

    ' Convert to Hexidecimal and return value
    ConvertToneToString = Hex(Tone)

  End Function

  ''' <summary>
  ''' Convert string of Hex digit to Tone number
  ''' </summary>
  ''' <param name="tone">Numeric String to be converted</param>
  ''' <returns>Integer value of the tone.</returns>
  ''' <remarks>Tone as a single character hex digit (or power spectrum tone 0-99) 
  ''' is to be converted into the equivalent Numeric value.</remarks>
  Public Function ConvertToneToNumber(ByVal tone As String) As Integer
    ' Longer strings are read as decimal, not hex: "12" gives 12, as does "C", while "1F" throws.
    If tone.Length > 1 Then
      Return Integer.Parse(tone)
    End If
    ' Tone is a hex character
    ' Validate the Input
    If InStr(1, "0123456789ABCDEF", tone, CompareMethod.Binary) = 0 Then ' valid Hexidecimal digit
      ' The binary compare accepts only uppercase digits, so "c" raises error 5.
      Err.Raise(5)
    End If
    ' Get Numeric value from hexidecimal character and return it.
    Return System.Convert.ToInt32(tone, 16)
  End Function

  ''' <summary>
  ''' Count of search number of occurances in string.
  ''' </summary>
  ''' <param name="strString">String to check.</param>
  ''' <param name="strChar">Character to look for. Turns less efficient if it is a string though.</param>
  ''' <returns></returns>
  Public Function CharCount(ByVal strString As String, ByVal strChar As String) As Integer
    Dim i As Integer
    Dim intCount As Integer
    intCount = 0
    For i = 1 To strString.Length
      ' The text compare makes the count case-insensitive, so CharCount("aAb", "a") gives 2.
      If StrComp(Mid(strString, i, 1), strChar, CompareMethod.Text) = 0 Then
        intCount = intCount + 1
      End If
    Next i
    CharCount = intCount
  End Function

  ''' <summary>
  ''' Split out a string or expression into substrings.
  ''' </summary>
  ''' <param name="Text">Expression containing substrings and delimiters.</param>
  ''' <param name="Delimiter">The string to look for as a delimiter.</param>
  ''' <param name="Limit">Number of substrings returned. -1 to return all.</param>
  ''' <param name="CompareMethod">What type of comparison to use when looking for delimeters.</param>
  ''' <param name="TargetType">What type of substrings to allow.</param>
  ''' <param name="LowerBound">Lower bound for the substrings.</param>
  ''' <returns></returns>
  Public Function Split2(ByVal Text As String, Optional ByVal Delimiter As String = " ",
                         Optional ByVal Limit As Integer = -1, Optional ByRef CompareMethod As CompareMethod = Microsoft.VisualBasic.CompareMethod.Binary,
                         Optional ByRef TargetType As VariantType = VariantType.String, Optional ByRef LowerBound As Integer = 0) _
      As Object()

    ' Empty pieces are kept, so "1,,2" split on "," yields three items. In
    ' Integer mode the empty piece makes Int32.Parse throw.
    Dim split As String() = Microsoft.VisualBasic.Strings.Split(Text, Delimiter, Limit, CompareMethod)
    Dim arr As New List(Of Object)

    If LowerBound = 1 Then
      ' This placeholder shifts every substring up one slot, so the first substring sits at index
      ' 1. Any other LowerBound gives a 0-based result.
      arr.Add(Nothing)
    End If

    Select Case TargetType
      Case VariantType.Integer
        For Each item As String In split
          arr.Add(Int32.Parse(item))
        Next
      Case VariantType.String
        arr.AddRange(split)
      Case Else
        Throw New ArgumentOutOfRangeException(NotTranslated.Exception_UnsupportedVariantType)
    End Select

    Return arr.ToArray()
  End Function

#End Region 'Tone String Manipulation

#Region "Maths"

  ''' <summary>
  ''' Convert a hexidecimal byte represtented as a string into a hex byte.
  ''' </summary>
  ''' <param name="input">string to convert.</param>
  ''' <returns>converted value.</returns>
  ''' <example>ConvertHexToByte("45")</example> returns &H45
  Public Function ConvertHexToByte(ByVal input As String) As Byte
    ' "45" gives 69. Values above "FF" overflow, and non-hex characters throw.
    Return Convert.ToByte(input, 16)
  End Function

  ''' <summary>
  ''' Round a value to a set number of decimal places.
  ''' </summary>
  ''' <param name="v">Value to round.</param>
  ''' <param name="lngDecimals">Number of decimal places to round to (default 0 - integers).</param>
  ''' <returns>The rounded value.</returns>
  ''' <remarks>No idea what this function has to offer over VB's own, now out of date, version of Round.</remarks>
  Public Function Round(ByVal v As Double, Optional ByVal lngDecimals As Integer = 0) As Double
    ' Calculate a value <> 0 if 'v' is approximately a round 5
    ' Negative or positive 5, rounded down, its sign set to the sign of dblTemp (0, +1 or -1)
    Static db As Double
    ' dc, dd and de hold the last v, lngDecimals and result, and every caller shares them. A
    ' repeat call with the same v and lngDecimals returns the stored result without recomputing.
    Static dc As Double
    Static dd As Integer
    Static de As Double
    Dim f As Double, dbl As Double

    ' Initialise db
    If db = 0 Then db = 1

    ' db starts at 0 and is set to 1 above because dd also starts at 0. A first call with the
    ' default lngDecimals 0 therefore skips the recompute below, and it must already see a
    ' multiplier of 1.
    If dc = v And dd = lngDecimals Then
      f = de
    Else
      ' Save result for next time
      ' Calculate a value <> 0 if 'v' is approximately a round 5
      ' Negative or positive 5, rounded down, its sign set to the sign of dbl (0, +1 or -1)


      If v = 0 Then
        ' Shortcut for zero - save time
        Round = 0
        ' Zero returns before the cache is written, so dc and de keep the previous call's values.
        Exit Function
      End If

      ' Define mult value for next time this is called

      If dd <> lngDecimals Then
        dd = lngDecimals
        db = 10 ^ lngDecimals
      End If

      ' Round off at decimal point and 4 more decimal places

      If db = 1 Then
        ' This is the common case
        dbl = v
      Else
        dbl = v * CDec(db)
      End If

      f = Fix(dbl)
      ' Only the first digit past the scaled point decides, and ties go away from zero. Round(2.5)
      ' gives 3, Round(-2.5) gives -3 and Round(2.49) gives 2. Round(1.26, 1) scales to 12.6,
      ' keeps 12, sees a 6 and returns 1.3.
      If System.Math.Abs(Fix(10 * (dbl - f))) > 4 Then f += Math.Sign(dbl)
      ' Round off to required number of decimal places

      If db <> 1 Then f /= db
      ' Save result for next time
      de = f
      dc = v

    End If

    Round = f

  End Function

  ''' <summary>
  ''' Splits a string or expression and returns an array of substrings. Overload provided to avoid byref problem strict compiler raises.
  ''' </summary>
  ''' <param name="expression">String expression containing substrings and delimiters. If expression is a zero-length string or it is Nothing, Split returns an empty array, that is, an array with no elements and no data.</param>
  ''' <param name="delimiter">The string in expression that identifies the substring limits..</param>
  ''' <param name="Limit">Optional. Integer. The number of substrings to be returned; -1 - indicates that all substrings are returned.</param>
  ''' <param name="compare">Optional. A value indicating the type of string comparison. If omitted, the Option Compare setting determines the comparison to use. If Option Compare is not specified, Binary comparison is the default. You can specify valid LCID (LocaleID) to use locale-specific comparison rules</param>
  ''' <returns>An array of substrings.</returns>
  Public Function SplitString(expression As String, Optional delimiter As String = " ", Optional ByRef limit As Integer = -1, Optional compare As CompareMethod = CompareMethod.Binary) As String()
    ' Strings.Split returns one "" element for an empty expression. Returning zero elements here
    ' lets callers test empty and Nothing input alike with Length = 0.
    If String.IsNullOrEmpty(expression) Then
      Return New String() {}
    End If
    Return Split(expression, delimiter, limit, compare)
  End Function

#End Region 'Maths

End Module
