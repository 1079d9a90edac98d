Imports XpaCore
Imports Types
Imports DorteTia.VB6Library
Imports Garteno.XpaPublicInterface

Module modData

    ''' <summary>
    ''' Copies the decode caller ID to the encode caller ID.
    ''' </summary>
    Public Sub CopyCallerIDEncode(ByRef provider As Types.Iprovider, ByRef DerivedFieldID As String, ByRef RecordNr As Integer)

        With provider

            ' The encode flag is written into the decode flag of the same record.
            .Field("9.SDMDecodeCallerIDEnabled").ValueLong(RecordNr) = .Field("9.SDMEncodeCallerIDEnabled").ValueLong(RecordNr)

        End With


    End Sub

    ''' <summary>
    ''' Converts the value from numeric to Hex
    ''' </summary>
    Public Sub GetXonXoff(ByRef provider As Types.Iprovider, ByRef DerivedFieldID As String, ByRef RecordNr As Integer)
        Dim str As String = String.Empty


        Select Case DerivedFieldID

            Case Is = "9.DataXonHex"
                ' Hex gives upper-case digits with no leading zero.
                str = Hex(provider.Field("9.DataXon").ValueLong(1))
            Case Is = "9.DataXoffHex"
                str = Hex(provider.Field("9.DataXoff").ValueLong(1))
        End Select

        ' Pads or trims to two characters. Example: 10 becomes "A", then "0A"; 256 becomes "100",
        ' then "00". An unmatched DerivedFieldID writes "0".
        str = Right("0" & str, 2)
        provider.Field(DerivedFieldID).ValueString(1) = str


    End Sub
    ''' <summary>
    ''' Converts the value from Hex to numeric
    ''' </summary>
    Public Sub SetXonXoff(ByRef provider As Types.Iprovider, ByRef DerivedFieldID As String, ByRef RecordNr As Integer)
        Dim lngValue As Integer

        ' The hex text is converted once. It is stored only when DerivedFieldID is one of the two
        ' hex fields.
        lngValue = modCommonGlobals.ConvertHexToNumericInteger(provider.Field(DerivedFieldID).ValueString(1))

        Select Case DerivedFieldID

            Case Is = "9.DataXonHex"

                provider.Field("9.DataXon").ValueLong(1) = lngValue

            Case Is = "9.DataXoffHex"
                provider.Field("9.DataXoff").ValueLong(1) = lngValue

        End Select


    End Sub

    Public Sub SetDataIdentity(ByRef provider As Types.Iprovider, ByRef DerivedFieldID As String, ByRef RecordNr As Integer)

        Dim strString As String

        strString = provider.Field(DerivedFieldID).ValueString(RecordNr)

        ' An empty entry is replaced by String6(8, 0), so the stored identity is always eight
        ' characters long.
        If strString = vbNullString Then strString = String6(8, 0) ' To make sure the string empty length is 8

        provider.Field("9.DataIdentity").ValueString(RecordNr) = strString


    End Sub


    Public Sub GetDataIdentity(ByRef provider As Types.Iprovider, ByRef DerivedFieldID As String, ByRef RecordNr As Integer)

        Dim strString As String
        strString = provider.Field("9.DataIdentity").ValueString(RecordNr)

        ' Only a value of exactly eight spaces or eight String6(8, 0) characters is shown as empty.
        ' Any other value is passed to the grid as stored.
        If strString = "        " OrElse strString = String6(8, 0) Then strString = String.Empty ' Make sure the string is for 8 chars.
        provider.Field(DerivedFieldID).ValueString(RecordNr) = strString


    End Sub


#Region "CCDI Decode"


    Public Sub GetCCDICallerID(ByRef provider As Iprovider, ByRef DerivedFieldID As String, ByRef RecordNr As Integer)

    End Sub
    Public Sub SetCCDICallerID(ByRef provider As Iprovider, ByRef DerivedFieldID As String, ByRef RecordNr As Integer)

        Dim lngValue As Integer

        ' The SDM encode flag drives both the GPS encode and decode flags on the same record
        ' number of item 69.
        lngValue = provider.Field("9.SDMEncodeCallerIDEnabled").ValueLong(RecordNr)


        provider.Field("69.GPSEncodeCallerIDEnabled").ValueLong(RecordNr) = lngValue
        provider.Field("69.GPSDecodeCallerIDEnabled").ValueLong(RecordNr) = lngValue


    End Sub
#End Region
End Module
