Imports DorteTia.VB6Library.VB6Methods
Imports DorteTia.VB6Library.VB6ArrayMethods

''' <summary>
''' Works out ANN fleet sizes from the fleet structure, validates lead, prefix, unit and group IDs
''' against them, and converts between ANN numbers and MPT1327 idents.
''' </summary>
Public Class clsANN

    ' The ANN Fleet Size can be one of these Fleet Sizes.
    Friend Const cFLEET_SIZE_LARGE As String = "LARGE"
    Friend Const cFLEET_SIZE_SMALL As String = "SMALL"
    Friend Const cFLEET_SIZE_MINI As String = "MINI"
    ' These constants are the minimum and maximum allowed values for the ANN Prefix range.
    Const cPREFIX_MEDIUM_MIN As Short = 0
    ''' <summary>
    ''' ValidateANNPrefix picks these pairs by numbering model: 1 for MEDIUM, 2 for LARGE, and 3 for
    ''' EXTLARGE.
    ''' </summary>
    Const cPREFIX_MEDIUM_MAX As Short = 9

    Const cPREFIX_LARGE_MIN As Short = 0
    Const cPREFIX_LARGE_MAX As Short = 99

    Const cPREFIX_EXTLARGE_MIN As Short = 0
    Const cPREFIX_EXTLARGE_MAX As Short = 127

    ' These constants are the boundaries of uiid for each of the available ANN fleet sizes.
    Const cUNIT_ID_LARGE_FLEET_LOWER_BOUND As Short = 200
    ''' <summary>
    ''' A large fleet's 800-ident block holds unit IDs 200 to 899 at remainders 0 to 699 and group
    ''' IDs 900 to 998 at 700 to 798. The ident conversions depend on this layout.
    ''' </summary>
    Const cUNIT_ID_LARGE_FLEET_UPPER_BOUND As Short = 899

    Const cUNIT_ID_SMALL_FLEET_LOWER_BOUND As Short = 20
    Const cUNIT_ID_SMALL_FLEET_UPPER_BOUND As Short = 89

    ''' <summary>
    ''' Mini unit IDs 20 to 41 give 22 IDs per lead, which is the step the mini ident conversions
    ''' use.
    ''' </summary>
    Const cUNIT_ID_MINI_FLEET_LOWER_BOUND As Short = 20
    Const cUNIT_ID_MINI_FLEET_UPPER_BOUND As Short = 41

    ' These constants are the boundaries of group ids for each of the available ANN fleet sizes.
    Const cGROUP_ID_LARGE_FLEET_LOWER_BOUND As Short = 900
    Const cGROUP_ID_LARGE_FLEET_UPPER_BOUND As Short = 998

    ''' <summary>
    ''' A small fleet's 80-ident block holds unit IDs 20 to 89 at remainders 0 to 69 and group IDs
    ''' 90 to 99 at 70 to 79.
    ''' </summary>
    Const cGROUP_ID_SMALL_FLEET_LOWER_BOUND As Short = 90
    Const cGROUP_ID_SMALL_FLEET_UPPER_BOUND As Short = 99

    ''' <summary>
    ''' Mini group IDs 90 to 93 give 4 per lead, which is the step the mini group conversions use.
    ''' </summary>
    Const cGROUP_ID_MINI_FLEET_LOWER_BOUND As Short = 90
    Const cGROUP_ID_MINI_FLEET_UPPER_BOUND As Integer = 93

    ''' <summary>
    ''' Stores the fleet size, which is empty on failure after a message box, and returns True only
    ''' when a size was found.
    ''' </summary>
    Public Overridable Function ReturnFleetSizeByFleet(ByVal objTier As Types.Itier, _
                                                       ByRef strFleetSize As String, _
                                                       ByVal objFleetStructure As Types.IdbItem, _
                                                       ByVal lngMPTNetworkRec As Integer, _
                                                       ByVal lngANNFleet As Integer, _
                                                       ByVal lngANNPrefix As Integer) As Boolean
        strFleetSize = ReturnFleetSizeByFleet(objTier, objFleetStructure, lngMPTNetworkRec, lngANNFleet, lngANNPrefix)
        Return Not String.IsNullOrEmpty(strFleetSize)
    End Function

    ''' <summary>
    ''' Shows the failure text in a message box and returns an empty string, so callers test for
    ''' empty rather than catch anything.
    ''' </summary>
    Public Overridable Function ReturnFleetSizeByFleet(ByVal objTier As Types.Itier, _
                                                               ByVal objFleetStructure As Types.IdbItem, _
                                                               ByVal lngMPTNetworkRec As Integer, _
                                                               ByVal lngANNFleet As Integer, _
                                                               ByVal lngANNPrefix As Integer) As String

        Dim result = ReturnFleetSizeByFleet(objTier.CurrentProvider, objFleetStructure, lngMPTNetworkRec, lngANNFleet, lngANNPrefix)
        If Not result.Successful Then
            objTier.Messenger.MsgBox(result.ErrorMessage, MsgBoxStyle.Exclamation)
            Return String.Empty
        End If

        Return result.Result

    End Function
    ''' <summary>
    ''' Returns the <see cref="cFLEET_SIZE_LARGE"/>, <see cref="cFLEET_SIZE_SMALL"/> or <see cref="cFLEET_SIZE_MINI"/>
    ''' fleet size depending on the meaning of the supplied fleet.
    ''' The supplied prefix determines which fleet structure range is used.
    ''' Individual numbers for large fleet size starts at 200.
    ''' A mini fleet can have individual numbers as low as 20 and group numbers starting at 90
    ''' </summary>
    ''' <param name="fleetStructure">The MPT or DMR fleet structure</param>
    ''' <param name="mptNetworkRecord">The current Trunked network rec</param>
    ''' <param name="annFleet">The ANN fleet number</param>
    ''' <param name="annPrefix">The ANN prefix number</param>
    Public Overridable Function ReturnFleetSizeByFleet(ByVal provider As Types.Iprovider,
                                                              ByVal fleetStructure As Types.IdbItem,
                                                              ByVal mptNetworkRecord As Integer,
                                                              ByVal annFleet As Integer,
                                                              ByVal annPrefix As Integer) As Garteno.Utilities.ValidationResult(Of String)

        Dim lngLargeFleetLowerBound As Integer
        Dim lngMiniFleetLowerBound As Integer
        Dim strInvalidMsg As String = String.Empty

        ' The first bound is the number of large fleets from 0. The second is the count of
        ' ten-fleet blocks at the top of 0 to 99 kept for mini fleets. When no fleet structure
        ' record matches, both stay 0 and every fleet from 0 to 99 comes out SMALL.
        Call Me.GetFPPMEP(provider, lngLargeFleetLowerBound, lngMiniFleetLowerBound, fleetStructure, mptNetworkRecord, annPrefix, False)

        ' Each large fleet takes the ident space of ten small fleets (800 against 80 idents), so
        ' small fleet numbers start at ten times the large bound. For example, with bounds 3 and
        ' 2, fleets 0 to 2 are LARGE, 30 to 79 SMALL, 80 to 99 MINI, and 3 to 29 are invalid.
        If annFleet < lngLargeFleetLowerBound Then
            Return Garteno.Utilities.ValidationResult(Of String).Success(cFLEET_SIZE_LARGE)
        ElseIf annFleet >= 100 - (lngMiniFleetLowerBound) * 10 Then
            Return Garteno.Utilities.ValidationResult(Of String).Success(cFLEET_SIZE_MINI)
        ElseIf annFleet >= lngLargeFleetLowerBound * 10 Then
            Return Garteno.Utilities.ValidationResult(Of String).Success(cFLEET_SIZE_SMALL)
        Else

            ' With a bound of 10 the small range would start at 100, so the message offers only 0
            ' to 9.
            If lngLargeFleetLowerBound = 10 Then
                strInvalidMsg = TerminalSupportSoftwareResources.Properties.Resources.TheFleetPartOfAnAnnDialledSequenceMustBeAValueWithinTheRange0To9
            Else
                ' For example, with a bound of 3 this reads 0 to 2 or 30 to 99.
                strInvalidMsg = String.Format(TerminalSupportSoftwareResources.Properties.Resources.TheFleetPartOfAnAnnDialledSequenceMustBeAValueWithinTheRange_Tk0_To_Tk1_OrTheValueWithinTheRange_Tk2,
                                              "0", lngLargeFleetLowerBound - 1, lngLargeFleetLowerBound * 10, "99")
            End If
        End If
        Return Garteno.Utilities.ValidationResult(Of String).Failure(strInvalidMsg)

    End Function

    Public Function ValidateANNLead(ByVal tier As Types.Itier,
                                    ByVal strFleetSize As String,
                                    ByVal lngValue As Integer) As Boolean

        Dim result = ValidateANNLead(lngValue, strFleetSize)
        If Not result.Successful Then
            tier.Messenger.MsgBox(result.ErrorMessage, MsgBoxStyle.Exclamation)
            Return False
        End If

        Return True

    End Function
    ''' <summary>
    ''' Large and small fleets need lead 7 and mini fleets 7 to 9. Any other fleet size text,
    ''' including empty, passes.
    ''' </summary>
    Public Overridable Function ValidateANNLead(lead As Integer, fleetSize As String) As Garteno.Utilities.ValidationResult

        Select Case fleetSize

            Case cFLEET_SIZE_LARGE, cFLEET_SIZE_SMALL
                If lead <> 7 Then
                    Return Garteno.Utilities.ValidationResult.Failure(String.Format(TerminalSupportSoftwareResources.Properties.Resources.TheLeadMustBe7WhenTheFleetSizeIs_Tk0_Or_Tk1_, cFLEET_SIZE_LARGE, cFLEET_SIZE_SMALL))
                End If

            Case cFLEET_SIZE_MINI
                If (lead < 7) Or (lead > 9) Then
                    Return Garteno.Utilities.ValidationResult.Failure(String.Format(TerminalSupportSoftwareResources.Properties.Resources.TheLeadMustBeWithinTheRangeOf7To9WhenTheFleetSizeIs_Tk0_, cFLEET_SIZE_MINI))
                End If

        End Select

        Return Garteno.Utilities.ValidationResult.Success()

    End Function
    ''' <summary>
    ''' Returns the FPP and MEP values of the fleet structure record covering the prefix through the
    ''' ByRef arguments. Returns False and leaves both arguments unchanged when no record matches.
    ''' </summary>
    Public Function GetFPPMEP(provider As Types.Iprovider,
                              ByRef lngFPP As Integer,
                              ByRef lngMEP As Integer,
                              objFleetStructure As Types.IdbItem,
                              lngMPTNetworkRec As Integer,
                              lngPrefix As Integer,
                              Optional ByVal blnOffSetId As Boolean = False) As Boolean

        Dim lngTrackerID As Integer
        Dim fldTrackerId As Types.IdbField
        Dim blnFound As Boolean
        Dim recNo As Integer

        fldTrackerId = provider.Items(Items.ITEM_NO.MPT_NETWORKS).Fields("DSDBM_MPT_NETWORK_IDTRACKER")
        lngTrackerID = fldTrackerId.ValueLong(lngMPTNetworkRec)

        ' A tracker ID of -1 falls back to the network's DSDBM_MPT_NETWORKS_ID.
        If lngTrackerID = -1 Then
            fldTrackerId = provider.Items(Items.ITEM_NO.MPT_NETWORKS).Fields("DSDBM_MPT_NETWORKS_ID")
            lngTrackerID = fldTrackerId.ValueLong(lngMPTNetworkRec)
        End If

        If blnOffSetId Then
            lngTrackerID = lngTrackerID - 1
        End If

        blnFound = False

        ' DMR fleet structures only consider records of this network, while others scan every
        ' record.
        If objFleetStructure.ItemID = Items.ITEM_NO.DMR_FLEET_STRUCTURE Then

            Dim prefixRecords = From recordNumber In objFleetStructure.RecordNumbers
                                Where objFleetStructure.Fields("DSDBM_MPT_ANN_FLEET_NETWORK_ID").ValueLong(recordNumber) = lngTrackerID
                                Select recordNumber

            ' The first record whose prefix stop is at or above the prefix wins, so records must
            ' be in ascending stop order. The prefix start is never compared.
            For Each recNo In prefixRecords
                If objFleetStructure.Fields("DSDBM_MPT_ANN_PREFIX_STOP").ValueLong(recNo) >= lngPrefix Then
                    lngFPP = objFleetStructure.Fields("DSDBM_MPT_ANN_FPP").ValueLong(recNo)
                    lngMEP = objFleetStructure.Fields("DSDBM_MPT_ANN_MEP").ValueLong(recNo)
                    blnFound = True
                    Exit For
                End If
            Next

        Else

            ' Records are numbered from 1, and the count is taken from the prefix start field.
            For recNo = 1 To objFleetStructure.Fields("DSDBM_MPT_ANN_PREFIX_START").RecordCount
                If objFleetStructure.Fields("DSDBM_MPT_ANN_PREFIX_STOP").ValueLong(recNo) >= lngPrefix Then
                    lngFPP = objFleetStructure.Fields("DSDBM_MPT_ANN_FPP").ValueLong(recNo)
                    lngMEP = objFleetStructure.Fields("DSDBM_MPT_ANN_MEP").ValueLong(recNo)
                    blnFound = True
                    Exit For
                End If
            Next

        End If

        Return blnFound

    End Function

    Public Function ValidateANNPrefixValue(tier As Types.Itier, value As String) As Boolean
        Dim mptNetworkRecord = modTierSupport.gobjLocalTier.MPT.GetCurrentNetworkRecordNumber(tier.CurrentProvider)
        Return ValidateANNPrefixValue(tier, value, mptNetworkRecord)
    End Function

    Public Overridable Function ValidateANNPrefixValue(tier As Types.Itier, value As String, mptNetworkRecord As Integer) As Boolean

        Dim uiAnnPrefix As String = tier.Messenger.GetFieldLabel("DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX")

        If String.IsNullOrEmpty(value) Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Validation_TheIsTooShort, MsgBoxStyle.Exclamation, uiAnnPrefix)
            Return False
        End If

        ' CInt raises an exception for non-numeric text, because only empty text is caught above.
        Dim result = ValidateANNPrefix(tier, CInt(value), mptNetworkRecord)
        If Not result.Successful Then
            tier.Messenger.MsgBox(result.ErrorMessage, MsgBoxStyle.Exclamation)
            Return False
        End If

        Return True

    End Function

    Public Overridable Function ValidateANNPrefix(tier As Types.Itier, prefix As Integer, mptNetworkRecord As Integer) As Garteno.Utilities.ValidationResult

        Dim strInValidMsg As String
        Dim lngModel As Integer = tier.CurrentProvider.Field("DSDBM_MPT_ANN_NUMBERING_MODEL").ValueLong(mptNetworkRecord)
        Dim uiAnnPrefix As String

        uiAnnPrefix = tier.Messenger.GetFieldLabel("DSDBM_MPT_ANN_NUMBERING_MODEL")
        Dim modelText As String = tier.CurrentProvider.Field("DSDBM_MPT_ANN_NUMBERING_MODEL").GetEnumString(lngModel)
        Dim lngMaximum As Integer
        Dim lngMinimum As Integer

        ' Get value validation limits
        Select Case lngModel
            ' With numbering model 0 the prefix must be 0.
            Case 0 ' No ANN number
                If prefix <> 0 Then
                    Return Garteno.Utilities.ValidationResult.Failure(String.Format(TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_MustBe0When_Tk1_Is_Tk2_, TerminalSupportSoftwareResources.Properties.Resources.ANNPrefix, uiAnnPrefix, modelText))
                End If

                Return Garteno.Utilities.ValidationResult.Success()

            Case 1 ' 1 digit ANN number
                lngMinimum = cPREFIX_MEDIUM_MIN
                lngMaximum = cPREFIX_MEDIUM_MAX

            Case 2 ' 2 digit ANN number
                lngMinimum = cPREFIX_LARGE_MIN
                lngMaximum = cPREFIX_LARGE_MAX

            Case 3 ' 3 digit ANN number
                lngMinimum = cPREFIX_EXTLARGE_MIN
                lngMaximum = cPREFIX_EXTLARGE_MAX

        End Select

        ' Validate value
        If (prefix < lngMinimum OrElse prefix > lngMaximum) Then
            ' TkStrings.158=The {0} must be in the range {1} to {2} when {3} is {4}
            strInValidMsg = String.Format(TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_MustBeInTheRange_Tk1_To_Tk2_When_Tk3_Is_Tk4_, TerminalSupportSoftwareResources.Properties.Resources.ANNPrefix, lngMinimum, lngMaximum, uiAnnPrefix, modelText)
            ' A model outside 0 to 3 also reaches this line, since its limits stay 0 and only
            ' prefix 0 passes.
            Return Garteno.Utilities.ValidationResult.Failure(strInValidMsg)
        End If

        Return Garteno.Utilities.ValidationResult.Success()

    End Function

    Public Overridable Function ValidateANNFleet(objTier As Types.Itier,
                                                 newValue As String,
                                                 strLeadID As String,
                                                 strPrefixUIID As String,
                                                 strUnitID As String,
                                                 lngRecordNr As Integer) As Boolean

        Dim mptNetworkRecord = modTierSupport.gobjLocalTier.MPT.GetCurrentNetworkRecordNumber(objTier.CurrentProvider)
        Return ValidateANNFleet(objTier, newValue, strLeadID, strPrefixUIID, strUnitID, lngRecordNr, XpaCore.dsdbm_items_main.dsdbm_item_fleet_structure, mptNetworkRecord)

    End Function

    Public Overridable Function ValidateANNFleet(objTier As Types.Itier,
                                                 newValue As String,
                                                 strLeadID As String,
                                                 strPrefixUIID As String,
                                                 strUnitID As String,
                                                 lngRecordNr As Integer,
                                                 fleetStructure As XpaCore.dsdbm_items_main,
                                                 lngMPTNetworkRec As Integer) As Boolean

        Dim strANNFleetSize As String = String.Empty
        Dim strOnScreenMessage As String = String.Empty
        Dim currentProvider As Types.Iprovider
        Dim objANNFldUnitID As Types.IdbField
        Dim blnSuccess As Boolean = True
        Dim lngLargeMin As Integer
        Dim lngLargeMax As Integer
        Dim lngSmallMin As Integer
        Dim lngSmallMax As Integer
        Dim lngMiniMin As Integer
        Dim lngMiniMax As Integer
        Dim lngLeadID As Integer
        Dim lngPrefixID As Integer
        Dim objUnitItem As Types.IdbItem

        currentProvider = objTier.CurrentProvider

        objANNFldUnitID = currentProvider.Field(strUnitID)

        ' Only this prefix field selects unit ID bounds, and any other selects group ID bounds.
        If (strPrefixUIID = "DSDBM_MPT_ANN_PREFIX_UI") Then
            lngLargeMin = cUNIT_ID_LARGE_FLEET_LOWER_BOUND
            lngLargeMax = cUNIT_ID_LARGE_FLEET_UPPER_BOUND
            lngSmallMin = cUNIT_ID_SMALL_FLEET_LOWER_BOUND
            lngSmallMax = cUNIT_ID_SMALL_FLEET_UPPER_BOUND
            lngMiniMin = cUNIT_ID_MINI_FLEET_LOWER_BOUND
            lngMiniMax = cUNIT_ID_MINI_FLEET_UPPER_BOUND

        Else
            lngLargeMin = cGROUP_ID_LARGE_FLEET_LOWER_BOUND
            lngLargeMax = cGROUP_ID_LARGE_FLEET_UPPER_BOUND
            lngSmallMin = cGROUP_ID_SMALL_FLEET_LOWER_BOUND
            lngSmallMax = cGROUP_ID_SMALL_FLEET_UPPER_BOUND
            lngMiniMin = cGROUP_ID_MINI_FLEET_LOWER_BOUND
            lngMiniMax = cGROUP_ID_MINI_FLEET_UPPER_BOUND
        End If

        ' Val turns empty or non-numeric prefix text into 0 instead of failing.
        lngPrefixID = CInt(Val(currentProvider.Field(strPrefixUIID).ValueString(lngRecordNr)))
        lngLeadID = currentProvider.Field(strLeadID).ValueLong(lngRecordNr)

        objUnitItem = objTier.CurrentProvider.Items(fleetStructure)
        ' CInt raises an exception for non-numeric newValue. A failed lookup has already shown its
        ' message and leaves the record untouched.
        blnSuccess = Me.ReturnFleetSizeByFleet(objTier,
                                               strANNFleetSize,
                                               objUnitItem,
                                               lngMPTNetworkRec,
                                               CInt(newValue),
                                               lngPrefixID)

        If blnSuccess Then

            Select Case strANNFleetSize

                Case cFLEET_SIZE_LARGE

                    ' Large and small fleets only allow lead 7, so the lead is forced after
                    ' telling the user.
                    If lngLeadID <> 7 Then
                        ' TkStrings.252=The Lead will be set to 7 because the Fleet Size is {0}
                        strOnScreenMessage = TerminalSupportSoftwareResources.Properties.Resources.TheLeadWillBeSetTo7BecauseTheFleetSizeIs_Tk0_
                        objTier.Messenger.MsgBox(strOnScreenMessage, MsgBoxStyle.Information, cFLEET_SIZE_LARGE)
                        currentProvider.Field(strLeadID).ValueLong(lngRecordNr) = 7
                    End If

                    ' An ID outside the range is reset to the lowest ID, not clamped.
                    ResetOutOfBoundsField(objANNFldUnitID, lngRecordNr, lngLargeMin, lngLargeMax, lngLargeMin)

                Case cFLEET_SIZE_SMALL

                    If lngLeadID <> 7 Then
                        ' TkStrings.252=The Lead will be set to 7 because the Fleet Size is {0}
                        strOnScreenMessage = TerminalSupportSoftwareResources.Properties.Resources.TheLeadWillBeSetTo7BecauseTheFleetSizeIs_Tk0_
                        objTier.Messenger.MsgBox(strOnScreenMessage, MsgBoxStyle.Information, cFLEET_SIZE_SMALL)
                        currentProvider.Field(strLeadID).ValueLong(lngRecordNr) = 7
                    End If

                    ResetOutOfBoundsField(objANNFldUnitID, lngRecordNr, lngSmallMin, lngSmallMax, lngSmallMin)

                Case cFLEET_SIZE_MINI

                    ' Mini fleets keep whatever lead is stored.
                    ResetOutOfBoundsField(objANNFldUnitID, lngRecordNr, lngMiniMin, lngMiniMax, lngMiniMin)

            End Select

        End If

        Return blnSuccess

    End Function

    Public Overridable Sub FormatAnnFleet(tier As Types.Itier, recordNumber As Integer, uiid As String, prefixUiid As String, fleetStructure As XpaCore.dsdbm_items_main)
        Dim mptNetworkRecord = modTierSupport.gobjLocalTier.MPT.GetCurrentNetworkRecordNumber(tier.CurrentProvider)
        FormatAnnFleet(tier, recordNumber, uiid, prefixUiid, fleetStructure, mptNetworkRecord)
    End Sub

    Public Overridable Sub FormatAnnFleet(tier As Types.Itier, recordNumber As Integer, uiid As String, prefixUiid As String, fleetStructure As XpaCore.dsdbm_items_main, networkRecordNumber As Integer)
        Dim lngPrefix As Int32
        Dim fldUIID As Types.IdbField
        Dim lngANNUnit As String
        Dim objANNItem As Types.IdbItem
        Dim strFleetSize As String

        lngPrefix = CInt(Val(tier.CurrentProvider.Field(prefixUiid).ValueString(recordNumber)))
        objANNItem = tier.CurrentProvider.Items(fleetStructure)
        fldUIID = tier.CurrentProvider.Field(uiid)
        lngANNUnit = fldUIID.ValueString(recordNumber)
        ' The field named by uiid supplies the fleet number. On a failed lookup the empty size
        ' makes FixANNFleetDigits treat the fleet as non-large.
        strFleetSize = Me.ReturnFleetSizeByFleet(tier, objANNItem, networkRecordNumber, CInt(lngANNUnit), lngPrefix)
        Me.FixANNFleetDigits(fldUIID, strFleetSize, recordNumber)
    End Sub

    Public Function ValidateANNCallMinMax(ByVal objTier As Types.Itier,
                                          ByVal objFleetStructure As Types.IdbItem,
                                          ByVal strCallMinMaxUIID As String,
                                          ByVal lngValue As Integer,
                                          ByVal lngRecordNr As Integer) As Boolean

        Dim blnOK As Boolean
        Dim lngPrefix As Integer
        Dim intANNFleetLower As Integer
        Dim intANNFleetUpper As Integer
        Dim lngSmallLower As Integer
        Dim lngSmallUpper As Integer
        Dim lngANNNumber As Integer
        Dim lngMiniUpper As Integer
        Dim lngMin As Integer
        Dim lngMax As Integer
        Dim strFleetSize As String = String.Empty
        Dim strUI As String = String.Empty
        Dim blnSuccess As Boolean
        Dim lngFleetID As Integer

        ' 0 means the limit is unset and is always accepted.
        If lngValue = 0 Then Return True

        strUI = objTier.Messenger.GetFieldLabel(strCallMinMaxUIID)

        ' The two group call fields select group bounds, and every other field selects unit
        ' bounds.
        If (strCallMinMaxUIID = "DSDBM_MPT_GROUP_CALL_MIN_UI") Or
          (strCallMinMaxUIID = "DSDBM_MPT_GROUP_CALL_MAX_UI") Then
            ' Large Bounds Limits
            intANNFleetLower = cGROUP_ID_LARGE_FLEET_LOWER_BOUND
            lngSmallLower = cGROUP_ID_SMALL_FLEET_LOWER_BOUND
            lngANNNumber = cGROUP_ID_MINI_FLEET_LOWER_BOUND
            intANNFleetUpper = cGROUP_ID_LARGE_FLEET_UPPER_BOUND
            lngSmallUpper = cGROUP_ID_SMALL_FLEET_UPPER_BOUND
            lngMiniUpper = cGROUP_ID_MINI_FLEET_UPPER_BOUND

        Else
            intANNFleetLower = cUNIT_ID_LARGE_FLEET_LOWER_BOUND
            lngSmallLower = cUNIT_ID_SMALL_FLEET_LOWER_BOUND
            lngANNNumber = cUNIT_ID_MINI_FLEET_LOWER_BOUND
            intANNFleetUpper = cUNIT_ID_LARGE_FLEET_UPPER_BOUND
            lngSmallUpper = cUNIT_ID_SMALL_FLEET_UPPER_BOUND
            lngMiniUpper = cUNIT_ID_MINI_FLEET_UPPER_BOUND
        End If

        blnOK = True

        With objTier.CurrentProvider
            lngPrefix = CInt(Val(.Field("DSDBM_ANN_PREFIX").ValueString(lngRecordNr)))
            ' Integer.Parse throws on empty fleet text, while Val gives 0 for the prefix.
            lngFleetID = Integer.Parse(.Field("DSDBM_ANN_FLEET").ValueString(lngRecordNr))
        End With

        ' lngRecordNr also serves as the network record for the fleet size lookup.
        blnSuccess = Me.ReturnFleetSizeByFleet(objTier,
                                               strFleetSize,
                                               objFleetStructure,
                                               lngRecordNr,
                                               lngFleetID,
                                               lngPrefix)

        ' An unrecognised fleet size leaves blnOK True.
        If blnSuccess Then
            Select Case strFleetSize

                Case cFLEET_SIZE_LARGE
                    If (lngValue < intANNFleetLower) Or (lngValue > intANNFleetUpper) Then
                        lngMin = intANNFleetLower
                        lngMax = intANNFleetUpper
                        blnOK = False
                    Else
                        blnOK = True
                    End If

                Case cFLEET_SIZE_SMALL
                    If (lngValue < lngSmallLower) Or (lngValue > lngSmallUpper) Then
                        lngMin = lngSmallLower
                        lngMax = lngSmallUpper
                        blnOK = False
                    Else
                        blnOK = True
                    End If

                Case cFLEET_SIZE_MINI
                    If (lngValue < lngANNNumber) Or (lngValue > lngMiniUpper) Then
                        lngMin = lngANNNumber
                        lngMax = lngMiniUpper
                        blnOK = False
                    Else
                        blnOK = True
                    End If

            End Select

            If (Not blnOK) Then
                ' TkStrings.258=The "{0}" Part of an ANN Dialled Sequence must be in the range {1} to {2} when the Fleet Size is {3}
                Dim invalidMsg = TerminalSupportSoftwareResources.Properties.Resources.The__PartOfAnAnnDialledSequenceMustBeInTheRange__WhenTheFleetSizeIs_
                Dim isTM8200 = objTier.CurrentTierInfo.TierName = "TM8200"
                Dim arguments = New String() {
                    If(isTM8200, TerminalSupportSoftwareResources.Properties.Resources.FormName_usrctlMPTRadioUnitID, String.Format(TerminalSupportSoftwareResources.Properties.Resources.FormJoiner, TerminalSupportSoftwareResources.Properties.Resources.FormName_usrctlDMRRadioUnitID, TerminalSupportSoftwareResources.Properties.Resources.Settings)),
                    strUI,
                    lngMin.ToString,
                    lngMax.ToString,
                    strFleetSize}
                objTier.Messenger.MsgBox(invalidMsg, MsgBoxStyle.Exclamation, arguments)
            End If
        Else
            ' The failed lookup has already shown its message.
            Return False
        End If

        Return blnOK

    End Function

    ''' <summary>
    ''' The returned prefix is the one passed in, only formatted for the numbering model.
    ''' </summary>
    Public Sub ConvertMPT1327ToANN(objTier As Types.Itier,
                                   lngPrefix As Integer,
                                   lngIdent As Integer,
                                   intANNNumModel As Integer,
                                   ByRef strANNLead As String,
                                   ByRef strANNPrefix As String,
                                   ByRef strANNFleet As String,
                                   ByRef strANNuid As String,
                                   lngMPTNetworkRec As Integer,
                                   Optional ByVal blnIndividual As Boolean = True)
        ' This function takes MPT1327 Radio Unit ID to individual
        ' and group ANN numbers. It returns strANNPrefix as the
        ' current selected ANN Prefix.

        Dim lngFleet As Integer
        Dim lngLead As Integer
        Dim lngUID As Integer
        Dim lngPrefixMPT As Integer
        Dim strFleetSize As String = String.Empty
        Dim objANNItem As Types.IdbItem

        objANNItem = objTier.CurrentProvider.Items(Items.ITEM_NO.DMR_FLEET_STRUCTURE)

        ' With no matching fleet structure record both bounds are 0, so idents from 8002 up come
        ' out MINI and the rest SMALL.
        Call ReturnFleetSizeByIdent(objTier,
                                    strFleetSize,
                                    objANNItem,
                                    lngMPTNetworkRec,
                                    lngIdent,
                                    lngPrefix)

        lngPrefixMPT = lngPrefix

        If blnIndividual Then
            ' Conversion
            If strFleetSize = cFLEET_SIZE_LARGE Then
                ' Large fleet size
                lngLead = 7
                ' Each large fleet owns 800 idents starting at 2. For example, ident 1002 gives
                ' fleet 1 (1000 \ 800) and unit 400 (200 + 200).
                lngFleet = (lngIdent - 2) \ 800
                lngUID = ((lngIdent - 2) Mod 800) + 200
            ElseIf strFleetSize = cFLEET_SIZE_MINI Then
                ' Mini fleet size individual address
                lngFleet = (lngIdent - 2) \ 80
                ' Each mini fleet owns 80 idents, and individuals use the first 66, at 22 per lead
                ' from 7. For example, ident 1002 gives fleet 12, remainder 40, lead 8 (40 \ 22 +
                ' 7) and unit 38 (18 + 20).
                lngLead = ((lngIdent - 2) Mod 80) \ 22 + 7
                lngUID = ((lngIdent - 2) Mod 80) Mod 22 + 20
            Else
                ' Small fleet size
                lngLead = 7
                ' For example, ident 1002 gives fleet 12 (1000 \ 80) and unit 60 (40 + 20).
                lngFleet = (lngIdent - 2) \ 80
                lngUID = ((lngIdent - 2) Mod 80) + 20
            End If
        Else
            ' Conversion
            If strFleetSize = cFLEET_SIZE_LARGE Then
                ' Large fleet size
                lngLead = 7
                ' Large and small groups sit in the same block as their units, so the individual
                ' formulas apply unchanged. Large groups 900 to 998 fall at remainders 700 to 798,
                ' and small groups 90 to 99 at 70 to 79.
                lngFleet = (lngIdent - 2) \ 800
                lngUID = ((lngIdent - 2) Mod 800) + 200
            ElseIf strFleetSize = cFLEET_SIZE_MINI Then
                ' Mini fleet group number
                lngFleet = (lngIdent - 70) \ 80
                ' Mini groups take the last 12 idents of each 80-ident block, from offset 70, at 4
                ' per lead. For example, ident 1039 gives fleet 12, remainder 9, lead 9 (9 \ 4 +
                ' 7) and group 91 (1 + 90).
                lngLead = ((lngIdent - 70) Mod 80) \ 4 + 7
                lngUID = ((lngIdent - 70) Mod 80) Mod 4 + 90
            Else
                ' Small fleet size
                lngLead = 7
                lngFleet = (lngIdent - 2) \ 80
                lngUID = ((lngIdent - 2) Mod 80) + 20
            End If
        End If

        strANNLead = CStr(lngLead)
        strANNPrefix = CStr(lngPrefixMPT)
        strANNFleet = CStr(lngFleet)
        strANNuid = CStr(lngUID)

        If strFleetSize <> cFLEET_SIZE_LARGE Then
            ' Only non-large fleets are padded to two digits, so 5 becomes 05.
            If Len6(strANNFleet) < 2 Then
                strANNFleet = "0" & strANNFleet
            End If
        End If

        Select Case intANNNumModel
            Case 3
                ' For example, prefix 5 becomes 005 under model 3 and 05 under model 2. Models
                ' outside 0 to 3 keep the plain number.
                strANNPrefix = Right("000" & strANNPrefix, 3)
            Case 2
                strANNPrefix = Right("00" & strANNPrefix, 2)
            Case 1
                If Len6(strANNPrefix) = 0 Then
                    strANNPrefix = "0"
                End If
            Case 0
                ' Numbering model 0 has no prefix, so Nothing is returned.
                strANNPrefix = Nothing
        End Select
    End Sub

    Public Function ConvertANNToMPT1327Ident(objTier As Types.Itier,
                                             lngANNLead As Integer,
                                             lngANNPrefix As Integer,
                                             lngANNFleet As Integer,
                                             lngANNuid As Integer,
                                             lngMPTNetworkRec As Integer,
                                             Optional ByVal blnIndividual As Boolean = True) As Integer

        Dim lngIdent As Integer
        Dim strFleetSize As String = String.Empty
        Dim objANNItem As Types.IdbItem

        objANNItem = objTier.CurrentProvider.Items(Items.ITEM_NO.DMR_FLEET_STRUCTURE)

        ' A failed lookup shows its message, no case below matches, and 0 is returned.
        Call ReturnFleetSizeByFleet(objTier, strFleetSize,
                                    objANNItem, lngMPTNetworkRec,
                                    lngANNFleet, lngANNPrefix)

        If blnIndividual Then
            ' Conversion
            Select Case strFleetSize
                Case cFLEET_SIZE_LARGE
                    ' This reverses the split in ConvertMPT1327ToANN. For example, fleet 1 with
                    ' unit 400 gives 800 + 2 + 200 = 1002.
                    lngIdent = lngANNFleet * 800 + 2 + (lngANNuid - 200)
                Case cFLEET_SIZE_SMALL
                    ' For example, fleet 12 with unit 60 gives 960 + 2 + 40 = 1002.
                    lngIdent = lngANNFleet * 80 + 2 + (lngANNuid - 20)
                ' For example, lead 8, fleet 12 and unit 38 give 22 + 960 + 2 + 18 = 1002.
                Case cFLEET_SIZE_MINI
                    ' Note lngANNLead is 7,8 or 9, not 0,1 or 2.
                    lngIdent = (lngANNLead - 7) * 22 + lngANNFleet * 80 + 2 + (lngANNuid - 20)
            End Select
        Else
            ' Conversion
            Select Case strFleetSize
                Case cFLEET_SIZE_LARGE
                    lngIdent = lngANNFleet * 800 + 2 + (lngANNuid - 200)
                Case cFLEET_SIZE_SMALL
                    lngIdent = lngANNFleet * 80 + 2 + (lngANNuid - 20)
                ' For example, lead 9, fleet 12 and group 91 give 8 + 960 + 70 + 1 = 1039.
                Case cFLEET_SIZE_MINI
                    ' Note lngANNLead is 7,8 or 9, not 0,1 or 2.
                    lngIdent = (lngANNLead - 7) * 4 + lngANNFleet * 80 + 70 + (lngANNuid - 90)
            End Select
        End If

        Return lngIdent

    End Function

    Public Function ReturnFleetSizeByIdent(ByVal objTier As Types.Itier,
                                           ByRef strFleetSize As String,
                                           ByVal objFleetStructure As Types.IdbItem,
                                           ByVal lngMPTNetworkRec As Integer,
                                           ByVal lngIdent As Integer,
                                           ByVal lngPrefix As Integer) As Boolean

        Dim lngFleetLower As Integer
        Dim lngFleetHigh As Integer
        Dim returnValue As Boolean

        Call GetFPPMEP(objTier.CurrentProvider, lngFleetLower, lngFleetHigh,
                       objFleetStructure, lngMPTNetworkRec, lngPrefix)

        ' Always True, whatever GetFPPMEP found.
        returnValue = True

        ' This is the same split as ReturnFleetSizeByFleet, counted in idents: 800 per large fleet
        ' and 80 per small fleet, starting at ident 2. For example, with bounds 3 and 2, idents 2
        ' to 2401 are LARGE, 6402 and up are MINI, and the rest are SMALL.
        If (lngIdent - 2) < (lngFleetLower * 800) Then
            strFleetSize = cFLEET_SIZE_LARGE
        ElseIf lngIdent - 2 >= (100 - lngFleetHigh * 10) * 80 Then
            strFleetSize = cFLEET_SIZE_MINI
        Else
            strFleetSize = cFLEET_SIZE_SMALL
        End If

        Return returnValue

    End Function

    ''' <summary>
    ''' Returns False only when the fleet size lookup fails, after its message. Otherwise the lead
    ''' and dependent fields are updated.
    ''' </summary>
    Public Overridable Function ValidateNokiaFleet(objTier As Types.Itier,
                                                   objFleetStructure As Types.IdbItem,
                                                   newValue As Integer,
                                                   leadUiid As String,
                                                   prefixUiid As String,
                                                   unitUiid As String,
                                                   mptNetworkRecord As Integer, ' current Trunked network record
                                                   lngRecordNr As Integer,
                                                   updateOwnRecordOnly As Boolean) As Boolean

        Dim lngSelectedANNPrefix As Integer = CInt(Val(objTier.CurrentProvider.Field(prefixUiid).ValueString(lngRecordNr)))
        Dim strFleetSize = Me.ReturnFleetSizeByFleet(objTier, objFleetStructure, mptNetworkRecord, newValue, lngSelectedANNPrefix)

        If String.IsNullOrEmpty(strFleetSize) Then
            Return False
        End If

        UpdateUnitFieldsDepOnFleetSize(objTier, strFleetSize, newValue, leadUiid, unitUiid, mptNetworkRecord, lngRecordNr, updateOwnRecordOnly)

        Return True

    End Function
    Public Function ValidateLEADOnRadioUnitID(objTier As Types.Itier,
                                              mptNetworkRecord As Integer) As Boolean
        ' Update MPT ident whenever Radio Unit ID or LEAD for ANN has changed.
        Dim objMPTItem As Types.IdbItem = objTier.CurrentProvider.Items(Items.ITEM_NO.MPT_STATION_CHARACTERISTICS)
        Dim strFleetSize As String
        Dim objGroupMembership As Types.IdbItem
        Dim objANNItem As Types.IdbItem
        Dim lngLeadID As Integer
        Dim lngPrefixID As Integer
        Dim lngFleetID As Integer

        Dim objMPTStationAddressBk As Types.IdbItem = objTier.CurrentProvider.Items(Items.ITEM_NO.MPT_STATIONS_ADDRESS_BOOK)
        objANNItem = objTier.CurrentProvider.Items(XpaCore.dsdbm_items_main.dsdbm_item_fleet_structure)
        objGroupMembership = objTier.CurrentProvider.Items(Items.ITEM_NO.DMR_GROUP_MEMBERSHIP)

        ' mptNetworkRecord also serves as the record number in the address book.
        lngLeadID = objMPTStationAddressBk.Fields("DSDBM_ANN_LEAD").ValueLong(mptNetworkRecord)
        lngPrefixID = CInt(Val(objMPTStationAddressBk.Fields("DSDBM_ANN_PREFIX").ValueString(mptNetworkRecord)))
        lngFleetID = Integer.Parse(objMPTStationAddressBk.Fields("DSDBM_ANN_FLEET").ValueString(mptNetworkRecord))

        strFleetSize = Me.ReturnFleetSizeByFleet(objTier,
                                                 objANNItem,
                                                 mptNetworkRecord,
                                                 lngFleetID,
                                                 lngPrefixID)

        ' The station's own lead is checked first, then every group membership of this network,
        ' and the first failure stops with its message shown.
        If String.IsNullOrEmpty(strFleetSize) OrElse Not Me.ValidateANNLead(objTier, strFleetSize, lngLeadID) Then
            Return False
        End If

        ' Check validity of LEAD in DMR_GROUP_MEMBERSHIP table for
        ' the network record in question
        Dim lngMPTNetworkTrackerId As Integer = objTier.CurrentProvider.Items(Items.ITEM_NO.MPT_NETWORKS).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(mptNetworkRecord)

        Dim GroupMembershipEnum = From record In objGroupMembership.RecordNumbers
                                  Where objGroupMembership.Fields("DSDBM_MPT_GROUPS_NETWORK_ID").ValueLong(record) = lngMPTNetworkTrackerId

        Dim MPTIndex As Integer

        For Each MPTIndex In GroupMembershipEnum

            Dim lngGroupLead As Integer

            lngGroupLead = objGroupMembership.Fields("DSDBM_ANN_GRP_LEAD").ValueLong(MPTIndex)
            lngPrefixID = CInt(Val(objGroupMembership.Fields("DSDBM_ANN_GRP_PREFIX").ValueString(MPTIndex)))
            lngFleetID = Integer.Parse(objGroupMembership.Fields("DSDBM_ANN_GRP_FLEET").ValueString(MPTIndex))

            strFleetSize = Me.ReturnFleetSizeByFleet(objTier,
                                                     objANNItem,
                                                     mptNetworkRecord,
                                                     lngFleetID,
                                                     lngPrefixID)

            If String.IsNullOrEmpty(strFleetSize) OrElse Not Me.ValidateANNLead(objTier, strFleetSize, lngGroupLead) Then
                Return False
            End If

        Next

        ' The loop above overwrote the prefix and fleet, so the station's own values are read
        ' again.
        lngPrefixID = CInt(Val(objMPTStationAddressBk.Fields("DSDBM_ANN_PREFIX").ValueString(mptNetworkRecord)))
        lngFleetID = Integer.Parse(objMPTStationAddressBk.Fields("DSDBM_ANN_FLEET").ValueString(mptNetworkRecord))

        If Me.ReturnFleetSizeByFleet(objTier,
                                     objANNItem,
                                     mptNetworkRecord,
                                     lngFleetID,
                                     lngPrefixID) = clsANN.cFLEET_SIZE_MINI Then
            Dim lngFleet As Integer
            Dim lngIGroup As Integer
            ' These are the same mini formulas as UpdateUnitFieldsDepOnFleetSize. For example,
            ' lead 7 and fleet 90 give 77 + 3600 + 1924 = 5601 and 14 + 3600 + 2021 = 5635.
            lngFleet = (lngLeadID * 11) + (lngFleetID * 40) + 1924
            lngIGroup = (lngLeadID * 2) + (lngFleetID * 40) + 2021
            objMPTItem.Fields("DSDBM_MPT_FLEET_INDIVIDUAL_NUM").ValueLong(mptNetworkRecord) = lngFleet
            objMPTItem.Fields("DSDBM_MPT_FLEET_GROUP_NUMBER").ValueLong(mptNetworkRecord) = lngIGroup
        End If
        Return True

    End Function

    ''' <summary>
    ''' The address book record for the network is also the unit record. The ID is checked with unit
    ''' bounds and written to the radio unit ID field only when valid.
    ''' </summary>
    Public Function ValidateNokiaUnitID(objTier As Types.Itier,
                                        objFleetStructure As Types.IdbItem,
                                        lngValue As Integer,
                                        strPrefixUIID As String,
                                        strFleetUIID As String,
                                        lngMPTNetworkRec As Integer) As Boolean

        Dim objANNItem As Types.IdbItem = objTier.CurrentProvider.Items(Items.ITEM_NO.MPT_STATIONS_ADDRESS_BOOK)

        If Not Me.ValidateANNUnitID(objTier,
                                    objFleetStructure,
                                    lngValue,
                                    strPrefixUIID,
                                    strFleetUIID,
                                    objANNItem,
                                    lngMPTNetworkRec, lngMPTNetworkRec, False) Then
            Return False
        End If

        objTier.CurrentProvider.Field("DSDBM_MPT_RADIO_UNIT_ID_UI").ValueLong(lngMPTNetworkRec) = lngValue
        Return True

    End Function

    Overridable Sub NokiaPrefixValidated(provider As Types.Iprovider, recordNumber As Integer)
        Dim mptNetworkRecord = modTierSupport.gobjLocalTier.MPT.GetCurrentNetworkRecordNumber(provider)
        Dim prefix = provider.Items(Items.ITEM_NO.MPT_STATIONS_ADDRESS_BOOK).Fields("DSDBM_ANN_PREFIX").ValueString(recordNumber)
        ' The fleet number prefix is the ANN prefix plus 200, so prefix 5 gives 205. CType raises
        ' an exception for empty or non-numeric prefix text.
        provider.Field("DSDBM_MPT_FLEET_NUMBER_PREFIX").ValueLong(mptNetworkRecord) = CType(prefix, Integer) + 200
    End Sub

    Public Function ValidateDepFieldsOnFltStructure(objTier As Types.Itier) As Boolean
        ' Description:
        ' 1. Check Dial Scheme for all MPT records.
        ' 2. If = ANN then
        ' 3.    do the Radio Unit ID validation
        ' 4.    do the Nokia Fleet validation
        ' End If

        Dim fldDial As Types.IdbField
        Dim lngRecNo As Integer
        Dim lngDialScheme As Integer
        Dim objItem As Types.IdbItem
        Dim blnOK As Boolean = True

        fldDial = objTier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME")

        For lngRecNo = 1 To fldDial.RecordCount
            lngDialScheme = fldDial.ValueLong(lngRecNo)
            ' Dialling scheme 1 selects the ANN checks, and records with any other scheme pass.
            If lngDialScheme = 1 Then

                ' Validate fields col#5 and #6 (Radio Unit ID)
                objItem = objTier.CurrentProvider.Items(Items.ITEM_NO.MPT_RADIO_UNIT_ID)

                ' lngRecNo serves as the network record.
                blnOK = Me.ValidateRadioUnitIDForm(objTier, objItem, lngRecNo)
                If Not blnOK Then
                    ' Exit Function returns False, the default of the unset function result, and
                    ' skips the remaining records.
                    Exit Function
                End If

                ' Validate fields col#10-#13 (ANN Fleet)
                objItem = objTier.CurrentProvider.Items(Items.ITEM_NO.MPT_ANN___FLEET_AND_LEAD_)

                blnOK = Me.ValidateANNInterfleetForm(objTier,
                                                     objItem, lngRecNo)
                If Not blnOK Then
                    Exit Function
                End If
            Else
                blnOK = True
            End If
        Next

        fldDial = Nothing

        Return blnOK

    End Function
    Public Overridable Sub UpdateUnitFieldsDepOnFleetSize(objTier As Types.Itier,
                                                          strFleetSize As String,
                                                          newValue As Integer,
                                                          leadUiid As String,
                                                          unitUiid As String,
                                                          mptNetworkRecord As Integer,
                                                          lngRecordNr As Integer,
                                                          updateOwnRecordOnly As Boolean)

        Dim fleetIndividualAddress As Integer
        Dim fleetGroupAddress As Integer
        Dim strOnScreenMessage As String = String.Empty
        Dim lngMaxIAddress As Integer
        Dim lngMinIAddress As Integer
        Dim lngMaxGAddress As Integer
        Dim lngMinGAddress As Integer
        Dim lngCurrentProvider As Types.Iprovider
        Dim lngLeadID As Integer

        lngCurrentProvider = objTier.CurrentProvider
        lngLeadID = lngCurrentProvider.Field(leadUiid).ValueLong(lngRecordNr)

        ' An unrecognised fleet size leaves every address and bound at 0, so every checked field
        ' ends up 0.
        Select Case strFleetSize

            Case cFLEET_SIZE_LARGE

                If lngLeadID <> 7 Then
                    'The Lead will be set to 7 due to.....
                    strOnScreenMessage = TerminalSupportSoftwareResources.Properties.Resources.TheLeadWillBeSetTo7BecauseTheFleetSizeIs_Tk0_
                    objTier.Messenger.MsgBox(strOnScreenMessage, MsgBoxStyle.Information, cFLEET_SIZE_LARGE)
                    lngCurrentProvider.Field(leadUiid).ValueLong(lngRecordNr) = 7
                    lngLeadID = 7
                End If

                ' For example, fleet 2 gives individual 2801 and group 3151 (2801 + 350).
                fleetIndividualAddress = newValue * 400 + 2001 ' + initial offset
                fleetGroupAddress = newValue * 400 + 350 + 2001
                lngMaxIAddress = 899
                lngMinIAddress = 200
                lngMaxGAddress = 998
                lngMinGAddress = 900

            Case cFLEET_SIZE_SMALL

                If lngLeadID <> 7 Then
                    'The Lead will be set to 7 due to.....
                    strOnScreenMessage = TerminalSupportSoftwareResources.Properties.Resources.TheLeadWillBeSetTo7BecauseTheFleetSizeIs_Tk0_
                    objTier.Messenger.MsgBox(strOnScreenMessage, MsgBoxStyle.Information, cFLEET_SIZE_SMALL)
                    lngCurrentProvider.Field(leadUiid).ValueLong(lngRecordNr) = 7
                    lngLeadID = 7
                End If

                ' For example, fleet 35 gives individual 3401 and group 3436 (3401 + 35).
                fleetIndividualAddress = newValue * 40 + 2001 ' + initial offset
                fleetGroupAddress = newValue * 40 + 35 + 2001
                lngMaxIAddress = 89
                lngMinIAddress = 20
                lngMaxGAddress = 99
                lngMinGAddress = 90

            Case cFLEET_SIZE_MINI

                ' Mini numbers also depend on the lead, which is never forced here. For example,
                ' lead 8 and fleet 90 give individual 88 + 3600 + 1924 = 5612 and group 16 + 3600
                ' + 2021 = 5637.
                fleetIndividualAddress = lngLeadID * 11 + newValue * 40 + 1924
                fleetGroupAddress = lngLeadID * 2 + newValue * 40 + 2021
                lngMaxIAddress = 41
                lngMinIAddress = 20
                lngMaxGAddress = cGROUP_ID_MINI_FLEET_UPPER_BOUND
                lngMinGAddress = cGROUP_ID_MINI_FLEET_LOWER_BOUND

        End Select

        ' With updateOwnRecordOnly set, the station characteristics and address book are left
        ' alone, and only the unit field below is checked.
        If Not updateOwnRecordOnly Then
            With lngCurrentProvider.Items(Items.ITEM_NO.MPT_STATION_CHARACTERISTICS)
                .Fields("DSDBM_MPT_FLEET_INDIVIDUAL_NUM").ValueLong(mptNetworkRecord) = fleetIndividualAddress
                .Fields("DSDBM_MPT_FLEET_GROUP_NUMBER").ValueLong(mptNetworkRecord) = fleetGroupAddress
                .Fields("DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM").ValueLong(mptNetworkRecord) = lngMaxIAddress
                .Fields("DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER").ValueLong(mptNetworkRecord) = lngMaxGAddress
            End With

            With lngCurrentProvider.Items(Items.ITEM_NO.MPT_STATIONS_ADDRESS_BOOK)
                ' Check if UnitID is within bound. Default to minimum
                ' if the stored value is less than the minimum.
                ResetOutOfBoundsField(.Fields("DSDBM_MPT_RADIO_UNIT_ID_UI"), mptNetworkRecord, lngMinIAddress,
                                      lngMaxIAddress, lngMinIAddress)

                ' Check if Ind. Call Minimum is within bound. Default to minimum
                ' if the stored value is less than the minimum.
                ResetOutOfBoundsField(.Fields("DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI"), mptNetworkRecord, lngMinIAddress,
                                      lngMaxIAddress, lngMinIAddress)

                'Check if Ind Call Maximum is within bounds. Default to max if outside of range.
                ResetOutOfBoundsField(.Fields("DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI"), mptNetworkRecord, lngMinIAddress,
                                      lngMaxIAddress, lngMaxIAddress)

                ' Check if Group Call Minimum is within bound. Default to minimum
                ' if the stored value is less than the minimum.
                If .Fields("DSDBM_MPT_GROUP_CALL_MIN_UI").ValueLong(mptNetworkRecord) <> 0 Then
                    ' A group call limit of 0 means unset and is left as it is.
                    ResetOutOfBoundsField(.Fields("DSDBM_MPT_GROUP_CALL_MIN_UI"), mptNetworkRecord,
                                      lngMinGAddress, lngMaxGAddress, lngMinGAddress)
                End If

                ' Check if Group Call Maximum is within bound. Default to maximum
                ' if the stored value is more than the maximum.
                If .Fields("DSDBM_MPT_GROUP_CALL_MAX_UI").ValueLong(mptNetworkRecord) <> 0 Then
                    ResetOutOfBoundsField(.Fields("DSDBM_MPT_GROUP_CALL_MAX_UI"), mptNetworkRecord, lngMinGAddress, lngMaxGAddress, lngMaxGAddress)
                End If
            End With
        End If

        ' Check if UnitID is within bound. Default to minimum
        ' if the stored value is less than the minimum.
        ResetOutOfBoundsField(lngCurrentProvider.Field(unitUiid), lngRecordNr, lngMinIAddress, lngMaxIAddress, lngMinIAddress)

    End Sub

    ''' <summary>
    ''' Bounds are inclusive. A value outside either side is replaced by lngDefault rather than the
    ''' nearer bound.
    ''' </summary>
    Private Sub ResetOutOfBoundsField(objFld As Types.IdbField, lngRec As Integer, lngMin As Integer, lngMax As Integer, lngDefault As Integer)
        Dim lngValue As Integer

        lngValue = objFld.ValueLong(lngRec)
        If lngValue < lngMin Or lngValue > lngMax Then
            objFld.ValueLong(lngRec) = lngDefault
        End If
    End Sub
    Overridable Sub AnnPrefixDigitsValidated(provider As Types.Iprovider, uiid As String, recordNumber As Integer)
        Dim mptNetworkRecord = modTierSupport.gobjLocalTier.MPT.GetCurrentNetworkRecordNumber(provider)
        AnnPrefixDigitsValidated(provider, uiid, recordNumber, mptNetworkRecord)
    End Sub

    ''' <summary>
    ''' Fits the prefix text to the digit count of the numbering model and always writes it back.
    ''' Lengths are measured after Trim, but the untrimmed text is padded or cut.
    ''' </summary>
    Overridable Sub AnnPrefixDigitsValidated(provider As Types.Iprovider, uiid As String, recordNumber As Integer, mptNetworkRecord As Integer)
        Dim fld = provider.Field(uiid)
        Dim str = fld.ValueString(recordNumber)
        Dim requiredNumberOfDigits = modTierSupport.gobjLocalTier.FleetIdentity.GetNokiaAnnNumberingModel(provider, mptNetworkRecord)
        Select Case requiredNumberOfDigits
            Case 0
            ' do nothing
            Case 1
                If Len6(Trim(str)) <> 1 Then
                    ' Keeps the last character, and empty text stays empty.
                    str = Right(str, 1)
                End If
            Case 2
                ' Pads a single digit with one zero, so 7 becomes 07, and empty text becomes 0.
                If Len6(Trim(str)) < 2 Then
                    str = CStr(0) & str
                ElseIf Len6(Trim(str)) > 2 Then
                    str = Right(str, 2)
                End If
            Case 3
                ' Three-digit models pad only to two digits, so 7 becomes 07, and cut longer text
                ' to its last three characters.
                If Len6(Trim(str)) < 2 Then
                    str = CStr(0) & str
                ElseIf Len6(Trim(str)) > 3 Then
                    str = Right(str, 3)
                End If
        End Select
        fld.ValueString(recordNumber) = str
    End Sub

    ''' <summary>
    ''' Runs checks a) to h) for one network record in order and stops at the first failure,
    ''' returning False after its message.
    ''' </summary>
    Public Function ValidateRadioUnitIDForm(tier As Types.Itier,
                                            groupMembership As Types.IdbItem,
                                            mptNetworkRecord As Integer) As Boolean

        Dim strANNFleetSize As String = String.Empty
        Dim lngPrefix As Integer
        Dim lngLead As Integer
        Dim lngUID As Integer
        Dim strFleet As String
        Dim returnValue As Boolean
        Dim lngCurrentNetwork As Integer
        Dim membershipRecords As Integer()
        Dim lngMember As Integer
        Dim objItem As Types.IdbItem
        Dim objMPTStation As Types.IdbItem

        objMPTStation = tier.CurrentProvider.Items(Items.ITEM_NO.MPT_STATIONS_ADDRESS_BOOK)

        strFleet = objMPTStation.Fields("DSDBM_ANN_FLEET").ValueString(mptNetworkRecord)
        lngUID = objMPTStation.Fields("DSDBM_ANN_UIID").ValueLong(mptNetworkRecord)
        lngPrefix = CInt(Val(objMPTStation.Fields("DSDBM_ANN_PREFIX").ValueString(mptNetworkRecord)))

        ' The radio unit ID item uses the DMR fleet structure, and any other item uses the general
        ' fleet structure.
        If groupMembership.ItemID = Items.ITEM_NO.MPT_RADIO_UNIT_ID Then
            objItem = tier.CurrentProvider.Items(Items.ITEM_NO.DMR_FLEET_STRUCTURE)
        Else
            objItem = tier.CurrentProvider.Items(XpaCore.dsdbm_items_main.dsdbm_item_fleet_structure)
        End If

        ' Exit Function returns False because the function result was never set.
        If Not Me.ReturnFleetSizeByFleet(tier, strANNFleetSize, objItem, mptNetworkRecord, CInt(strFleet), lngPrefix) Then
            Exit Function
        End If

        ' Fleet digits are fixed before the checks below read the fleet field again.
        strFleet = Me.FixANNFleetDigits(objMPTStation.Fields("DSDBM_ANN_FLEET"), strANNFleetSize, mptNetworkRecord)

        ' Check a) Validate the FleetId and UnitID for duplicate

        returnValue = Me.ValidateNokiaUnitID(tier,
                                             objItem,
                                             lngUID,
                                             "DSDBM_ANN_PREFIX",
                                             "DSDBM_ANN_FLEET",
                                             mptNetworkRecord)

        If Not returnValue Then
            Exit Function
        End If

        ' Check b) Validate that the LEAD is accurate for the fleet size
        ' entered prior to the update.
        returnValue = Me.ValidateNokiaFleet(tier,
                                            objItem,
                                            CInt(strFleet),
                                            "DSDBM_ANN_LEAD",
                                            "DSDBM_ANN_PREFIX",
                                            "DSDBM_ANN_UIID",
                                            mptNetworkRecord,
                                            mptNetworkRecord,
                                            False)

        If Not returnValue Then
            Exit Function
        End If

        ' Check c) Validate the LEAD against the fleet size entered.
        lngLead = objMPTStation.Fields("DSDBM_ANN_LEAD").ValueLong(mptNetworkRecord)

        ' The lead is read only after check b) because ValidateNokiaFleet may have forced it to 7.
        returnValue = Me.ValidateANNLead(tier, strANNFleetSize, lngLead)

        If Not returnValue Then
            Exit Function
        End If

        ' Check d) Validate that the Ind. Call Minimum is accurate
        ' for the fleet size entered prior to the update.
        lngUID = objMPTStation.Fields("DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI").ValueLong(mptNetworkRecord)
        returnValue = Me.ValidateANNCallMinMax(tier,
                                               objItem,
                                               "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI",
                                               lngUID,
                                               mptNetworkRecord)
        If Not returnValue Then
            Exit Function
        End If

        ' Check e) Validate that the Ind. Call Maximum is accurate
        ' for the fleet size entered prior to the update.
        lngUID = objMPTStation.Fields("DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI").ValueLong(mptNetworkRecord)
        returnValue = Me.ValidateANNCallMinMax(tier,
                                               objItem,
                                               "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI",
                                               lngUID,
                                               mptNetworkRecord)
        If Not returnValue Then
            Exit Function
        End If

        ' Check f) Validate that the Group Call Minimum is accurate
        ' for the fleet size entered prior to the update.
        lngUID = objMPTStation.Fields("DSDBM_MPT_GROUP_CALL_MIN_UI").ValueLong(mptNetworkRecord)
        returnValue = Me.ValidateANNCallMinMax(tier,
                                               objItem,
                                               "DSDBM_MPT_GROUP_CALL_MIN_UI",
                                               lngUID,
                                               mptNetworkRecord)
        If Not returnValue Then
            Exit Function
        End If

        ' Check g) Validate that the Group Call Maximum is accurate
        ' for the fleet size entered prior to the update.
        lngUID = objMPTStation.Fields("DSDBM_MPT_GROUP_CALL_MAX_UI").ValueLong(mptNetworkRecord)
        returnValue = Me.ValidateANNCallMinMax(tier,
                                               objItem,
                                               "DSDBM_MPT_GROUP_CALL_MAX_UI",
                                               lngUID,
                                               mptNetworkRecord)
        If Not returnValue Then
            Exit Function
        End If

        ' Check h) Cascading object if any
        lngCurrentNetwork = tier.CurrentProvider.Items(Items.ITEM_NO.MPT_NETWORKS).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(mptNetworkRecord)

        groupMembership.FindMatchesLong("DSDBM_MPT_GROUPS_NETWORK_ID", lngCurrentNetwork, membershipRecords)

        Dim lngLead2 As Integer
        Dim lngUID2 As Integer
        Dim lngPrefix2 As Integer
        Dim strANNFleetSizeChanged As String

        For lngMember = LBound6(membershipRecords, 1) To UBound6(membershipRecords, 1)

            lngLead2 = groupMembership.Fields("DSDBM_ANN_GRP_LEAD").ValueLong(membershipRecords(lngMember))
            strANNFleetSizeChanged = groupMembership.Fields("DSDBM_ANN_GRP_FLEET").ValueString(membershipRecords(lngMember))
            lngUID2 = groupMembership.Fields("DSDBM_ANN_GRP_UIID").ValueLong(membershipRecords(lngMember))
            lngPrefix2 = CInt(Val(groupMembership.Fields("DSDBM_ANN_GRP_PREFIX").ValueString(membershipRecords(lngMember))))

            ' Each member gets its own fleet size. strANNFleetSize is reused, so after the loop it
            ' no longer holds the station's size.
            If Not Me.ReturnFleetSizeByFleet(tier, strANNFleetSize, objItem, mptNetworkRecord, CInt(strANNFleetSizeChanged), lngPrefix2) Then
                Exit Function
            End If

            Me.FixANNFleetDigits(groupMembership.Fields("DSDBM_ANN_GRP_FLEET"), strANNFleetSize, membershipRecords(lngMember))

            ' Members are checked with group ID bounds.
            returnValue = Me.ValidateANNUnitID(tier,
                                               objItem,
                                               lngUID2,
                                               "DSDBM_ANN_GRP_PREFIX",
                                               "DSDBM_ANN_GRP_FLEET",
                                               groupMembership,
                                               mptNetworkRecord,
                                               membershipRecords(lngMember), True)
            If Not returnValue Then
                Exit Function
            End If

            If Not ValidateANNLead(tier, strANNFleetSize, lngLead2) Then
                Exit Function
            End If

        Next lngMember

        Return True

    End Function

    Public Function ValidateANNInterfleetForm(objTier As Types.Itier,
                                               objInterfleet As Types.IdbItem,
                                               lngMPTNetworkRec As Integer,
                                               Optional objGroupMembership As Types.IdbItem = Nothing) As Boolean

        Dim straFleetSize() As Integer
        Dim strANNFleetSizeCat As String = String.Empty
        Dim lngPrefix As Integer
        Dim lngLead As Integer
        Dim lngANNUIID As Integer
        Dim lngNoOfRec As Integer
        Dim lngcurrentNetwork As Integer
        Dim lngInterfleet As Integer
        Dim blnOK As Boolean
        Dim strFleetSize As String = String.Empty
        Dim objANNItem As Types.IdbItem

        If objInterfleet.ItemID = Items.ITEM_NO.MPT_ANN___FLEET_AND_LEAD_ Then
            ' FleetID and UnitID validation for ANN
            objANNItem = objTier.CurrentProvider.Items(Items.ITEM_NO.DMR_FLEET_STRUCTURE)
        Else
            ' FleetID and UnitID validation for Nokia
            objANNItem = objTier.CurrentProvider.Items(XpaCore.dsdbm_items_main.dsdbm_item_fleet_structure)
        End If

        blnOK = False

        ' Get the number of records in Interfleet
        lngNoOfRec = objInterfleet.RecordCount

        ' An empty table passes.
        If lngNoOfRec = 0 Then
            ValidateANNInterfleetForm = True
            Exit Function
        End If

        ' Get the Current Trunked network number
        lngcurrentNetwork = objTier.CurrentProvider.Items(Items.ITEM_NO.MPT_NETWORKS).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngMPTNetworkRec)

        ' Validate only one ANN_FLEET with current Trunked Network ID
        With objInterfleet
            .FindMatchesLong("DSDBM_MPT_GROUPS_NETWORK_ID", lngcurrentNetwork, straFleetSize)

            ' straFleetSize holds the record numbers of this network's rows.
            For lngInterfleet = LBound6(straFleetSize, 1) To UBound6(straFleetSize, 1)
                lngLead = .Fields("DSDBM_MPT_ANN_LEAD").ValueLong(straFleetSize(lngInterfleet))

                ' An empty fleet is treated as fleet 0.
                If Not String.IsNullOrEmpty(.Fields("DSDBM_MPT_ANN_FLEET_UI").ValueString(straFleetSize(lngInterfleet))) Then
                    strANNFleetSizeCat = .Fields("DSDBM_MPT_ANN_FLEET_UI").ValueString(straFleetSize(lngInterfleet))
                Else
                    strANNFleetSizeCat = "0"
                End If

                lngANNUIID = .Fields("DSDBM_MPT_ANN_UNIT_ID").ValueLong(straFleetSize(lngInterfleet))
                ' Integer.Parse throws on empty or non-numeric prefix text, unlike the Val reads
                ' elsewhere.
                lngPrefix = Integer.Parse(objInterfleet.Fields("DSDBM_MPT_ANN_PREFIX_UI").ValueString(straFleetSize(lngInterfleet)))

                blnOK = Me.ReturnFleetSizeByFleet(objTier, strFleetSize, objANNItem, lngMPTNetworkRec, CInt(strANNFleetSizeCat), lngPrefix)

                If Not blnOK Then
                    Exit For
                Else
                    Me.FixANNFleetDigits(objInterfleet.Fields("DSDBM_MPT_ANN_FLEET_UI"), strFleetSize, straFleetSize(lngInterfleet))

                    ' Rows are checked with unit ID bounds.
                    blnOK = Me.ValidateANNUnitID(objTier,
                                                 objANNItem,
                                                 lngANNUIID,
                                                 "DSDBM_MPT_ANN_PREFIX_UI",
                                                 "DSDBM_MPT_ANN_FLEET_UI",
                                                 objInterfleet,
                                                 lngMPTNetworkRec,
                                                 straFleetSize(lngInterfleet), False)

                    If Not blnOK Then
                        Exit For
                    End If
                    blnOK = Me.ValidateANNLead(objTier, strFleetSize, lngLead)
                    If Not blnOK Then
                        Exit For
                    End If
                End If
            Next
        End With

        ' The first failing row stops the loop, and its result is returned.
        Return blnOK

    End Function
    ''' <summary>
    ''' Large fleets keep only the last digit, so 12 becomes 2. Other sizes, including an empty
    ''' size, pad one digit to two, so 5 becomes 05. The field is written only when changed, and
    ''' empty text stays empty.
    ''' </summary>
    Private Function FixANNFleetDigits(fleetField As Types.IdbField, fleetSize As String, recordNumber As Integer) As String
        ' Adjusts the number of fleet digits for the fleet size and returns the field value
        Dim fieldValue As String
        fieldValue = fleetField.ValueString(recordNumber)

        If fleetSize = cFLEET_SIZE_LARGE Then

            If fieldValue.Length > 1 Then
                fieldValue = fieldValue.Substring(fieldValue.Length - 1)
                fleetField.ValueString(recordNumber) = fieldValue
            End If

        ElseIf fieldValue.Length = 1 Then
            fieldValue = fieldValue.PadLeft(2, "0"c)
            fleetField.ValueString(recordNumber) = fieldValue
        End If

        Return fieldValue
    End Function

    Public Overridable Function ValidateANNUnitID(tier As Types.Itier,
                                                  fleetStructure As Types.IdbItem,
                                                  newValue As Integer,
                                                  prefixUiid As String,
                                                  fleetUiid As String,
                                                  unitIdItem As Types.IdbItem,
                                                  mptNetworkRecord As Integer,
                                                  recordNumber As Integer,
                                                  isGroup As Boolean) As Boolean

        Dim annPrefix As Integer = CInt(Val(unitIdItem.Fields(prefixUiid).ValueString(recordNumber)))
        ' Integer.Parse throws on empty or non-numeric fleet text.
        Dim fleet As Integer = Integer.Parse(unitIdItem.Fields(fleetUiid).ValueString(recordNumber))
        Dim fleetSize = Me.ReturnFleetSizeByFleet(tier, fleetStructure, mptNetworkRecord, fleet, annPrefix)

        ' The lookup has already shown its message.
        If String.IsNullOrEmpty(fleetSize) Then
            Return False
        End If

        Dim result = ValidateANNUnitID(tier, newValue, fleetSize, isGroup)
        If Not result.Successful Then
            tier.Messenger.MsgBox(result.ErrorMessage, MsgBoxStyle.Exclamation)
            Return False
        End If

        Return True

    End Function

    Public Overridable Function ValidateANNUnitID(tier As Types.Itier, unitId As Integer, fleetSize As String, isGroup As Boolean) As Garteno.Utilities.ValidationResult

        Dim minimumUnitId As Integer
        Dim maximumUnitId As Integer

        ' An unrecognised fleet size leaves both limits at 0, so only 0 passes.
        Select Case fleetSize

            Case cFLEET_SIZE_LARGE
                If isGroup Then
                    minimumUnitId = cGROUP_ID_LARGE_FLEET_LOWER_BOUND
                    maximumUnitId = cGROUP_ID_LARGE_FLEET_UPPER_BOUND
                Else
                    minimumUnitId = cUNIT_ID_LARGE_FLEET_LOWER_BOUND
                    maximumUnitId = cUNIT_ID_LARGE_FLEET_UPPER_BOUND
                End If

            Case cFLEET_SIZE_SMALL
                If isGroup Then
                    minimumUnitId = cGROUP_ID_SMALL_FLEET_LOWER_BOUND
                    maximumUnitId = cGROUP_ID_SMALL_FLEET_UPPER_BOUND
                Else
                    minimumUnitId = cUNIT_ID_SMALL_FLEET_LOWER_BOUND
                    maximumUnitId = cUNIT_ID_SMALL_FLEET_UPPER_BOUND
                End If

            Case cFLEET_SIZE_MINI
                If isGroup Then
                    minimumUnitId = cGROUP_ID_MINI_FLEET_LOWER_BOUND
                    maximumUnitId = cGROUP_ID_MINI_FLEET_UPPER_BOUND
                Else
                    minimumUnitId = cUNIT_ID_MINI_FLEET_LOWER_BOUND
                    maximumUnitId = cUNIT_ID_MINI_FLEET_UPPER_BOUND
                End If

        End Select

        If unitId < minimumUnitId Or
            unitId > maximumUnitId Then
            ' TkStrings.258=The "{0}" Part of an ANN Dialled Sequence must be in the range {1} to {2} when the Fleet Size is {3}
            Dim isTM8200 = tier.CurrentTierInfo.TierName = "TM8200"
            Dim invalidMsg = TerminalSupportSoftwareResources.Properties.Resources.The__PartOfAnAnnDialledSequenceMustBeInTheRange__WhenTheFleetSizeIs_
            ' The fleet size appears in lower case in this message.
            Dim arguments = New Object() {If(isTM8200, TerminalSupportSoftwareResources.Properties.Resources.FormName_usrctlMPTRadioUnitID, String.Format(TerminalSupportSoftwareResources.Properties.Resources.FormJoiner, TerminalSupportSoftwareResources.Properties.Resources.FormName_usrctlDMRRadioUnitID, If(isGroup, TerminalSupportSoftwareResources.Properties.Resources.GroupSubscriptions, TerminalSupportSoftwareResources.Properties.Resources.Settings))),
                If(isGroup, TerminalSupportSoftwareResources.Properties.Resources.GroupId, TerminalSupportSoftwareResources.Properties.Resources.UnitId),
                minimumUnitId,
                maximumUnitId,
                fleetSize.ToLower()}
            Return Garteno.Utilities.ValidationResult.Failure(String.Format(invalidMsg, arguments))
        End If

        Return Garteno.Utilities.ValidationResult.Success()

    End Function
    ''' <summary>
    ''' A failed fleet size lookup returns at once. Otherwise lead, prefix and unit ID failures are
    ''' gathered and reported together.
    ''' </summary>
    Public Overridable Function ValidateNokiaEntry(tier As Types.Itier, mptNetworkRecord As Integer, lead As Integer, prefix As Integer,
                                                   fleet As Integer, unitId As Integer, isGroup As Boolean) As Garteno.Utilities.ValidationResult

        Dim fleetStructure As Types.IdbItem = tier.CurrentProvider.Items(Items.ITEM_NO.DMR_FLEET_STRUCTURE)
        Dim result = ReturnFleetSizeByFleet(tier.CurrentProvider, fleetStructure, mptNetworkRecord, fleet, prefix)

        If Not result.Successful Then
            Return Garteno.Utilities.ValidationResult.Failure(result.ErrorMessage)
        End If

        Dim fleetSize = result.Result
        Dim messages As New System.Text.StringBuilder()

        Dim validationResult = ValidateANNLead(lead, fleetSize)
        If Not validationResult.Successful Then
            messages.AppendLine(validationResult.ErrorMessage)
        End If

        validationResult = ValidateANNPrefix(tier, prefix, mptNetworkRecord)
        If Not validationResult.Successful Then
            messages.AppendLine(validationResult.ErrorMessage)
        End If

        validationResult = ValidateANNUnitID(tier, unitId, fleetSize, isGroup)
        If Not validationResult.Successful Then
            messages.AppendLine(validationResult.ErrorMessage)
        End If

        If messages.Length > 0 Then
            ' Trim drops the line break AppendLine left after the last message.
            Return Garteno.Utilities.ValidationResult.Failure(messages.ToString().Trim())
        End If

        Return Garteno.Utilities.ValidationResult.Success()

    End Function

End Class
