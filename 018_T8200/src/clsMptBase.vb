Option Strict Off
Option Explicit On

Imports System.Text
Imports XpaCore
Imports XpaCore.CommonTier.MptDmrTrunking
Imports Types
Imports Garteno.Utilities
Imports TerminalSupportSoftwareResources
Imports DorteTia.VB6Library.VB6ArrayMethods

''' <summary>
''' This class holds MPT number and IDENT conversions and copies of records between networks.
''' Several members shadow the base class versions instead of overriding them.
''' </summary>
Public Class clsMptBase
    Inherits MptDmrTrunkedNetworks

#Region "Trunking Uses Conventional Logic Tree"

    ''' <summary>
    ''' Whether trunking modcodes are active or not, HMI Panel must be in Conventional Mode.
    ''' </summary>
    ''' <param name="objTier">The tier containing the data</param>
    Public Overridable Function IsTrunkedModeAccessible(objTier As Itier) As ValidationResult

        Dim errorList As New StringBuilder
        Dim trunkedModeAccessible As Boolean = False

        ' The startup mode is read from record 1 of the main item.
        Select Case DirectCast(objTier.CurrentProvider, IPartitionReader).Items(dbi.DSDBM_ITEMS_HEAD_MAIN).Fields(dbi.DSDBM_SPECS_STARTUP_MODE).ValueLong(1)

            Case DSDBM_SPECS_STARTUP_MODE_T.DSDBM_MODE_SELECT, DSDBM_SPECS_STARTUP_MODE_T.DSDBM_MODE_LAST_USED
                errorList.AppendLine(Properties.Resources.StartupModeSetToTrunkedOrPrevious)
                trunkedModeAccessible = True
        End Select

        ' Either the select mode action or the mode change action in the choose-one-of-two mode
        ' menu is enough on its own.
        If (gobjLocalTier.MenuEdit.IsMenuActionEnabled(objTier.CurrentProvider, dbi.DSDBM_ITEMS_HEAD_MODES, DSDBM_MODES_FMODE_SELECT_MODE_IDENT, UICHWM_MENU_ACTION_IDENT.UICHWM_CHOOSE_ONE_OF_TWO, UICHWM_MENU_ACTION_IDENT.UICHWM_SELECT_MODE) OrElse _
                gobjLocalTier.MenuEdit.IsMenuActionEnabled(objTier.CurrentProvider, dbi.DSDBM_ITEMS_HEAD_MODES, DSDBM_MODES_FMODE_SELECT_MODE_IDENT, UICHWM_MENU_ACTION_IDENT.UICHWM_CHOOSE_ONE_OF_TWO, UICHWM_MENU_ACTION_IDENT.UICHWM_MODE_CHANGE)) Then
            errorList.AppendLine(Properties.Resources.ChangeModeMenuItemChecked)
            trunkedModeAccessible = True

        End If

        If gobjLocalTier.KeySettings.IsFunctionSet(objTier, UICHWM_MENU_ACTION_IDENT.UICHWM_MODE_CHANGE) Then
            errorList.AppendLine(Properties.Resources.ChangeModeAssignedToAFunctionKey)
            trunkedModeAccessible = True
        End If

        ' All three checks always run, so the text lists every way trunked mode can be reached.
        ' The result is False with empty text only when none of them applies.
        Return New ValidationResult(trunkedModeAccessible, errorList.ToString)

    End Function

#End Region

#Region "Record Copy"

    ''' <summary>
    ''' Repeat all records associated with a network (for a given network number).
    ''' </summary>
    ''' <param name="objTier">The tier containing the data.</param>
    ''' <param name="itmItem">The item that has records associated with a network.</param>
    ''' <param name="strNetworkIDField">The field containing the network ID number. Only required if repeating records to a new network.</param>
    ''' <param name="lngSrcNetworkID">The number of the network that has the records to be copied.</param>
    ''' <param name="lngNewNetworkId">The new network number for the copied records.</param>
    ''' <param name="strManualCopyThisLongField">Dependent fields that are not repeated by XP must be manually copied to the new record. i.e.
    '''                         Records are repeated with base field values 
    '''                             But: Only record link values are copied for all Dependent fields, not their values 
    '''                             Therefore: Dependent field values must be copied manually.
    ''' </param>
    Protected Sub RepeatRecordsByNetworkID(ByVal objTier As Itier, _
                                           ByVal itmItem As IDbItem, _
                                           ByVal strNetworkIDField As String, _
                                           ByVal lngSrcNetworkID As Integer, _
                                           ByVal lngNewNetworkId As Integer, _
                                           Optional ByVal strManualCopyThisLongField As String = "")

        Dim strMsg As String = String.Empty
        Dim lngSrcRecordToRepeat As Integer
        Dim lngDestRecord As Integer
        Dim lngMatchRecord As Integer
        Dim alngMatchRecords() As Integer
        Dim lngIndex As Integer
        Dim hasMatches As Boolean

        With itmItem
            ' If no record carries lngSrcNetworkID, nothing is inserted and no message is shown.
            hasMatches = .FindMatchesLong(strNetworkIDField, lngSrcNetworkID, alngMatchRecords)

            If hasMatches Then
                'Get last matched record
                lngMatchRecord = UBound6(alngMatchRecords)
                ' The loop covers only the matches found before copying began, so new copies that
                ' carry the new network number are never picked up and copied again.
                For lngIndex = LBound6(alngMatchRecords) To lngMatchRecord
                    ' Check we have enough record available on the item

                    If .RecordCount >= .MaxRecords Then
                        strMsg = Properties.Resources.UnableToRepeatAnyMore_Tk0_DueToReachingTheMaximumNumber_Tk1_AcrossAllNetworks
                        ' Placeholders Tk0 and Tk1 take the item description and its maximum
                        ' record count.
                        objTier.Messenger.MsgBox(strMsg, vbOKOnly + vbExclamation, New String() {.Description, .MaxRecords.ToString})
                        Exit For
                    End If

                    'Retrieve source record number
                    lngSrcRecordToRepeat = alngMatchRecords(lngIndex)
                    ' The copy always goes straight after the last original match. Every source
                    ' record number is at or below that position, so inserting there leaves the
                    ' source numbers captured in alngMatchRecords pointing at the same records for
                    ' the whole loop.
                    lngDestRecord = alngMatchRecords(lngMatchRecord) + 1

                    'Insert the new record
                    .InsertFrom(lngSrcRecordToRepeat, lngDestRecord)

                    'Set new network number
                    .Fields(strNetworkIDField).ValueLong(lngDestRecord) = lngNewNetworkId

                    ' Only this one dependent field has its value copied. An empty name means no
                    ' field gets a manual copy.
                    If Not String.IsNullOrEmpty(strManualCopyThisLongField) Then
                        .Fields(strManualCopyThisLongField).ValueLong(lngDestRecord) = .Fields(strManualCopyThisLongField).ValueLong(lngSrcRecordToRepeat)
                    End If
                Next lngIndex
            End If
        End With
    End Sub

#End Region

#Region "Group Number/IDENT Conversion"

    Public Function GetGroupNumFromGroupIdentBasedOnFleetHighGroupNumber(ByVal provider As Iprovider, _
                                                                         ByVal groupIdent As Integer, _
                                                                         ByVal networkRecordNumber As Integer) As Integer
        'Retrieve Group Base Ident for the current MPT Network Record
        Dim groupBaseIdentNumber As Integer = GetGroupBaseIdent(provider, networkRecordNumber)
        If groupBaseIdentNumber = NO_FLEET_IDENT Then
            Return groupBaseIdentNumber
        End If
        
        'If High Fleet Number is less than 100 the number of digits used by the Group Number
        ' (also known as Group Call Number) is two. If it is greater than or equal to 100
        ' the digits used are three. 

        If DirectCast(provider, IPartitionReader).Field(dbi.DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER).ValueLong(networkRecordNumber) < 100 Then
            Return GroupNumberTwoDigit(groupIdent, groupBaseIdentNumber)
        Else
            Return GroupNumberThreeDigit(groupIdent, groupBaseIdentNumber)
        End If

    End Function

    Public Function GetGroupNumFromGroupIdentBasedOnNumberOfDigits(ByVal provider As Iprovider, _
                                                                   ByVal groupIdent As Integer, _
                                                                   ByVal networkRecordNumber As Integer) As Integer

        'Retrieve Group Base Ident for the current MPT Network Record
        Dim groupBaseIdentNumber As Integer = GetGroupBaseIdent(provider, networkRecordNumber)
        If groupBaseIdentNumber = NO_FLEET_IDENT Then
            Return groupBaseIdentNumber
        End If

        Dim fieldNumDigits As IdbField = DirectCast(provider, IPartitionReader).Items(dbi.DSDBM_ITEMS_HEAD_MPT_FLEET).Fields(dbi.DSDBM_MPT_GROUP_NUMBER_DIGITS)
        ' Option Strict Off lets the Long field value be assigned directly to the enum.
        Dim fleetNumDigits As dsdbm_fleetNumberDigits_t = fieldNumDigits.ValueLong(networkRecordNumber)

        ' This converts through the digits field stored on the fleet record.
        Return Me.GetGroupNumFromGroupIdentBasedOnNumberOfDigits(groupIdent, groupBaseIdentNumber, fleetNumDigits)
    End Function

    ''' <summary>
    ''' Given a group IDENT1327, calculate the group number at this site using the group base IDENT
    ''' and the number of digits used by the group number.
    ''' </summary>
    ''' <param name="groupIdent">IDENT1327 of a group</param>
    ''' <param name="groupBaseIdentNumber"> the value of the DSDBM_MPT_FLEET_GROUP_NUMBER field in the active MPT record</param>
    ''' <param name="numDigits">the value taken from the DSDBM_MPT_GROUP_NUMBER_DIGITS field in the active MPT record</param>
    ''' <remarks>If numDigits == 0 (use two-digit group number) then convert to two digits
    ''' otherwise convert to three digits.
    ''' </remarks>
    ''' <returns>Corresponding group number</returns>
    Public Function GetGroupNumFromGroupIdentBasedOnNumberOfDigits(ByVal groupIdent As Integer, _
                                                                   ByVal groupBaseIdentNumber As Integer, _
                                                                   ByVal numDigits As dsdbm_fleetNumberDigits_t) As Integer
        ' Any value other than TWO, including an unset one, is treated as three digits.
        If numDigits = dsdbm_fleetNumberDigits_t.DSDBM_FLEET_NUMBER_DIGITS_TWO Then
            Return GroupNumberTwoDigit(groupIdent, groupBaseIdentNumber)
        Else
            Return GroupNumberThreeDigit(groupIdent, groupBaseIdentNumber)
        End If

    End Function
#End Region

#Region "Individual Number/IDENT Conversion"

    Public Function GetIndividualNumFromMPT1327IdentBasedOnNumberOfDigits(ByVal provider As Iprovider, _
                                                                          ByVal ident As Integer, _
                                                                          ByVal networkRecordNumber As Integer) As Integer

        'Return 0 if the individual identifer is not set as per decode in TsAcF.c FleetIndivToUnit().
        If ident = 0 Then Return 0

        Dim baseIdent As Integer
        baseIdent = DirectCast(provider, IPartitionReader).Items(dbi.DSDBM_ITEMS_HEAD_MPT_FLEET).Fields(dbi.DSDBM_MPT_FLEET_INDIVIDUAL_BASE_IDENT).ValueLong(networkRecordNumber)
        Dim fieldNumDigits As IdbField = DirectCast(provider, IPartitionReader).Items(dbi.DSDBM_ITEMS_HEAD_MPT_FLEET).Fields(dbi.DSDBM_MPT_INDIVIDUAL_NUMBER_DIGITS)

        Dim fleetNumDigits As dsdbm_fleetNumberDigits_t = fieldNumDigits.ValueLong(networkRecordNumber)

        Return GetIndividualNumFromMPT1327IdentBasedOnNumberOfDigits(ident, baseIdent, fleetNumDigits)

    End Function

    Public Function GetIndividualNumFromMPT1327IdentBasedOnNumberOfDigits(ByVal ident As Integer, _
                                                                          ByVal baseIdent As Integer, _
                                                                          ByVal numDigits As dsdbm_fleetNumberDigits_t) As Integer

        If numDigits = dsdbm_fleetNumberDigits_t.DSDBM_FLEET_NUMBER_DIGITS_TWO Then
            ' Both values must fit in a Short, because the conversion to Short fails outside that
            ' range. For example, an ident 7 above the base gives 27 with two digits and 207 with
            ' three.
            Return UnitNumberTwoDigit(CShort(ident), CShort(baseIdent))
        Else
            Return UnitNumberThreeDigit(CShort(ident), CShort(baseIdent))
        End If

    End Function

#End Region

#Region "AbstractMPTNumberingSpace"

    ''' <summary>
    ''' Shadows hides the base class member of the same name, so a call through a
    ''' MptDmrTrunkedNetworks reference does not reach this version.
    ''' </summary>
    Public Shadows Function UnitNumberTwoDigit(ByVal individualIDENT1327 As Integer, ByVal individualBaseIdent As Integer) As Integer
        Return individualIDENT1327 - individualBaseIdent + 20
    End Function

    Public Shadows Function UnitNumberThreeDigit(ByVal individualIDENT1327 As Integer, ByVal individualBaseIdent As Integer) As Integer
        Return individualIDENT1327 - individualBaseIdent + 200
    End Function

    ''' <summary>
    ''' For a network with the given record number, get the GroupBaseIdent (base for converting
    ''' group numbers to IDENTs)
    ''' </summary>
    ''' <param name="provider">provider for active partition.</param>
    ''' <param name="networkRecordNumber">Record in DSDBM_MPT_FLEET for which GBI is needed</param>
    ''' <returns>Group Base Ident for theK1.5 Group Number</returns>
    ''' <remarks>This is the value present in the XP DSDBM_MPT_FLEET_GROUP_NUMBER 
    ''' field for DMR networks. This field stored the k1.5 value entered by the user and then,
    ''' when displayed, the value is automatically converted from a K1.5 number to a a K1.5 Group Base Ident,
    ''' or GBI, and displayed as the converted value in the XP background. 
    ''' i.e. When the user enters 38 the value held in XP as DSDBM_MPT_FLEET_GROUP_NUMBER is automatically 
    ''' converted to 38190, which is the group base ident (GBI) for k1.5 number "38" '
    ''' </remarks>
    Public Function GetGroupBaseIdent(ByVal provider As Iprovider, ByVal networkRecordNumber As Integer) As Integer
        Dim groupNumber As Integer = DirectCast(provider, IPartitionReader).Items(dbi.DSDBM_ITEMS_HEAD_MPT_FLEET).Fields(dbi.DSDBM_MPT_FLEET_GROUP_NUMBER).ValueLong(networkRecordNumber)
        ' The NO_FLEET_IDENT marker is passed back unchanged instead of being converted, so
        ' callers can tell that no fleet group number is set.
        If groupNumber = NO_FLEET_IDENT Then
            Return groupNumber
        End If
        Return GroupBaseIdent(groupNumber)
    End Function

    ''' <summary>
    ''' Calculate a two-digit group number given a group IDENT and a group base IDENT
    ''' </summary>
    Public Overloads Function GroupNumberTwoDigit(ByVal groupIDENT1327 As Short, ByVal gbi As Short) As Short
        ' The offset from the GBI is added to 90. For example, an ident 5 above the GBI gives
        ' group 95. Both arguments are Short, so Integer values passed in must fit that range.
        Return (groupIDENT1327 - gbi) + 90

    End Function

    ''' <summary>
    ''' Calculate a three-digit group number given a group IDENT and a group base IDENT
    ''' </summary>
    Public Overloads Function GroupNumberThreeDigit(ByVal groupIDENT1327 As Short, ByVal gbi As Short) As Short
        ' The same offset is added to 900, so an ident 5 above the GBI gives group 905.
        Return (groupIDENT1327 - gbi) + 900
    End Function

    Public Function GetIdentFromGroupNumber(ByVal provider As Iprovider, _
                                            ByVal groupNumber As Integer,
                                            ByVal mptRecordNumber As Integer) As Integer


        Dim groupBaseIdent As Integer
        Dim fleetGroupNumber As Integer
        Dim fields As IdbItem
        fields = DirectCast(provider, IPartitionReader).Items(dbi.DSDBM_ITEMS_HEAD_MPT_FLEET)

        fleetGroupNumber = fields.Fields(dbi.DSDBM_MPT_FLEET_GROUP_NUMBER).ValueLong(mptRecordNumber)
        ' The stored field value is converted directly here, without checking it against
        ' NO_FLEET_IDENT.
        groupBaseIdent = Me.GroupBaseIdent(fleetGroupNumber)

        Return IDENTfromGNandGBI(groupNumber, groupBaseIdent)

    End Function

    ''' <summary>
    ''' Given a unit number and the DSDBM_fleet_individual_base_ident value for the
    ''' MPT record corresponding to the selected network number,
    ''' calculate the corresponding individual IDENT 1327.
    ''' </summary>
    Public Function GetIdentFromIndividualNumber(ByVal provider As Iprovider, ByVal individualNumber As Integer, _
                                                 ByVal networkRecordNumber As Integer) As Integer
        Dim fields As IdbItem
        fields = DirectCast(provider, IPartitionReader).Items(dbi.DSDBM_ITEMS_HEAD_MPT_FLEET)

        Dim fleetIndivNumber As Integer = fields.Fields(dbi.DSDBM_MPT_FLEET_INDIVIDUAL_NUM).ValueLong(networkRecordNumber)
        ' The IBI is derived from the fleet individual number field. The reverse conversion above
        ' reads the stored individual base ident field instead.
        Dim intIBI As Integer = IndividualBaseIdent(fleetIndivNumber)

        Return IDENTfromUNandIBI(individualNumber, intIBI)

    End Function


    ''' <summary>
    ''' Determine the number prefix for Individual Numbers
    ''' </summary>
    ''' <param name="intPFIX1327">Prefix for DMR Networks</param>
    ''' <remarks>Used for both 1.5k and 2.5k networks. K1.5 individual numbers have 3 digits,
    ''' while the K2.5 numbers have 8.
    ''' </remarks>
    Public Shadows Function NumberPrefix1343(ByVal intPFIX1327 As Integer) As Integer
        ' The prefix is offset by 200, so prefix 0 gives 200.
        Return (intPFIX1327 + 200)

    End Function

#End Region

#Region "Obsolete"

    'All functions are obsolete and can not be used with 1.5 K or 2.5 K networks
    <Obsolete()> _
    Public Function FleetNumber(ByVal intBaseIdent As Integer) As Integer
        ' The division is floating point, and CInt rounds halves to the even number. A base of
        ' 4001 gives 4000.5 + 2000 = 4000.5 before rounding, which becomes 4000. A base of 4003
        ' gives 4001.5, which becomes 4002.
        Return CInt(intBaseIdent / 2 + 2000)
    End Function

    <Obsolete()> _
    Public Function FleetIndividualNumber(ByVal intIBI As Integer) As Integer
        Return Me.FleetNumber(intIBI)
    End Function

    <Obsolete()> _
    Public Function FleetGroupNumber(ByVal intGBI As Integer) As Integer
        Return Me.FleetNumber(intGBI)
    End Function

#End Region

End Class
