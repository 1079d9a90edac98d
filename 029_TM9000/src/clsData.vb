Imports T8200
Imports Microsoft.VisualBasic
Imports XpaCore
Imports System.Linq
Imports ComVectorLib1
Imports Garteno.Utilities
Imports System.BitConverter


''' <summary>
''' Data-service checks and conversions. Every field is read at record 1, except the per-zone ICMP
''' scan.
''' </summary>
Public Class clsData
    Inherits T8200.clsData

#Region "Public Methods"
    ''' <summary>
    ''' Update the numeric destination address field from the string destination address field
    ''' </summary>
    ''' <param name="objTier">The tier being updated</param>
    Public Sub TransformDestAddressFromUI(ByVal objTier As Types.Itier)

        Dim strTemp As String = String.Empty

        With objTier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_DATA_APCO_CAI_CCDI)
            strTemp = .Fields("DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING").ValueString(1)

            'If the string destination address is set, we will programmatically set the numeric addresses field
            If String.IsNullOrEmpty(strTemp) Then
                .Fields("DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR").ValueLong(1) = 0
            Else
                ' The string must already be a decimal number within Int32 range, or Convert
                ' throws before the numeric field is written.
                .Fields("DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR").ValueLong(1) = Convert.ToInt32(strTemp, 10)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Update the destination address field based on if the numeric addresses field is set
    ''' </summary>
    ''' <param name="objTier">The tier being updated</param>
    ''' <remarks>We will look at the numeric addresses field and place that value into the string field.
    ''' This will be reflected on the UI</remarks>
    Public Sub TransformDestAddressToUI(ByVal objTier As Types.Itier)

        Dim lngTemp As Integer
        With objTier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_DATA_APCO_CAI_CCDI)
            lngTemp = .Fields("DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR").ValueLong(1)

            ' 0 shows as an empty box. Any other value shows in decimal, for example 1234 becomes
            ' "1234".
            If lngTemp = 0 Then
                .Fields("DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING").ValueString(1) = String.Empty
            Else
                .Fields("DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING").ValueString(1) = Convert.ToString(lngTemp)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Local Service Access Point for DSP Tests.
    ''' </summary>
    ''' <returns>True on valid, false on invalid.</returns>
    ''' <remarks>The value must not exceed the database maximum.</remarks>
    Public Function ValidateSAP(ByVal objTier As Types.Itier, ByVal Value As String) As Boolean
        Dim LowestSAP As String = String.Empty
        Dim HighestSAP As Integer
        Dim strMax As String = String.Empty
        Dim TmpMessage As String = String.Empty
        Dim blnIsValid As Boolean = False


        With objTier.CurrentProvider.Items(DatabaseItemNumber.DSDBM_DATA_APCO_CAI_CCDI)
            ' Minimum and maximum are shown to the user in hex, but the comparison below uses the
            ' raw numeric maximum.
            LowestSAP = ConvertNumericToHex(Convert.ToString(.Fields("DSDBM_DATA_APCO_CAI_CCDI_SAP").Min), True)
            HighestSAP = CInt(.Fields("DSDBM_DATA_APCO_CAI_CCDI_SAP").Max)
            strMax = ConvertNumericToHex(Convert.ToString(HighestSAP, 10), True)

            ' Value is hex text, for example "FF" is 255. Only the maximum is enforced here.
            If (CInt(ConvertHexToNumeric(Value)) > HighestSAP) Then
                ConvertNumericToHex(Convert.ToString(.Fields("DSDBM_DATA_APCO_CAI_CCDI_SAP").Max), True)
                TmpMessage = TerminalSupportSoftwareResources.Properties.Resources.SapMustBeAHexValueInTheRange_Tk0_To_Tk1_
                ' The two placeholders receive the hex minimum and hex maximum.
                objTier.Messenger.MsgBox(TmpMessage, MsgBoxStyle.Exclamation, New String() {LowestSAP, strMax})
                blnIsValid = False
            Else
                blnIsValid = True
            End If
        End With

        Return blnIsValid
    End Function

    ''' <summary>
    ''' Checks the destination address. An empty address is valid.
    ''' </summary>
    Public Function IsValidDestinationAddress(strDestAddress As String, objTier As Types.Itier) _
        As Boolean
        Dim blnIsValid As Boolean = False

        If String.IsNullOrEmpty(strDestAddress) Then
            blnIsValid = True
        ElseIf strDestAddress <> "0" Then
            ' CInt throws on non-numeric text. The range comes from the database limits for record
            ' 1.
            Dim lngDestAddress As Integer = CInt(strDestAddress)
            Dim lngDestAddressMinToMaxAddressIsValid As Boolean
            lngDestAddressMinToMaxAddressIsValid = objTier.Validator.Validator.ValidatingByUIID(
                "DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR", lngDestAddress, 1)
            blnIsValid = lngDestAddressMinToMaxAddressIsValid
        End If

        Return blnIsValid
    End Function


    ''' <summary>
    ''' Displays a warning if the database contains unsupported fields for this release of the software.
    ''' </summary>
    ''' <param name="messenger">Used to display the message.</param>
    ''' <param name="provider">Used to access the database items to scan.</param>
    ''' <remarks>Call this at progress bar end or immediately after open database.</remarks>
    Public Sub WarnAboutUnsupportedIcmpFields(messenger As Types.ITransMessage, provider As Types.Iprovider)
        Dim nRecordNumber As Integer

        'Find warned fields.
        Dim dbAllowGlobalIcmpField As Types.IdbField = _
            provider.Items(DatabaseItemNumber.Network).Fields("DSDBM_NETWORK_ALLOW_GLOBAL_ICMP_ECHO")
        Dim dbAllowRemoteIcmpField As Types.IdbField = _
            provider.Items(DatabaseItemNumber.Zone).Fields("DSDBM_NETWORK_ALLOW_REMOTE_ICMP_ECHO")

        'Find warned property.
        With dbAllowGlobalIcmpField
            ' The global setting has one record. Any non-default value warns once and stops, so
            ' the user sees the message at most once.
            If (.ValueLong(1) <> .DefaultValueLong) Then
                messenger.MsgBox( _
                    TerminalSupportSoftwareResources.Properties.Resources.IcmpEchoConfigurationNotSupportedInThisDatabaseVersion, MsgBoxStyle.Information _
                    )
                Exit Sub
            End If
        End With

        With dbAllowRemoteIcmpField
            ' Zone records are 1-based. The first non-default zone ends the scan.
            For nRecordNumber = 1 To .RecordCount
                If (.ValueLong(nRecordNumber) <> .DefaultValueLong) Then
                    messenger.MsgBox( _
                        TerminalSupportSoftwareResources.Properties.Resources.IcmpEchoConfigurationNotSupportedInThisDatabaseVersion, _
                        MsgBoxStyle.Information _
                    )
                    Exit Sub
                End If
            Next nRecordNumber
        End With

        'Nothing more to do.
    End Sub

#End Region
    ''' <summary>
    ''' Shadows the base member, so callers typed as T8200.clsData get the base version. Enabled
    ''' only when the stored value is exactly 1.
    ''' </summary>
    Public Overridable Shadows Function IsCcdiEnabled(provider As Types.Iprovider) As Boolean
        Dim isCcdiChecked As Boolean
        isCcdiChecked = provider.Items(DatabaseItemNumber.DSDBM_DATA_APCO_CAI_CCDI) _
            .Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong(1) = 1
        Return isCcdiChecked
    End Function
End Class
