Option Strict On

Module modCommonGlobals

    ''' <summary>
    ''' Checks if the tier is a programming tier.
    ''' </summary>
    ''' <exception cref="ArgumentException">Raised when tier is not recognised.</exception>
    Public Function IsProgTier(tierName As String) As Boolean

        ' Names must match one of these entries exactly. Anything else throws, so a new tier has
        ' to be added to every list in this module.
        Select Case tierName
            Case "TPA", "TMA STD", "TMA HP", "TMA TB", "TMA HP TB", "TMB", "TPD", "TMB HP", "TMB TB"
                Return False
            Case "TM8100", "TM8200", "TM9300", "TP9300", "TB7100 Rx", "TB7100 Tx", _
            "TM9000", "TP9000", "TM9400", "TP9400", "TM9480", "TP9480"
                Return True
            Case Else
                Throw New ArgumentException(TerminalSupportSoftwareResources.NotTranslated.Exception_ValueNotRecognised, "tierName")
        End Select

    End Function

    ''' <summary>
    ''' Checks if the tier is a Mobile product. In theory, should be a boolean or any tier is considered either mobile or portable
    ''' </summary>
    ''' <exception cref="ArgumentException">Raised when tier is not recognised.</exception>
    Public Function IsMobileTier(tierName As String) As Boolean

        ' Unlisted names, including some that IsProgTier accepts, throw here rather than being
        ' treated as portable.
        Select Case tierName
            Case "TPA", "TPD", "TP9300", "TP9000", "TP9300", "TP9400", "TP9480"
                Return False
            Case "TMA STD", "TMA HP", "TMA TB", "TMA HP TB", "TMB", "TMB HP", "TMB TB", _
            "TM8200", "TM9000", "TM9300", "TM9400", "TM9480"
                Return True
            Case Else
                Throw New ArgumentException(TerminalSupportSoftwareResources.NotTranslated.Exception_ValueNotRecognised, "tierName")
        End Select

    End Function

    ''' <summary>
    ''' Checks if the tier is a Portable product. In theory, should be a boolean or any tier is considered either mobile or portable
    ''' </summary>
    ''' <exception cref="ArgumentException">Raised when tier is not recognised.</exception>
    Public Function IsPortableTier(tierName As String) As Boolean

        ' Portable is defined purely as not mobile, so the list in IsMobileTier decides both
        ' results, and unknown names still throw.
        Return Not IsMobileTier(tierName)

    End Function

    ''' <summary>
    ''' Checks if it is a tier with APCO P25 capabilities, either phase 1 or 2.
    ''' </summary>
    ''' <exception cref="ArgumentException">Raised when tier is not recognised.</exception>
    Public Function IsApcoProgTier(tierName As String) As Boolean

        Select Case tierName
            Case "TPD", "TMA STD", "TMA HP", "TPA", "TMA TB", "TMA HP TB", "TMB", "TMB HP", "TMB TB", _
            "TP9300", "TM8100", "TM8200", "TM9300"
                Return False
            ' True for both phases. IsApcoPhase1Tier and IsApcoPhase2Tier split exactly this set
            ' between them, so the three lists must change together.
            Case "TM9000", "TP9000", "TM9400", "TP9400", "TM9480", "TP9480"
                Return True
            Case Else
                Throw New ArgumentException(TerminalSupportSoftwareResources.NotTranslated.Exception_ValueNotRecognised, "tierName")
        End Select

    End Function

    ''' <summary>
    ''' Checks if the tier is only Phase 1 APCO capable - A subset of what IsApcoProgTier returns
    ''' </summary>
    ''' <exception cref="ArgumentException">Raised when tier is not recognised.</exception>
    Public Function IsApcoPhase1Tier(tierName As String) As Boolean

        Select Case tierName
            Case "TPD", "TMA STD", "TMA HP", "TPA", "TMA TB", "TMA HP TB", "TMB", "TMB HP", "TMB TB", _
            "TP9300", "TM8100", "TM8200", "TM9300", "TM9400", "TP9400", "TM9480", "TP9480"
                Return False
            Case "TM9000", "TP9000"
                Return True
            Case Else
                Throw New ArgumentException(TerminalSupportSoftwareResources.NotTranslated.Exception_ValueNotRecognised, "tierName")
        End Select

    End Function
    ''' <summary>
    ''' Checks if the tier supports APCO P25 Phase II capabilities
    ''' </summary>
    Public Function IsApcoPhase2Tier(tierName As String) As Boolean
        Select Case tierName
            Case "TPD", "TMA STD", "TMA HP", "TPA", "TMA TB", "TMA HP TB", "TMB", "TMB HP", "TMB TB", _
"TP9300", "TM8100", "TM8200", "TM9300", "TM9000", "TP9000"
                Return False
            Case "TM9400", "TP9400", "TM9480", "TP9480"
                Return True
            Case Else
                Throw New ArgumentException(TerminalSupportSoftwareResources.NotTranslated.Exception_ValueNotRecognised, "tierName")
        End Select
    End Function

    ''' <summary>
    ''' Checks if the tier includes DMR
    ''' </summary>
    Public Function IsDMRTier(tierName As String) As Boolean
        Select Case tierName
            Case "TPD", "TMA STD", "TMA HP", "TPA", "TMA TB", "TMA HP TB", "TMB", "TMB HP", "TMB TB", "TM8200", "TM9000", "TP9000", "TM9400", "TP9400"
                Return False
            ' A tier can belong to several capability sets; TM9480 and TP9480 are DMR here and
            ' APCO Phase 2 above.
            Case "TM9300", "TP9300", "TM9480", "TP9480"
                Return True
            Case Else
                Throw New ArgumentException(TerminalSupportSoftwareResources.NotTranslated.Exception_ValueNotRecognised, "tierName")
        End Select
    End Function

    ''' <summary>
    ''' Checks if the product contains a programming tier.
    ''' </summary>
    ''' <exception cref="ArgumentException">Raised when project is not recognised.</exception>
    Public Function IsProgProduct(productName As String) As Boolean

        ' Takes product names, not tier names. "Tx9400", "Tx9480", "CmdLineAll" and "CommonCal"
        ' appear only here.
        Select Case productName
            Case "TM8100", "TM8200", "TM9300", "TM9000", "Tx9400", "Tx9480", "CmdLineAll"
                Return True
            Case "CommonCal"
                Return False
            Case Else
                Throw New ArgumentException(TerminalSupportSoftwareResources.NotTranslated.Exception_ValueNotRecognised, "productName")
        End Select

    End Function

    ''' <overloads>Converts a string containing a numeric value BY VALUE (not character) into a string containing a hexadecimal value.</overloads>
    ''' <summary>
    ''' Converts a string containing a numeric value BY VALUE (not character) into a string containing a hexadecimal value.
    ''' </summary>
    ''' <param name="num">Decimal number to convert to hexadecimal.</param>
    ''' <param name="pad">If set to true then the hex value will be padded to an even number of digits.</param>
    ''' <returns>Hexadecimal string.</returns>
    ''' <remarks>If you are converting a number originally written as a string, it is best to use <see cref="ConvertNumericToHex(String,Boolean)"/> instead.</remarks>
    Public Function ConvertNumericToHex(num As Double, Optional pad As Boolean = True) As String
        ' Goes through the string overload so all three overloads share one conversion. The text
        ' form follows the current culture.
        Return ConvertNumericToHex(num.ToString, pad)
    End Function

    ''' <summary>
    ''' Converts a string containing a numeric value BY VALUE (not character) into a string containing a hexadecimal value.
    ''' </summary>
    ''' <param name="num">Decimal number to convert to hexadecimal.</param>
    ''' <param name="pad">If set to true then the hex value will be padded to an even number of digits.</param>
    ''' <returns>Hexadecimal string.</returns>
    ''' <remarks>If you are converting a number originally written as a string, it is best to use <see cref="ConvertNumericToHex(String,Boolean)"/> instead.</remarks>
    Public Function ConvertNumericToHex(num As Integer, Optional pad As Boolean = True) As String
        Return ConvertNumericToHex(num.ToString, pad)
    End Function

    ''' <summary>
    ''' Converts a numeric string to a hexadecimal string.
    ''' </summary>
    ''' <param name="strNum">Numeric string to convert to hexadecimal.</param>
    ''' <param name="pad">If set to true then the hex value will be padded to an even number of digits.</param>
    ''' <returns>Hexadecimal string.</returns>
    Public Function ConvertNumericToHex(strNum As String, Optional pad As Boolean = True) As String
        Dim strHex As String = String.Empty

        'Added to handle blank fields
        If strNum.Length = 0 Then
            'Blank field
            strHex = "0"
        Else
            ' Hex reads the string as a number, not as character codes, so "10" gives "A".
            strHex = RTrim(Hex(strNum))
        End If

        ' With padding on, 10 gives "A" then "0A", 255 stays "FF", 256 gives "100" then "0100",
        ' and blank input gives "00".
        If pad AndAlso (strHex.Length Mod 2) = 1 Then
            'Pad hexadecimals to byte (2 digit) boundaries.
            strHex = "0" & strHex
        End If

        Return strHex
    End Function

    ''' <summary>
    ''' Converts a string (containing a hex value) to the decimal value it represents
    ''' </summary>
    ''' <returns>Decimal value that the hex converts to or "0" if blank</returns>
    Public Function ConvertHexToNumeric(strHex As String) As String
        Return ConvertHexToNumericInteger(strHex).ToString
    End Function

    ''' <summary>
    ''' Converts a string (containing a hex value) to the decimal value it represents
    ''' </summary>
    ''' <returns>0 if blank</returns>
    Public Function ConvertHexToNumericInteger(strHex As String) As Integer

        ' Whitespace-only input counts as blank and gives 0, as does null.
        If String.IsNullOrWhiteSpace(strHex) Then
            Return 0
        Else
            ' Reads up to eight digits. "FFFFFFFF" gives -1 because the top bit is the sign;
            ' longer values overflow and non-hex characters throw.
            Return Convert.ToInt32(strHex, 16)
        End If

    End Function

    ''' <summary>
    ''' Analyses a string according to the format specified in strFormat, counting the longest occurrence of like characters.
    ''' </summary>
    ''' <param name="strText">Text to analyse.</param>
    ''' <param name="strFormat">Format specification.</param>
    ''' <param name="burstCount">Array to store the number of bursts found.</param>
    ''' <param name="burstLenMax">Array to store the longest burst found.</param>
    ''' <param name="burstPosMax">Array to store the longest burst's position.</param>
    ''' <remarks>In specifying a format, the contents of strFormat determine the analysis. Only those characters present will be analysed, but if a character appears after another one in the format, the longest occurrence of the latter will be calculated, *including* the longest occurrence of any earlier characters in the format immediately preceding it and following it. Characters in the format that are not present in the text are given lengths of zero.</remarks>
    Public Sub FormatCount(strText As String, strFormat As String, ByRef burstCount() As Integer, ByRef burstLenMax() As Integer, ByRef burstPosMax() As Integer)

        'VB arrays start at 0, but since we don't ever want to address cell 0, 1 will be added to the upper bound.
        ReDim burstCount(strFormat.Length)
        ' Slot 0 collects every character not found in strFormat, because InStr returns 0 for
        ' those. ReDim replaces the caller's arrays, so their previous contents are lost.
        ReDim burstLenMax(strFormat.Length)
        ReDim burstPosMax(strFormat.Length)

        Dim strLastChar As String = String.Empty
        Dim lngTextPos As Integer
        Dim strThisChar As String = String.Empty
        Dim lngBurstCount As Integer
        Dim intThisCharType As Integer
        Dim intLastCharType As Integer

        ' Empty or null text leaves every slot at 0. For text "AAB" and format "AB", burstCount
        ' ends as 0,1,1 and burstLenMax as 0,2,1.
        If Not String.IsNullOrEmpty(strText) Then
            strLastChar = String.Empty
            lngBurstCount = 0
            intLastCharType = 0
            ' Positions are 1-based, matching Mid and InStr, so a stored position of 0 means that
            ' type never occurred.
            For lngTextPos = 1 To strText.Length
                'Get the character at this position in the text.
                strThisChar = Mid(strText, lngTextPos, 1)
                'Calculate the character type of this character - this will be the
                'character's position in strFormat, returning 0 if not found.
                intThisCharType = InStr(1, strFormat, strThisChar, CompareMethod.Binary)

                ' A run ends on any change of character, not of type. Two different characters
                ' absent from strFormat therefore form separate runs, both counted in slot 0.
                If strLastChar <> strThisChar Then
                    'New character
                    ' Closes the run that just ended before the new one starts. On the first
                    ' character the count is still 0, so nothing is recorded.
                    If burstLenMax(intLastCharType) < lngBurstCount Then
                        'Found a new pattern, so replace the max count.
                        burstLenMax(intLastCharType) = lngBurstCount
                        burstPosMax(intLastCharType) = lngTextPos - lngBurstCount
                    End If
                    'Count the number of occurrences of this character in the format.
                    burstCount(intThisCharType) += 1
                    'Set the last character to the current one.
                    strLastChar = strThisChar
                    lngBurstCount = 1
                Else
                    'Continuing...
                    lngBurstCount += 1
                End If

                'Set the last character's type to the current one's.
                intLastCharType = intThisCharType
            Next lngTextPos
            'Used to store the last pattern in the string
            If burstLenMax(intLastCharType) < lngBurstCount Then
                'Found a new pattern, so replace the max count.
                burstLenMax(intLastCharType) = lngBurstCount
                burstPosMax(intLastCharType) = strText.Length + 1 - lngBurstCount
            End If
        End If

    End Sub

    ''' <summary>Convert a selected Tone value, 0 - 15, to a string for display or code generation.</summary>
    ''' <param name="Tone">The numerical tone to be converted</param>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>
    Public Function ConvertToneToString(Tone As Integer) As String
        'Combine tone values >= 16
        'Could now be done using "tone = Mid(<Tone Table Entry>, 2, 1)"

        If Tone > 15 Or Tone < 0 Then
            Err.Raise(5)
        End If

        ' Hex of 0 to 15 is always a single character, "0" to "F"; for example 10 gives "A".
        Return Hex(Tone)

    End Function

    ''' <summary>Convert a selected Tone string, "0" - "15", to a Long value for calculations.</summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>
    Public Function ConvertToneToNumber(tone As String) As Integer
        'tone table includes combined tones now, so check if another char
        If tone.Length > 1 Then
            ' Strings longer than one character are read as decimal and single characters as hex.
            ' "12" gives 12 and "C" also gives 12, but "10" gives 10.
            Return Integer.Parse(tone)
        End If
        If InStr(1, "0123456789ABCDEF", tone) = 0 Then Err.Raise(5)
        Return Convert.ToInt32(tone, 16)

    End Function

    ''' <summary>Counts the occurrences of the the character strChar in the string strString.</summary>
    ''' <remarks>Is not case sensitive.</remarks>
    Public Function CharCount(strString As String, strChar As String) As Integer

        'Function returns the number of times the
        'character in strChar occurs in the
        'string in strString.
        'Function is not case sensitive.

        CharCount = 0

        'We count from 1 to the length of strSTring.
        For lngCount As Integer = 1 To strString.Length()
            ' Text comparison makes the match case-insensitive. strChar is compared against one
            ' character at a time, so a longer or empty strChar never matches and the result is 0.
            If StrComp(Mid$(strString, lngCount, 1), strChar, CompareMethod.Text) = 0 Then
                CharCount = CharCount + 1
            End If
        Next lngCount

    End Function

    ''' <summary>Split a string into substrings from a Delimeter string</summary>
    ''' <param name="Text">String to be split (required)</param>
    ''' <param name="Delimiter">String to be Delimiter (optional)</param>
    ''' <param name="Limit">Splits to be returned (optional)</param>
    ''' <param name="CompareMethod">Comparison method (optional)</param>
    ''' <param name="TargetType">The data type to which the values are returned (preserved from the original code)</param>
    ''' <param name="LowerBound">Where the returned array will be set to start (preserved from the original code)</param>
    ''' <remarks>This function accepts the same input as the VBA Split function, with an additional optional variable for specifying the type of the values it returns.
    ''' If the value of TargetType is vbInteger, the values returned will be integers, if the value of TargetType is vbString, the values returned will be strings.
    ''' <para>If you want to return a string you do not need to specify the TargetType.</para>
    ''' </remarks>
    Public Function Split2(Text As String,
                    Optional Delimiter As String = " ",
                    Optional Limit As Integer = -1,
                    Optional ByRef CompareMethod As CompareMethod = CompareMethod.Binary,
                    Optional ByRef TargetType As VariantType = VariantType.String,
                    Optional ByRef LowerBound As Integer = 0) As Object()

        'Split the Text into substrings
        Dim strVals() As String = Split(Text, Delimiter, Limit, CompareMethod) '(split the string into String Array)

        Dim objVals As New List(Of Object)()
        'VB.NET arrays are, by default, 0 based. If you specify zero as the lower bound,
        'this is effectively irrelevant. The Split function actually ignores this value.
        If LowerBound = 1 Then
            ' Only a value of 1 adds a leading Nothing so the values start at index 1; any other
            ' LowerBound behaves as 0.
            objVals.Add(Nothing)
        End If

        'We'll only implement Integer and String
        Select Case TargetType
            Case VariantType.Integer
                For Each strVal As String In strVals
                    ' Every piece must parse as an integer. A doubled or trailing delimiter yields
                    ' an empty piece and throws; for example "1,,2" fails on the middle piece.
                    objVals.Add(Integer.Parse(strVal))
                Next
            Case VariantType.String
                'Not necessary because the Strings are already in the Object array
                objVals.AddRange(strVals)
            Case Else
                ' Only Integer and String are supported; any other TargetType throws before
                ' anything is returned.
                Throw New ArgumentOutOfRangeException(TerminalSupportSoftwareResources.NotTranslated.Exception_UnsupportedVariantType)
        End Select

        Return objVals.ToArray()
    End Function

    Public Function ConvertHexToByte(input As String) As Byte
        ' Values above FF throw an overflow; for example "7F" gives 127.
        Return Convert.ToByte(input, 16)
    End Function

#Region "Standard Excel Functions"

    ''' <summary>Returns a doouble value rounded to the number of decimals specified.</summary>
    ''' <param name="v">double value to be rounded</param>
    ''' <param name="lngDecimals">number of decimals to be rounded to</param>
    ''' <remarks>The last value rounded is kept to speed up repeated calls. As this function is called millions of times
    ''' any speed increase helps. The function is designed to return values exactly as Excel does, notably in (it is believed) correct rounding at the 15th decimal place. This
    ''' imitates the working of Excel and, it is believed, correctly rounds binary values represented in decimal that actually have a 5 in the 16th decimal place when expressed in decimal
    ''' that expression having been ignored by the binary to decimal conversion
    ''' </remarks>
    Public Function Round(v As Double, Optional lngDecimals As Integer = 0) As Double

        Static lngDecimalsLast As Integer
        Static last As Double
        Static lngDecimalPower As Double
        Static dblValueLast As Double
        Dim dblV As Double

        'initialise the multiplier static variable
        If lngDecimalPower = 0 Then lngDecimalPower = 1

        ' The cached result is shared by every caller and is reused only on an exact match of both
        ' v and lngDecimals. Any other pair recomputes it and replaces the cache.
        If dblValueLast = v And lngDecimalsLast = lngDecimals Then
            'we have an answer already
            Return last

        Else
            'we need to do a rounding calculation
            If v = 0 Then Return 0

            ' The multiplier is rebuilt only when lngDecimals changes. At start lngDecimalsLast is
            ' 0, which matches the power of 1 forced above.
            If lngDecimalsLast <> lngDecimals Then
                'we need to recalculate the multiplier value
                lngDecimalsLast = lngDecimals
                ' A negative lngDecimals gives a power below 1, so the value is rounded to tens,
                ' hundreds and so on.
                lngDecimalPower = 10 ^ lngDecimals
            End If

            If lngDecimalPower = 1 Then
                dblV = v
            Else
                dblV = v * CDec(lngDecimalPower)
            End If

            'this rounds any non-significant error introduced by exponentiation
            Round = Fix(dblV)
            ' Only the first dropped digit decides, and a tie moves away from zero: 12.5 becomes
            ' 13 and -12.5 becomes -13, while 12.45 stays 12 because 10 * 0.45 truncates to 4.
            If Math.Abs(Fix(10 * (dblV - Round))) > 4 Then Round += Math.Sign(dblV)

            If lngDecimalPower <> 1 Then
                Round = Round / lngDecimalPower
            End If

            last = Round
            ' Stored after the result is known, so the next identical call returns it. A zero
            ' input returns early and leaves the cache untouched.
            dblValueLast = v
        End If

    End Function

#End Region

#Region "Overloads for .NET 4.0"

    ''' <summary>
    ''' Splits a string into an array of substrings and returns an array containing those substrings..
    ''' </summary>
    ''' <remarks>Has .NET 4.0 style overloads. This- is because the cores in .NET 4.0 have the following
    ''' functional overload for Split:
    ''' (
    '''   ByVal expression As String,
    '''   Optional ByVal delimiter As String = " ",
    '''   Optional ByVal limit As Integer = -1,
    '''   Optional ByVal compare As CompareMethod = CompareMethod.Binary
    ''' ) As String ()
    ''' not optional limit. It had to be likely *otherwise*, the Call to Counting strings would have 
    ''' had to be  :
    '''         arrCounts = Split(strCounts2, vbCrLf, -1)
    ''' </remarks>
    Public Function SplitString(expression As String,
                                Optional delimiter As String = " ",
                                Optional ByRef limit As Integer = -1,
                                Optional compare As CompareMethod = CompareMethod.Binary) As String()
        ' Null or empty input gives a zero-length array, so a loop over the result does not run.
        If String.IsNullOrEmpty(expression) Then Return New String() {}
        Return Split(expression, delimiter, limit, compare)
    End Function

#End Region

    End Module
