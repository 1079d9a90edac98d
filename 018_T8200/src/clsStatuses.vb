Imports Types
Imports XpaCore
Imports ComVectorLib1
Imports DorteTia.VB6Library
Imports SharedResources = TerminalSupportSoftwareResources.Properties.Resources

''' <summary>
''' Keeps the status label and control status tables of the provider in step. Record numbers are
''' 1-based, while references and list links stored in fields are zero-based, one less than the
''' record number.
''' </summary>
Friend Class clsStatuses

  'Populate default status labels for ALL systems.  These will be the first
  ' 15 entries in the Status Labels list.
  Public Function GenerateStatusDefaultLabels(ByRef objTier As Itier) As Boolean
    Dim lngRecOffset As Integer, lngItr As Integer, lngRec As Integer, lngConst As Integer, lngPreviousRec As Integer
    Dim xItemStatusLabels As IdbItem, xItemAutoAckLabelAlpha As IdbItem
    Dim strLableVal As String = String.Empty
    Dim xProvider As Iprovider

    xProvider = objTier.CurrentProvider

    ' Only item 78 is cleared. Item 73 is appended to, so the new label records follow any it
    ' already holds.
    Call xProvider.ClearItemValues(78, False)
    xItemAutoAckLabelAlpha = xProvider.Items(73)
    xItemStatusLabels = xProvider.Items(78)
    lngPreviousRec = -1

    For lngConst = 0 To rdclcm_controlType_t.RDCLCM_CTRL_TYPE_NO_STATUS
      lngRec = xItemAutoAckLabelAlpha.AddRecord
      If lngConst = 0 Then
        lngRecOffset = lngRec
        ' Global list pointer slot 14 holds the zero-based index of the first default label
        ' record.
        xProvider.Items(79).Fields("DSDBM_GLOBAL_LIST_POINTER").ValueLong(14) = lngRec - 1
      End If
      lngItr = xItemStatusLabels.AddRecord
      'set ref
      xItemStatusLabels.Fields("DSDBM_STATUS_CONST_LABELS_ALPHA_REF").ValueLong(lngItr) = lngRec - 1

      'assign values
      'value
      xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngRec) = lngConst
      'label
      strLableVal = GetStatusConstString(lngConst)
      xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngRec) = strLableVal
      'type
      xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(lngRec) = 13

      If lngPreviousRec <> -1 Then
        ' Links are stored zero-based, one less than the record number. The first record gets its
        ' previous link only when the last one closes the ring below.
        xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngRec) = lngPreviousRec - 1
        xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngPreviousRec) = lngRec - 1
      End If

      ' Closes the list into a ring: the last record's next link points at the first, and the
      ' first's previous link at the last. With first record 5 and last record 19, record 19 gets
      ' next = 4 and record 5 gets previous = 18.
      If lngConst = rdclcm_controlType_t.RDCLCM_CTRL_TYPE_NO_STATUS Then
        xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngRec) = lngRecOffset - 1
        xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngRecOffset) = lngRec - 1
      End If
      lngPreviousRec = lngRec
    Next

    xProvider = Nothing

    GenerateStatusDefaultLabels = True

  End Function

  ''' <summary>
  ''' Default label text for each control type. Any other value gives an empty string.
  ''' </summary>
  Private Function GetStatusConstString(ByVal eStatus As rdclcm_controlType_t) As String
    Select Case eStatus
      Case rdclcm_controlType_t.RDCLCM_CTRL_TYPE_PRIORITY_CALL : GetStatusConstString = SharedResources.PriorityCall
      Case rdclcm_controlType_t.RDCLCM_CTRL_TYPE_QUIET_INTERROG : GetStatusConstString = SharedResources.QuietInterrog
      Case rdclcm_controlType_t.RDCLCM_CTRL_TYPE_OUTPUT_1_ON : GetStatusConstString = SharedResources.Output1On
      Case rdclcm_controlType_t.RDCLCM_CTRL_TYPE_OUTPUT_2_ON : GetStatusConstString = SharedResources.Output2On
      Case rdclcm_controlType_t.RDCLCM_CTRL_TYPE_OUTPUT_3_ON : GetStatusConstString = SharedResources.Output3On
      Case rdclcm_controlType_t.RDCLCM_CTRL_TYPE_OUTPUT_1_OFF : GetStatusConstString = SharedResources.Output1Off
      Case rdclcm_controlType_t.RDCLCM_CTRL_TYPE_OUTPUT_2_OFF : GetStatusConstString = SharedResources.Output2Off
      Case rdclcm_controlType_t.RDCLCM_CTRL_TYPE_OUTPUT_3_OFF : GetStatusConstString = SharedResources.Output3Off
      Case rdclcm_controlType_t.RDCLCM_CTRL_TYPE_FULL_STUN : GetStatusConstString = SharedResources.FullStun
      Case rdclcm_controlType_t.RDCLCM_CTRL_TYPE_TRANSMIT_STUN : GetStatusConstString = SharedResources.TransmitStun
      Case rdclcm_controlType_t.RDCLCM_CTRL_TYPE_REVIVE : GetStatusConstString = SharedResources.Revive
      Case rdclcm_controlType_t.RDCLCM_CTRL_TYPE_EMERGENCY : GetStatusConstString = SharedResources.Emergency
      Case rdclcm_controlType_t.RDCLCM_CTRL_TYPE_CALL_DIVERSION : GetStatusConstString = SharedResources.CallDiversion
      Case rdclcm_controlType_t.RDCLCM_CTRL_TYPE_STATUS_0 : GetStatusConstString = SharedResources.Status0
      Case rdclcm_controlType_t.RDCLCM_CTRL_TYPE_NO_STATUS : GetStatusConstString = SharedResources.NoStatus
      Case Else : GetStatusConstString = String.Empty
    End Select
  End Function

  ''' <summary>
  ''' Appends to item 73 a header plus one label per status value 0 to 99, linked as a ring. Each
  ''' home label in item 77 is pointed at its record.
  ''' </summary>
  Public Function GenerateHomeSigSysStatusLabels(ByRef objTier As Itier) As Boolean
    Dim xItemStatusLabelsHome As IdbItem
    Dim xItemAutoAckLabelAlpha As IdbItem
    Dim lngRec As Integer
    Dim lngStatusVal As Integer
    Dim xProvider As Iprovider
    Dim sortFields(0) As IdbField

    xProvider = objTier.CurrentProvider
    xItemAutoAckLabelAlpha = xProvider.Items(73) 'GADSS_AUTO_ACK_LABELS_ALPHA_AND_REF_DATA_ITEM_ID
    xItemStatusLabelsHome = xProvider.Items(77) 'DSDBM_HOME_STATUS_LABELS_ITEM_ID
    'Sort label values in Home Stautus grid
    sortFields(0) = xItemStatusLabelsHome.Fields("DSDBM_HOME_STATUS_LABELS_VALUE")
    Call xItemStatusLabelsHome.SortValuesByField(sortFields, -1)
    'Insert blank line followed by line describing derived Monitorable programming codes.
    lngRec = xItemAutoAckLabelAlpha.AddRecord
    xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngRec) = vbNullString
    xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(lngRec) = 10
    xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngRec) = 100

    ' Global list pointer slot 11 holds the zero-based index of the header record.
    xProvider.Items(79).Fields("DSDBM_GLOBAL_LIST_POINTER").ValueLong(11) = lngRec - 1

    xProvider = Nothing

    Dim lngFirstLabelRec As Integer = lngRec
    Dim lngPreviousLabelRec As Integer = lngFirstLabelRec
    Dim lngPrevLabel As Integer
    ' One record is written for every value 0 to 99, whether or not a home label exists, so the
    ' ring holds 101 records including the header. Values without a label get an empty label.
    For lngStatusVal = 0 To 99
      lngRec = xItemAutoAckLabelAlpha.AddRecord
      lngPrevLabel = xItemStatusLabelsHome.FindRecNumOfId("DSDBM_HOME_STATUS_LABELS_VALUE", lngStatusVal, CVOptBase.optBaseOne)
      If lngPrevLabel <> -1 Then
        xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngRec) = xItemStatusLabelsHome.Fields("DSDBM_HOME_STATUS_LABELS_LABEL").ValueString(lngPrevLabel)
        ' The home label keeps the zero-based index of its item 73 record. ConstructHomeStatuses
        ' reads the label back through it.
        xItemStatusLabelsHome.Fields("DSDBM_HOME_STATUS_LABELS_ALPHA_REF").ValueLong(lngPrevLabel) = lngRec - 1
      Else
        xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngRec) = vbNullString
      End If
      xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(lngRec) = 10
      xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngRec) = lngPreviousLabelRec - 1
      xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngPreviousLabelRec) = lngRec - 1
      xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngRec) = lngStatusVal
      ' The last value closes the ring back to the header, not to the record for value 0.
      If lngStatusVal = 99 Then
        xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngRec) = lngFirstLabelRec - 1
        xItemAutoAckLabelAlpha.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngFirstLabelRec) = lngRec - 1
      End If
      lngPreviousLabelRec = lngRec
    Next

    GenerateHomeSigSysStatusLabels = True
  End Function

  Public Function UpdateFilteredHomeStatusLabels(ByVal tier As Itier, ByVal selcallRecordNumber As Integer) As Boolean

    Dim lowItems3 As IdbItem = tier.CurrentProvider.Items(77)
    Dim lowItems As IdbItem = tier.CurrentProvider.Items(1130)
    Dim stateA As Integer
    Dim newRecord As Integer
    Dim statusRecord As Integer
    Dim prov As Iprovider = tier.CurrentProvider
    Dim oService As ITransMessage

    ' Nothing is rebuilt unless this selcall record uses status labels, but the grids below are
    ' refreshed either way.
    If prov.Items(29).Fields("DSDBM_SELCALL_USE_STATUS_LABELS").ValueLong(selcallRecordNumber) = 1 Then

      prov.ClearItemValues(1130, False)
      prov.ClearItemValues(1131, False)

      If lowItems3.RecordCount <> 0 Then
        For statusRecord = 1 To lowItems3.RecordCount
          stateA = lowItems3.Fields("DSDBM_HOME_STATUS_LABELS_VALUE").ValueLong(statusRecord)
          ' A home label whose value is already a control status value in item 1115 is left out of
          ' the filtered list.
          If prov.Items(1115).FindRecNumOfId("ValueTracker", stateA, CVOptBase.optBaseOne) = -1 Then
            newRecord = lowItems.AddRecord
            lowItems.Fields("DSDBM_HOME_STATUS_VALUE").ValueLong(newRecord) = stateA
            lowItems.Fields("DSDBM_HOME_STATUS_LABEL").ValueString(newRecord) = lowItems3.Fields("DSDBM_HOME_STATUS_LABELS_LABEL").ValueString(statusRecord)
          End If
        Next
      End If

      ' Item 1131 is replaced by the digital output labels held in item 1132.
      Call prov.Items(1132).CopyToItem(prov.Items(1131))

    End If
    prov = Nothing
    oService = tier.Messenger
    oService.RefreshGridByUIID("DSDBM_HOME_STATUS_VALUE")
    oService.RefreshGridByUIID("DSDBM_HOME_PROGIO_STATUS_VALUE")
    oService = Nothing

    Return True
  End Function

  ''' <summary>
  ''' Writes the filtered grids back: item 1130 replaces item 77 and item 1131 replaces item 1132.
  ''' This is the reverse of UpdateFilteredHomeStatusLabels and runs only when the current selcall
  ''' uses status labels.
  ''' </summary>
  Public Function SetFilteredHomeStatusLabels(ByRef objTier As Itier) As Boolean
    Dim lngTotCtrlStat As Integer

    Dim xProvider As Iprovider
    Dim xItemTempHomeStatus As IdbItem
    Dim xItemHomeStatus As IdbItem
    Dim lngTritiumSelcallStatNum As Integer
    Dim selcallRecord As Integer
    Dim lngNewRec As Integer

    xProvider = objTier.CurrentProvider
    selcallRecord = xProvider.Field("CurrentSelcallNumber").ValueLong(1)
    If (xProvider.Items(29).Fields("DSDBM_SELCALL_USE_STATUS_LABELS").ValueLong(selcallRecord) = 1) Then
      Call xProvider.ClearItemValues(77, False)
      Call xProvider.ClearItemValues(1132, False)
      xItemTempHomeStatus = xProvider.Items(1130)
      xItemHomeStatus = xProvider.Items(77)
      lngTotCtrlStat = xItemTempHomeStatus.RecordCount
      If lngTotCtrlStat <> 0 Then
        For lngTritiumSelcallStatNum = 1 To lngTotCtrlStat
          lngNewRec = xItemHomeStatus.AddRecord
          xItemHomeStatus.Fields("DSDBM_HOME_STATUS_LABELS_VALUE").ValueLong(lngNewRec) = xItemTempHomeStatus.Fields("DSDBM_HOME_STATUS_VALUE").ValueLong(lngTritiumSelcallStatNum)
          xItemHomeStatus.Fields("DSDBM_HOME_STATUS_LABELS_LABEL").ValueString(lngNewRec) = xItemTempHomeStatus.Fields("DSDBM_HOME_STATUS_LABEL").ValueString(lngTritiumSelcallStatNum)
        Next
      End If
      Call xProvider.Items(1131).CopyToItem(xProvider.Items(1132))
    End If
    xProvider = Nothing
    Return True
  End Function

  ''' <summary>
  ''' Merges the digital output labels of item 1132 back into item 77 by value. An existing label
  ''' with that value is overwritten; otherwise a record is added. Records are added after the sort,
  ''' so they sit at the end.
  ''' </summary>
  Public Function GenerateHomeStatusTable(ByRef objTier As Itier) As Boolean
    Dim xProvider As Iprovider
    Dim xItemTempHomeStatus As IdbItem
    Dim xItemHomeStatus As IdbItem
    Dim lngTotCtrlStat As Integer
    Dim lngTritiumSelcallStatNum As Integer
    Dim lngRealNewRec As Integer
    Dim xSortField(0) As IdbField


    xProvider = objTier.CurrentProvider
    xItemTempHomeStatus = xProvider.Items(1132)
    xItemHomeStatus = xProvider.Items(77)
    xProvider = Nothing

    xSortField(0) = xItemHomeStatus.Fields("DSDBM_HOME_STATUS_LABELS_VALUE")
    Call xItemHomeStatus.SortValuesByField(xSortField, -1)

    lngTotCtrlStat = xItemTempHomeStatus.RecordCount
    If lngTotCtrlStat <> 0 Then
      For lngTritiumSelcallStatNum = 1 To lngTotCtrlStat
        lngRealNewRec = xItemHomeStatus.FindRecNumOfId("DSDBM_HOME_STATUS_LABELS_VALUE", xItemTempHomeStatus.Fields("DSDBM_HOME_PROGIO_STATUS_VALUE").ValueLong(lngTritiumSelcallStatNum), CVOptBase.optBaseOne)
        If lngRealNewRec = -1 Then
          lngRealNewRec = xItemHomeStatus.AddRecord
        End If
        xItemHomeStatus.Fields("DSDBM_HOME_STATUS_LABELS_VALUE").ValueLong(lngRealNewRec) = xItemTempHomeStatus.Fields("DSDBM_HOME_PROGIO_STATUS_VALUE").ValueLong(lngTritiumSelcallStatNum)
        xItemHomeStatus.Fields("DSDBM_HOME_STATUS_LABELS_LABEL").ValueString(lngRealNewRec) = xItemTempHomeStatus.Fields("DSDBM_HOME_PROGIO_STATUS_LABEL").ValueString(lngTritiumSelcallStatNum)
      Next
    End If
    Return True
  End Function

  ''' <summary>
  ''' Splits the home labels of the system using status labels. Labels whose value belongs to one of
  ''' its digital output control statuses move from item 77 into item 1132, and then the filtered
  ''' grids are rebuilt.
  ''' </summary>
  Public Function ConstructHomeStatuses(ByRef objTier As Itier) As Boolean
    Dim blnFound As Boolean
    Dim eCtrlStatType As rdclcm_controlType_t
    Dim lngProgIOStatusVal As Integer
    Dim lngAutoAckLabels As Integer
    Dim nextAval As Integer
    Dim collectProgIOAndStatHome As Integer
    Dim cStatReg() As Integer
    Dim xItemHomeStatControlHome As IdbItem
    Dim xItemAutoAckAlphaAndRefs As IdbItem
    Dim xItemProgIOStatus As IdbItem
    Dim xItemTempHomeStatus As IdbItem

    Dim xProvider As Iprovider
    Dim idx As Integer, lngSel As Integer, testSel As Integer

    xProvider = objTier.CurrentProvider

    blnFound = False

    'Find which selcall rec has use status labels set to true
    With xProvider.Items(29).Fields("DSDBM_SELCALL_USE_STATUS_LABELS")
      For lngAutoAckLabels = 1 To .RecordCount
        If .ValueLong(lngAutoAckLabels) = 1 Then
          lngSel = lngAutoAckLabels
          blnFound = True
          ' blnFound is already True here, so the first selcall record with use status labels set
          ' is the one used.
          If blnFound Then Exit For
        End If
      Next
    End With

    ' When no system uses status labels, nothing is built and the call still succeeds.
    If blnFound = False Then Return True

    testSel = xProvider.Items(29).Fields("SignalSystemId").ValueLong(lngSel)

    xItemHomeStatControlHome = xProvider.Items(77)
    'Auto ack alpha and ref data
    xItemAutoAckAlphaAndRefs = xProvider.Items(73)
    'homestat to strip status labels from
    xItemProgIOStatus = xProvider.Items(32)
    'Temp home status
    xItemTempHomeStatus = xProvider.Items(1132)
    ' Item 1132 is emptied first, so afterwards it holds only the rows found below.
    If xItemTempHomeStatus.RecordCount <> 0 Then
      xItemTempHomeStatus.EmptyItem(True)
    End If
    xProvider = Nothing
    For lngAutoAckLabels = 1 To xItemHomeStatControlHome.RecordCount
      ' ALPHA_REF holds a zero-based index into item 73, so adding 1 gives back the record number.
      ' Labels are refreshed from item 73 before any are moved out below.
      xItemHomeStatControlHome.Fields("DSDBM_HOME_STATUS_LABELS_LABEL").ValueString(lngAutoAckLabels) = xItemAutoAckAlphaAndRefs.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(xItemHomeStatControlHome.Fields("DSDBM_HOME_STATUS_LABELS_ALPHA_REF").ValueLong(lngAutoAckLabels) + 1)
    Next
    'Copy those in progio status
    If xItemProgIOStatus.FindMatchesLong("SignalSystemId", testSel, cStatReg) Then
      For lngAutoAckLabels = 0 To VB6ArrayMethods.UBound6(cStatReg, 1)
        eCtrlStatType = xItemProgIOStatus.Fields("Type").ValueLong(cStatReg(lngAutoAckLabels))
        If IsDigitalOutputControlStatus(eCtrlStatType) Then
          lngProgIOStatusVal = xItemProgIOStatus.Fields("Value").ValueLong(cStatReg(lngAutoAckLabels))
          ' A digital output status takes over the home label with the same value. The label moves
          ' into item 1132 with its control type and is deleted from item 77, so each value sits
          ' in only one of the two tables.
          nextAval = xItemHomeStatControlHome.FindRecNumOfId("DSDBM_HOME_STATUS_LABELS_VALUE", lngProgIOStatusVal, CVOptBase.optBaseOne)
          If nextAval <> -1 Then
            collectProgIOAndStatHome = xItemHomeStatControlHome.Fields("DSDBM_HOME_STATUS_LABELS_ALPHA_REF").ValueLong(nextAval)
            collectProgIOAndStatHome = collectProgIOAndStatHome + 1 'Due to base 0
            idx = xItemTempHomeStatus.AddRecord
            xItemTempHomeStatus.Fields("DSDBM_HOME_PROGIO_STATUS_VALUE").ValueLong(idx) = lngProgIOStatusVal
            xItemTempHomeStatus.Fields("DSDBM_HOME_PROGIO_STATUS_LABEL").ValueString(idx) = xItemAutoAckAlphaAndRefs.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(collectProgIOAndStatHome)
            xItemTempHomeStatus.Fields("DSDBM_SELCALL_CTRL_STATUS_TYPE").ValueLong(idx) = eCtrlStatType
            xItemHomeStatControlHome.DeleteRecord(nextAval)
          End If
        End If
      Next
    End If

    ' Rebuilds items 1130 and 1131 from the tables built above. Inside, the use-labels check is
    ' made against the selcall record found above.
    UpdateFilteredHomeStatusLabels(objTier, lngSel)


    Return True
  End Function

  ''' <summary>
  ''' Fills the combo with the values from 0 up to the system maximum minus one that no control
  ''' status, burst or home label uses. The row's own value is removed as well, since no record is
  ''' exempted.
  ''' </summary>
  Public Function GetListAvailableStatuses(ByVal objTier As Itier, ByVal xComboItems As List(Of String), ByVal strUIID As String, ByVal lngRec As Integer) As Boolean
    Dim xProvider As Iprovider
    Dim lngSelcallRec As Integer
    Dim xAvailableStatus As VLong
    Dim eTxEnabled As dsdbm_enable_t

    xProvider = objTier.CurrentProvider
    lngSelcallRec = xProvider.Field("CurrentSelcallNumber").ValueLong(1)
    xAvailableStatus = InitialiseStatusList(MaxStatuses(objTier, lngSelcallRec))
    eTxEnabled = dsdbm_enable_t.DSDBM_DISABLED

    ' Tx is read only for the control status value column. When Tx is enabled, the fixed-format
    ' burst values stay available.
    If StrComp(strUIID, "ControlStatusValue") = 0 AndAlso IsNumeric(xProvider.Items(1115).Fields("Tx").ValueLong(lngRec)) Then
      eTxEnabled = CType(xProvider.Items(1115).Fields("Tx").ValueLong(lngRec), dsdbm_enable_t)
    End If

    'Remove excistng statuses from the array...
    Call FilterAvailableControlStatuses(objTier, xAvailableStatus, strUIID, eTxEnabled, -1)

    xProvider = Nothing

    xComboItems.Clear()

    If xAvailableStatus.Count Then
      For lngSelcallRec = 0 To xAvailableStatus.Count - 1
        xComboItems.Add(xAvailableStatus(lngSelcallRec).ToString)
      Next
    End If

    Return True
  End Function

  ''' <summary>
  ''' Lists the values of the current selcall's digital output control statuses in ascending order.
  ''' When nothing matches, the combo keeps its previous items.
  ''' </summary>
  Public Function GetListDigitalOutputStatuses(ByVal objTier As Itier, ByVal xComboItems As List(Of String)) As Boolean
    Dim lngTotalOutChanControlStatuses As Integer
    Dim xItemProgIo As IdbItem
    Dim lngSelcallRecord As Integer
    Dim lngSelcallID As Integer
    Dim lngiProgIOCtrlStatForSelcall() As Integer
    Dim xAvailableStatus As New VLong

    xAvailableStatus.Capacity = 6
    xAvailableStatus.Sorted = True

    With objTier.CurrentProvider
      xItemProgIo = .Items(32)
      lngSelcallRecord = .Field("CurrentSelcallNumber").ValueLong(1)
      lngSelcallID = .Items(29).Fields("SignalSystemId").ValueLong(lngSelcallRecord)
      If (xItemProgIo.FindMatchesLong("SignalSystemId", lngSelcallID, lngiProgIOCtrlStatForSelcall)) = True Then
        With xItemProgIo
          For lngSelcallRecord = 0 To VB6ArrayMethods.UBound6(lngiProgIOCtrlStatForSelcall, 1)
            If IsDigitalOutputControlStatus(.Fields("Type").ValueLong(lngiProgIOCtrlStatForSelcall(lngSelcallRecord))) = True Then
              Call xAvailableStatus.Add(.Fields("Value").ValueLong(lngiProgIOCtrlStatForSelcall(lngSelcallRecord)))
            End If
          Next
        End With
      End If
    End With
    lngTotalOutChanControlStatuses = xAvailableStatus.Count - 1

    If lngTotalOutChanControlStatuses >= 0 Then
      xComboItems.Clear()
      For lngSelcallRecord = 0 To lngTotalOutChanControlStatuses
        xComboItems.Add(xAvailableStatus(lngSelcallRecord).ToString)
      Next
    End If

    Return True
  End Function

  ''' <summary>
  ''' Keeps each control status type unique. When another record already has newType, the user is
  ''' asked to swap, and answering No returns False with nothing changed. Item 1131 rows for digital
  ''' output types follow the value of the record that now holds the type.
  ''' </summary>
  Public Function ValidateChangedControlStatusType(ByRef objTier As Itier, ByVal newType As rdclcm_controlType_t, ByVal lngRec As Integer) As Boolean
    Dim eLocalPrev As rdclcm_controlType_t
    Dim eLocalNew As rdclcm_controlType_t

    Dim lngRec1 As Integer
    Dim strMessage As String = String.Empty
    Dim xProvider As Iprovider
    Dim lngStatusValue As Integer
    Dim slotSwapDone As Boolean = False
    Dim lngItr As Integer
    Dim xItemControlStatusValues As IdbItem
    Dim xItemControlStatusOutput As IdbItem
    Dim strNewValue As String
    Dim intValue As Integer
    Dim lngSwp1 As Integer
    Dim lngSwp2 As Integer

    xProvider = objTier.CurrentProvider
    xItemControlStatusValues = xProvider.Items(1115)
    xItemControlStatusOutput = xProvider.Items(1131)
    xProvider = Nothing

    For lngRec1 = 1 To xItemControlStatusValues.RecordCount
      If lngRec1 <> lngRec Then
        If newType = xItemControlStatusValues.Fields("Type").ValueLong(lngRec1) Then
          'Swap slots with this one
          strMessage = SharedResources.TheControlStatusTypeMustBeUniqueThisTypeHasBeenUsedByControlStatusValue_Tk0__Tk1_DoYouWantToSwapThem
          lngStatusValue = xItemControlStatusValues.Fields("ValueTracker").ValueLong(lngRec1)
          strNewValue = lngStatusValue.ToString
          If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, strNewValue, Environment.NewLine) = MsgBoxResult.Yes Then

            'Need to swap these two...
            eLocalPrev = xItemControlStatusValues.Fields("Type").ValueLong(lngRec)
            ' Both lookups go by type in item 1131. If both rows exist, their values are
            ' exchanged. If only one exists, it takes the value of the record that now owns its
            ' type.
            If IsDigitalOutputControlStatus(eLocalPrev) Or IsDigitalOutputControlStatus(newType) Then
              lngSwp1 = -1
              lngSwp2 = -1
              For lngItr = 1 To xItemControlStatusOutput.RecordCount
                intValue = xItemControlStatusOutput.Fields("DSDBM_SELCALL_CTRL_STATUS_TYPE").ValueLong(lngItr)
                If intValue = newType Then
                  lngSwp2 = lngItr
                End If
                If intValue = eLocalPrev Then
                  lngSwp1 = lngItr
                End If
              Next
              If lngSwp1 <> -1 And lngSwp2 <> -1 Then
                With xItemControlStatusOutput.Fields("DSDBM_HOME_PROGIO_STATUS_VALUE")
                  intValue = .ValueLong(lngSwp1)
                  .ValueLong(lngSwp1) = .ValueLong(lngSwp2)
                  .ValueLong(lngSwp2) = intValue
                End With
                slotSwapDone = True
              ElseIf lngSwp1 <> -1 Then
                xItemControlStatusOutput.Fields("DSDBM_HOME_PROGIO_STATUS_VALUE").ValueLong(lngSwp1) = xItemControlStatusValues.Fields("ValueTracker").ValueLong(lngRec1)
              ElseIf lngSwp2 <> -1 Then
                xItemControlStatusOutput.Fields("DSDBM_HOME_PROGIO_STATUS_VALUE").ValueLong(lngSwp2) = xItemControlStatusValues.Fields("ValueTracker").ValueLong(lngRec)
              End If
            End If
            ' lngRec1 receives the old type of lngRec, so the two records trade types.
            xItemControlStatusValues.Fields("Type").ValueLong(lngRec) = newType
            xItemControlStatusValues.Fields("Type").ValueLong(lngRec1) = eLocalPrev
            objTier.Messenger.RefreshGridByUIID("ControlStatusType")
          Else
            Return False
          End If
        End If
      End If
    Next
    'Need to now change any output status if needed. Can only do it here if slots arnent swapped.
    If Not slotSwapDone Then
      eLocalNew = xItemControlStatusValues.Fields("Type").ValueLong(lngRec)

      If IsDigitalOutputControlStatus(eLocalNew) Then
        For lngItr = 1 To xItemControlStatusOutput.RecordCount
          If xItemControlStatusOutput.Fields("DSDBM_SELCALL_CTRL_STATUS_TYPE").ValueLong(lngItr) = eLocalNew Then
            'Delete this entry...
            xItemControlStatusOutput.DeleteRecord(lngItr)
          End If
        Next
      End If

      If IsDigitalOutputControlStatus(newType) Then
        lngItr = xItemControlStatusOutput.AddRecord
        xItemControlStatusOutput.Fields("DSDBM_HOME_PROGIO_STATUS_VALUE").ValueLong(lngItr) = xItemControlStatusValues.Fields("ValueTracker").ValueLong(lngRec)
        xItemControlStatusOutput.Fields("DSDBM_SELCALL_CTRL_STATUS_TYPE").ValueLong(lngItr) = newType
        xItemControlStatusOutput.Fields("DSDBM_HOME_PROGIO_STATUS_LABEL").ValueString(lngItr) = GetStatusConstString(newType)
      End If
    End If

    ValidateChangedControlStatusType = True

  End Function

  ''' <summary>
  ''' The value is accepted only when CheckControlStatusConflicts passes, and then every item 1131
  ''' row holding the old value moves to the new one. On a conflict the result is False and nothing
  ''' changes here.
  ''' </summary>
  Public Function ValidateChangedControlStatusValue(ByRef objTier As Itier, ByVal lngNewValue As Integer, ByVal lngRec As Integer) As Boolean
    Dim xProvider As Iprovider
    Dim xItemControlStatusValues As IdbItem
    Dim xItemControlStatusOutput As IdbItem
    Dim lngStatusValueBeingChanged As Integer
    Dim lngItr As Integer
    Dim eTxEnabled As dsdbm_enable_t

    xProvider = objTier.CurrentProvider
    xItemControlStatusValues = xProvider.Items(1115)
    xItemControlStatusOutput = xProvider.Items(1131)
    xProvider = Nothing

    lngStatusValueBeingChanged = xItemControlStatusValues.Fields("ValueTracker").ValueLong(lngRec)
    eTxEnabled = xItemControlStatusValues.Fields("Tx").ValueLong(lngRec)
    If CheckControlStatusConflicts(objTier, lngNewValue, eTxEnabled) Then
      With xItemControlStatusOutput.Fields("DSDBM_HOME_PROGIO_STATUS_VALUE")
        For lngItr = 1 To .RecordCount
          If .ValueLong(lngItr) = lngStatusValueBeingChanged Then
            .ValueLong(lngItr) = lngNewValue
          End If
        Next
      End With
      ValidateChangedControlStatusValue = True
    End If
  End Function

  ''' <summary>
  ''' Fills in the control status record just appended to item 1115, which must be its last record.
  ''' It takes the lowest free value, and the lowest type from 0 to 12 that no other record uses.
  ''' </summary>
  Public Function CheckAddedControlStatus(ByRef objTier As Itier) As Boolean
    Dim xProv As Iprovider
    Dim xItemContExpStats As IdbItem
    Dim xItemContStatsOutputs As IdbItem
    Dim lngLoopRec As Integer
    Dim lngRecForItem As Integer
    Dim lngControlSelcallNumber As Integer
    Dim lngControlSelcallID As Integer
    Dim lngControlStatus As Integer
    Dim xTotalControlStatus As VLong
    Dim eControlStatType As rdclcm_controlType_t
    Dim xAvailableStatus As VLong

    xProv = objTier.CurrentProvider
    xItemContExpStats = xProv.Items(1115)
    xItemContStatsOutputs = xProv.Items(1131)
    lngControlSelcallNumber = xProv.Field("CurrentSelcallNumber").ValueLong(1)
    lngControlSelcallID = xProv.Items(29).Fields("SelcallID").ValueLong(lngControlSelcallNumber)
    xProv = Nothing

    xAvailableStatus = New VLong
    xTotalControlStatus = New VLong
    xAvailableStatus.Capacity = 12
    xAvailableStatus.Sorted = True
    ' New list of all control statuses
    For lngControlStatus = 0 To 12
      Call xAvailableStatus.Add(lngControlStatus)
    Next

    'Get list of status values that are NOT in use...
    xTotalControlStatus = InitialiseStatusList(MaxStatuses(objTier, lngControlSelcallNumber))
    lngLoopRec = xItemContExpStats.RecordCount

    ' Remove those that are currently associated with a Selcall System...
    For lngControlStatus = 1 To xItemContExpStats.RecordCount
      If lngLoopRec <> lngControlStatus Then
        lngRecForItem = xAvailableStatus.Find(xItemContExpStats.Fields("Type").ValueLong(lngControlStatus))
        If lngRecForItem <> -1 Then Call xAvailableStatus.Remove(lngRecForItem)
      End If
    Next


    ' Tx is passed as disabled, so fixed-format burst values are excluded as well. The new
    ' record's own value is exempted.
    Call FilterAvailableControlStatuses(objTier, xTotalControlStatus, "ControlStatusValue", dsdbm_enable_t.DSDBM_DISABLED, lngLoopRec)

    'Insert new record with next available status and Type
    With xItemContExpStats
      .Fields("SelcallID").ValueLong(lngLoopRec) = lngControlSelcallID
      ' Both lists are sorted, so index 0 is the lowest free entry.
      .Fields("ValueTracker").ValueLong(lngLoopRec) = xTotalControlStatus(0)
      .Fields("Type").ValueLong(lngLoopRec) = xAvailableStatus(0)
    End With

    ' Only the home system gets a digital output row in item 1131.
    If modTierSupport.gobjLocalTier.SelcallUtils.IsCurrentSystemHomeSystem(objTier, -1) Then
      eControlStatType = xItemContExpStats.Fields("Type").ValueLong(lngLoopRec)
      If IsDigitalOutputControlStatus(eControlStatType) = True Then
        lngControlStatus = xItemContStatsOutputs.AddRecord
        xItemContStatsOutputs.Fields("DSDBM_HOME_PROGIO_STATUS_VALUE").ValueLong(lngControlStatus) = xItemContExpStats.Fields("ValueTracker").ValueLong(lngLoopRec)
        xItemContStatsOutputs.Fields("DSDBM_SELCALL_CTRL_STATUS_TYPE").ValueLong(lngControlStatus) = xItemContExpStats.Fields("Type").ValueLong(lngLoopRec)
        xItemContStatsOutputs.Fields("DSDBM_HOME_PROGIO_STATUS_LABEL").ValueString(lngControlStatus) = GetStatusConstString(eControlStatType)
      End If
    End If
    CheckAddedControlStatus = True

  End Function

  ''' <summary>
  ''' Fills the home status label just appended to item 1130, which is its last record. It gets the
  ''' lowest value not used by a control status or another home label, and a label built from that
  ''' number.
  ''' </summary>
  Public Function AddStatusLabel(ByRef objTier As Itier) As Boolean
    Dim xProvider As Iprovider
    Dim xItemHomeStatus As IdbItem
    Dim lngItemHomeStatus As Integer
    Dim lngNextAvalValue As Integer
    Dim xTotalControlStatus As VLong
    Dim lngForSearching As Integer
    Dim lngControlStatusIndex As Integer

    xTotalControlStatus = InitialiseStatusList(MaxStatuses(objTier))

    xProvider = objTier.CurrentProvider
    xItemHomeStatus = xProvider.Items(1130)
    lngItemHomeStatus = xItemHomeStatus.RecordCount

    With xProvider.Items(1115).Fields("ValueTracker")

      For lngControlStatusIndex = 1 To .RecordCount
        lngForSearching = xTotalControlStatus.Find(.ValueLong(lngControlStatusIndex))
        If lngForSearching <> -1 Then Call xTotalControlStatus.Remove(lngForSearching)
      Next
    End With


    'Search thru home status for next status
    With xItemHomeStatus.Fields("DSDBM_HOME_STATUS_VALUE")
      ' Stops before the last record, which is the one being filled.
      For lngControlStatusIndex = 1 To lngItemHomeStatus - 1
        lngForSearching = xTotalControlStatus.Find(.ValueLong(lngControlStatusIndex))
        If lngForSearching <> -1 Then Call xTotalControlStatus.Remove(lngForSearching)
      Next
      lngNextAvalValue = xTotalControlStatus(0)
      .ValueLong(lngItemHomeStatus) = lngNextAvalValue
    End With

    xProvider = Nothing
    xItemHomeStatus.Fields("DSDBM_HOME_STATUS_LABEL").ValueString(lngItemHomeStatus) = String.Format(SharedResources.Status__Tk0_, lngNextAvalValue)

    AddStatusLabel = True
  End Function

  Public Function GetControlStatusValue(ByRef objTier As Itier, ByVal strDerivedFieldID As String, ByVal lngRec As Integer) As Boolean
    With objTier.CurrentProvider.Items(32)
      ' ValueTracker takes the stored Value for this row of item 32; SetControlStatusValue copies
      ' it back.
      .Fields("ValueTracker").ValueLong(lngRec) = .Fields("Value").ValueLong(lngRec)
    End With
  End Function

  Public Function SetControlStatusValue(ByRef objTier As Itier, ByVal strDerivedFieldID As String, ByVal lngRec As Integer) As Boolean
    With objTier.CurrentProvider.Items(32)
      .Fields("Value").ValueLong(lngRec) = .Fields("ValueTracker").ValueLong(lngRec)
    End With
  End Function


  ''' <summary>
  ''' Returns the sorted values 0 to lngMax - 1, so lngMax 16 gives 0 to 15.
  ''' </summary>
  Private Function InitialiseStatusList(Optional ByVal lngMax As Integer = 100) As VLong
    InitialiseStatusList = New VLong
    InitialiseStatusList.Capacity = lngMax
    InitialiseStatusList.Sorted = True
    For iLoop As Integer = 0 To lngMax - 1
      InitialiseStatusList.Add(iLoop)
    Next
  End Function

  ''' <summary>
  ''' Status labels may only be added on the system that uses labels, and a control status needs at
  ''' least one free value. In both cases, items 1115 and 1130 together must stay below the limit
  ''' set by the S count of the Tx format.
  ''' </summary>
  Public Function CanAddStatusRecord(ByRef objTier As Itier, ByVal blnControlStatus As Boolean) As Boolean
    Dim xTotalControlStatus As VLong
    Dim blnHomeStatus As Boolean
    Dim xProvider As Iprovider
    Dim xSelcallItem As IdbItem
    Dim lngSelcallRecord As Integer
    Dim strTXFormat As String = String.Empty
    Dim strErrorText As String = String.Empty
    Dim lngMaxStatuses As Integer

    xProvider = objTier.CurrentProvider

    lngSelcallRecord = xProvider.Field("CurrentSelcallNumber").ValueLong(1)
    xSelcallItem = xProvider.Items(29)

    If blnControlStatus = False Then
      blnHomeStatus = xSelcallItem.Fields("DSDBM_SELCALL_USE_STATUS_LABELS").ValueLong(lngSelcallRecord) = 1
    End If

    strTXFormat = xSelcallItem.Fields("DerivedTxFormat").ValueString(lngSelcallRecord)

    xSelcallItem = Nothing

    If Not blnControlStatus Then
      If Not blnHomeStatus Then
        strErrorText = SharedResources.OnlyTheSignallingSystemThatHasUseLabelsEnabledMayDefineStatusLabelsStatusLabelsCannotBeAddedToThisSi
        Call objTier.Messenger.MsgBox(strErrorText, MsgBoxStyle.Exclamation)
        Return False
      End If
    Else

      xTotalControlStatus = InitialiseStatusList(MaxStatuses(objTier, lngSelcallRecord))

      Call FilterAvailableControlStatuses(objTier, xTotalControlStatus, "ControlStatusValue", dsdbm_enable_t.DSDBM_DISABLED)

      CanAddStatusRecord = xTotalControlStatus.Count > 0
      If Not CanAddStatusRecord Then
        strErrorText = SharedResources.CannotAddAControlStatusAllPossibleStatusValuesAreInUsePleaseRemoveOneOrMoreAutoacknowledgeAniFixedFo
        Call objTier.Messenger.MsgBox(strErrorText, MsgBoxStyle.Exclamation)
        Exit Function
      End If
    End If

    ' One S allows 16 statuses in total, two allow 100, and any other count allows none. With
    ' format SS, 60 control statuses plus 39 labels still permit one more, bringing the total to
    ' 100.
    Select Case CharCount(strTXFormat, "S")
      Case 1 : lngMaxStatuses = 16
      Case 2 : lngMaxStatuses = 100
      Case Else : lngMaxStatuses = 0
    End Select

    If xProvider.Items(1115).RecordCount + xProvider.Items(1130).RecordCount < lngMaxStatuses Then
      CanAddStatusRecord = True
    Else
      strErrorText = SharedResources.ATotalOf_Tk0_StatusesMayBeDefinedForThisSignallingSystemBasedOnTheNumberOfSCharactersInTheTxFormat_T
      Dim args(1) As String
      args(0) = lngMaxStatuses.ToString
      args(1) = strTXFormat

      Call objTier.Messenger.MsgBox(strErrorText, MsgBoxStyle.Exclamation, args)
      CanAddStatusRecord = False
    End If
    xProvider = Nothing

  End Function


  ''' <summary>
  ''' Reads the value from item 1115, so this must run before that record is removed. Only the first
  ''' item 1131 row with that value is deleted.
  ''' </summary>
  Public Function DeleteControlStatus(ByRef objTier As Itier, ByVal lngRec As Integer) As Boolean
    Dim xItemDigitalOut As IdbItem
    Dim statusValueTrack As IdbItem
    Dim lngTracker As Integer
    Dim idx As Integer

    With objTier.CurrentProvider
      xItemDigitalOut = .Items(1131)
      statusValueTrack = .Items(1115)
    End With

    lngTracker = statusValueTrack.Fields("ValueTracker").ValueLong(lngRec)

    For idx = 1 To xItemDigitalOut.RecordCount
      If xItemDigitalOut.Fields("DSDBM_HOME_PROGIO_STATUS_VALUE").ValueLong(idx) = lngTracker Then
        xItemDigitalOut.DeleteRecord(idx)
        Exit For
      End If
    Next
    DeleteControlStatus = True
  End Function

  ''' <summary>
  ''' Item 1131 is not cleared here, so each call appends another row per digital output control
  ''' status.
  ''' </summary>
  Public Function CopyControlStatusesToFilteredGrid(ByRef objTier As Itier) As Boolean
    Dim xProv As Iprovider
    Dim xItemContExpStats As IdbItem
    Dim xItemContStatsOutputs As IdbItem
    Dim lngLoop As Integer
    Dim eControlStatType As rdclcm_controlType_t
    Dim lngNewRecForOutputs As Integer

    xProv = objTier.CurrentProvider
    xItemContExpStats = xProv.Items(1115)
    xItemContStatsOutputs = xProv.Items(1131)
    xProv = Nothing

    For lngLoop = 1 To xItemContExpStats.RecordCount
      eControlStatType = xItemContExpStats.Fields("Type").ValueLong(lngLoop)
      If IsDigitalOutputControlStatus(eControlStatType) = True Then
        lngNewRecForOutputs = xItemContStatsOutputs.AddRecord
        xItemContStatsOutputs.Fields("DSDBM_HOME_PROGIO_STATUS_VALUE").ValueLong(lngNewRecForOutputs) = xItemContExpStats.Fields("ValueTracker").ValueLong(lngLoop)
        xItemContStatsOutputs.Fields("DSDBM_SELCALL_CTRL_STATUS_TYPE").ValueLong(lngNewRecForOutputs) = xItemContExpStats.Fields("Type").ValueLong(lngLoop)
        xItemContStatsOutputs.Fields("DSDBM_HOME_PROGIO_STATUS_LABEL").ValueString(lngNewRecForOutputs) = GetStatusConstString(eControlStatType)
      End If
    Next

    Return True
  End Function

  ''' <summary>
  ''' Only the six output on/off types count as digital outputs. These are the types mirrored into
  ''' item 1131.
  ''' </summary>
  Private Function IsDigitalOutputControlStatus(ByVal eCtrlStatType As rdclcm_controlType_t) As Boolean
    IsDigitalOutputControlStatus = False
    Select Case eCtrlStatType
      Case rdclcm_controlType_t.RDCLCM_CTRL_TYPE_OUTPUT_1_ON, rdclcm_controlType_t.RDCLCM_CTRL_TYPE_OUTPUT_2_ON, _
           rdclcm_controlType_t.RDCLCM_CTRL_TYPE_OUTPUT_3_ON, rdclcm_controlType_t.RDCLCM_CTRL_TYPE_OUTPUT_1_OFF, _
           rdclcm_controlType_t.RDCLCM_CTRL_TYPE_OUTPUT_2_OFF, rdclcm_controlType_t.RDCLCM_CTRL_TYPE_OUTPUT_3_OFF
        Return True
    End Select
  End Function

  Private Function MaxStatuses(ByRef objTier As Itier, Optional ByVal lngSelcallRec As Integer = -1) As Integer

    Dim xProvider As Iprovider
    Dim strTxFormat As String = String.Empty

    xProvider = objTier.CurrentProvider

    If lngSelcallRec = -1 Then lngSelcallRec = xProvider.Field("CurrentSelcallNumber").ValueLong(1)
    strTxFormat = xProvider.Items(29).Fields("DerivedTxFormat").ValueString(lngSelcallRec)

    ' Unlike CanAddStatusRecord, formats without one or two S still offer 100 values here.
    Select Case CharCount(strTxFormat, "S")
      Case 1 : MaxStatuses = 16
      Case 2 : MaxStatuses = 100
      Case Else : MaxStatuses = 100
    End Select

    xProvider = Nothing

  End Function

  Public Sub ResetStatusLabels(ByVal objTier As Itier)
    With objTier.CurrentProvider
      Call .ClearItemValues(1132, False)
      Call .ClearItemValues(1131, False)
      Call .ClearItemValues(1130, False)
      Call .ClearItemValues(77, False)
    End With
  End Sub

  ''' <summary>
  ''' A value already used as an auto-acknowledge free-form status burst (item 1080) or an ANI one
  ''' (item 1078) is refused. Fixed-format bursts in item 1104 count only when Tx processing is not
  ''' enabled.
  ''' </summary>
  Private Function CheckControlStatusConflicts(ByVal objTier As Itier, ByVal lngStatusVal As Integer, ByVal eTxEnabled As dsdbm_enable_t) As Boolean
    Dim xProvider As Iprovider
    Dim strErrorText As String
    xProvider = objTier.CurrentProvider
    If xProvider.Items(1080).CountMatchesString("DSDBM_SELCALL_FREE_FORM_STATUS_BURST", CStr(lngStatusVal)) <> 0 Then
      strErrorText = SharedResources.TheStatusValue_Tk0_CannotBeUsedAsAControlStatusItIsInUseAsAStatusBurstForAnAutoacknowledgementPresetS
      Call objTier.Messenger.MsgBox(strErrorText, MsgBoxStyle.Exclamation, lngStatusVal.ToString)
      Return False
    End If
    If xProvider.Items(1078).CountMatchesString("DSDBM_SELCALL_FREE_FORM_STATUS_BURST", CStr(lngStatusVal)) <> 0 Then
      strErrorText = SharedResources.TheStatusValue_Tk0_CannotBeUsedAsAControlStatusItIsInUseAsAStatusBurstForAnAniPresetSequencePleaseSel
      Call objTier.Messenger.MsgBox(strErrorText, MsgBoxStyle.Exclamation, lngStatusVal.ToString)
      Return False
    End If
    If eTxEnabled <> dsdbm_enable_t.DSDBM_ENABLED Then
      If xProvider.Items(1104).CountMatchesString("BurstSequence", CStr(lngStatusVal)) <> 0 Then
        strErrorText = SharedResources.TheStatusValue_Tk0_CannotBeUsedAsAControlStatusItIsInUseAsAStatusBurstForFixedFormatBurstsAndTheContr
        Call objTier.Messenger.MsgBox(strErrorText, MsgBoxStyle.Exclamation, lngStatusVal.ToString)
        Return False
      End If
    End If
    xProvider = Nothing
    Return True
  End Function

  'vlSort is the sorted array of status values used in the dropdown box.
  'If ctrlStatRec is not -1, the status value of that control status record is left in the list.
  Private Function FilterAvailableControlStatuses(ByVal tier As Itier, ByRef vlSort As VLong, ByVal uiid As String, ByVal eTxEnabled As dsdbm_enable_t, Optional ByVal ctrlStatRec As Integer = -1) As Boolean

    ' A value stays in vlSort only if no control status, no home status label and, for the value
    ' column, no status burst uses it.
    Dim prov As Iprovider
    Dim status As IdbItem
    Dim pos As Integer
    Dim val As Integer = 0
    Dim burst As IdbItem
    Dim idx As Integer
    Dim field As IdbField


    prov = tier.CurrentProvider
    status = prov.Items(1115)
    For idx = 1 To status.RecordCount
      If ctrlStatRec <> -1 Then
        If idx <> ctrlStatRec Then
          pos = vlSort.Find(status.Fields("ValueTracker").ValueLong(idx))
          If pos <> -1 Then
            Call vlSort.Remove(pos)
          End If
        End If
      Else
        pos = vlSort.Find(status.Fields("ValueTracker").ValueLong(idx))
        If pos <> -1 Then
          Call vlSort.Remove(pos)
        End If
      End If
    Next

    status = Nothing

    If StrComp(uiid, "ControlStatusValue") = 0 Then

      burst = prov.Items(1080)
      For idx = 1 To burst.RecordCount
        ' Burst text that does not parse as a whole number is skipped. "05" parses to 5 and
        ' removes the same value as "5".
        If Integer.TryParse(burst.Fields("DSDBM_SELCALL_FREE_FORM_STATUS_BURST").ValueString(idx), val) = True Then
          pos = vlSort.Find(val)
          If pos <> -1 Then
            Call vlSort.Remove(pos)
          End If
        End If
      Next
      burst = Nothing
      burst = prov.Items(1078)
      For idx = 1 To burst.RecordCount
        If Integer.TryParse(burst.Fields("DSDBM_SELCALL_FREE_FORM_STATUS_BURST").ValueString(idx), val) = True Then
          pos = vlSort.Find(val)
          If pos <> -1 Then
            Call vlSort.Remove(pos)
          End If
        End If
      Next
      burst = Nothing
      If eTxEnabled <> dsdbm_enable_t.DSDBM_ENABLED Then
        burst = prov.Items(1104)
        For idx = 1 To burst.RecordCount
          If Integer.TryParse(burst.Fields("BurstSequence").ValueString(idx), val) = True Then
            pos = vlSort.Find(val)
            If pos <> -1 Then
              Call vlSort.Remove(pos)
            End If
          End If
        Next
        burst = Nothing
      End If
    End If

    ' Home status label values are removed for every column, not just the value column.
    field = prov.Items(1130).Fields("DSDBM_HOME_STATUS_VALUE")
    For idx = 1 To field.RecordCount
      pos = vlSort.Find(field.ValueLong(idx))
      If pos <> -1 Then
        Call vlSort.Remove(pos)
      End If
    Next
    field = Nothing
    prov = Nothing

    Return True

  End Function

  ''' <summary>
  ''' Before saving, every control status value in item 32 must fit the S count of its system's Rx
  ''' or Tx format.
  ''' </summary>
  Public Function FinalValidateControlStatus(ByRef objTier As Itier) As Boolean
    Dim tritSelcall As IdbItem
    Dim progIO As IdbItem
    Dim selcalls(,) As Integer
    Dim lngRowStats As Integer
    Dim lngRowProgIO As Integer
    Dim numSelcalls As Integer
    Dim sigSys As Integer
    Dim val As Integer
    Dim strErrorText As String = String.Empty

    Dim xProvider As Iprovider
    xProvider = objTier.CurrentProvider
    tritSelcall = xProvider.Items(29)
    numSelcalls = tritSelcall.RecordCount
    If numSelcalls = 0 Then Return True
    ' Column 0 holds SignalSystemId, column 1 the S count of the Tx format and column 2 the S
    ' count of the Rx format.
    ReDim selcalls(numSelcalls - 1, 2)

    For lngRowStats = 1 To numSelcalls
      selcalls(lngRowStats - 1, 0) = tritSelcall.Fields("SignalSystemId").ValueLong(lngRowStats)
      selcalls(lngRowStats - 1, 1) = CharCount(tritSelcall.Fields("DerivedTxFormat").ValueString(lngRowStats), "S")
      selcalls(lngRowStats - 1, 2) = CharCount(tritSelcall.Fields("DerivedRxFormat").ValueString(lngRowStats), "S")
    Next

    tritSelcall = Nothing

    sigSys = 1
    progIO = xProvider.Items(32)
    For lngRowProgIO = 1 To progIO.RecordCount
      val = progIO.Fields("SignalSystemId").ValueLong(lngRowProgIO)
      ' sigSys is kept from the previous row and is looked up again only when the id differs.
      If val <> selcalls(sigSys - 1, 0) Then
        For lngRowStats = 1 To numSelcalls
          If val = selcalls(lngRowStats - 1, 0) Then
            sigSys = lngRowStats
            Exit For
          End If
        Next
      End If
      val = progIO.Fields("ValueTracker").ValueLong(lngRowProgIO)
      ' Rx-enabled rows are checked against the Rx S count and Tx-enabled rows against the Tx S
      ' count. A row with both must pass both.
      If progIO.Fields("Rx").ValueLong(lngRowProgIO) = 1 Then
        If CheckRange(val, selcalls(sigSys - 1, 2)) = False Then
          strErrorText = SharedResources.OneOrMoreControlStatusValuesForSelcallSystem_Tk0_AreOutsideOfTheAllowedRangeTheseMustBeUpdatedBefore
          Call objTier.Messenger.MsgBox(strErrorText, MsgBoxStyle.Exclamation, CStr(selcalls(sigSys - 1, 0)))
          Return False
        End If
      End If
      If progIO.Fields("Tx").ValueLong(lngRowProgIO) = 1 Then
        If CheckRange(val, selcalls(sigSys - 1, 1)) = False Then
          strErrorText = SharedResources.OneOrMoreControlStatusValuesForSelcallSystem_Tk0_AreOutsideOfTheAllowedRangeTheseMustBeUpdatedBefore
          Call objTier.Messenger.MsgBox(strErrorText, MsgBoxStyle.Exclamation, CStr(selcalls(sigSys - 1, 0)))
          Return False
        End If
      End If
    Next

    progIO = Nothing
    xProvider = Nothing

    Return True

  End Function

  ''' <summary>
  ''' Zero S characters accept any value, one allows 0 to 15, two allow 0 to 99, and more than two
  ''' reject every value.
  ''' </summary>
  Private Function CheckRange(ByVal lngVal As Integer, ByVal lngCntS As Integer) As Boolean

    Select Case lngCntS
      Case 0 : Return True
      Case 1 : Return lngVal >= 0 And lngVal <= 15
      Case 2 : Return lngVal >= 0 And lngVal <= 99
    End Select
    Return False

  End Function

  Public Function ValidateTxProcessing(ByVal objTier As Itier, ByVal value As pcapps_controlStatus_t, ByVal lngRec As Integer) As Boolean
    Dim val As Integer
    Dim errMsg As String = String.Empty
    Dim sValPad As String
    Dim argument As String = String.Empty

    sValPad = String.Empty

    ' Turning Tx processing on needs no check, so it always passes.
    If value = pcapps_controlStatus_t.PCAPPS_CONTROL_STATUS_YES Then Return True

    With objTier.CurrentProvider
      val = .Items(1115).Fields("ValueTracker").ValueLong(lngRec)
      ' Single-digit values are also looked up with a leading zero, so 7 is matched as both "7"
      ' and "07".
      If VB6Methods.Len6(CStr(val)) < 2 Then sValPad = String.Concat("0", CStr(val))
      If .Items(1104).CountMatchesString("BurstSequence", CStr(val)) <> 0 Or .Items(1104).CountMatchesString("BurstSequence", sValPad) <> 0 Then
        errMsg = SharedResources.TxProcessingMustBeYesForThisControlStatusValue_Tk0_AsThereIsAFixedFormatStatusBurstThatUsesThatValue
        argument = CStr(val)
        Call objTier.Messenger.MsgBox(errMsg, MsgBoxStyle.Exclamation, argument)
        ValidateTxProcessing = False
      Else
        ValidateTxProcessing = True
      End If
    End With

  End Function

  Public Function ValidateChangedTxFormat(ByRef objTier As Itier, ByVal strFormat As String, ByVal lngRec As Integer, Optional blnFinal As Boolean = False) As Boolean
    Dim bError As Boolean = False
    Dim cssi As Integer
    Dim lngOldRec As Integer
    Dim lngMax As Integer
    Dim lngMin As Integer
    Dim proc As Integer
    Dim strErrorText As String = String.Empty
    Dim bStatusOK As Boolean
    With objTier.CurrentProvider
      If .Items(29).Fields("DSDBM_SELCALL_USE_STATUS_LABELS").ValueLong(lngRec) = 1 Then
        cssi = CharCount(strFormat, "S")
        ' Any other S count leaves both limits at 0, so every status value except 0 is out of
        ' range.
        Select Case cssi
          Case 1
            lngMax = 15
            lngMin = 0
          Case 2
            lngMin = 0
            lngMax = 99
        End Select

        ' The values checked are those of the filtered home labels in item 1130.
        For lngOldRec = 1 To .Items(1130).RecordCount
          proc = .Items(1130).Fields("DSDBM_HOME_STATUS_VALUE").ValueLong(lngOldRec)
          If proc > lngMax Or proc < lngMin Then
            bError = True
            Exit For
          End If
        Next
      End If
    End With
    bStatusOK = bError = False
    ' At the final check the message only informs, and False is returned. Otherwise, answering Yes
    ' accepts the values anyway and No returns False.
    If bError = True Then
      If blnFinal = True Then
        strErrorText = SharedResources.OneOrMoreStatusValuesForStatusLabelsAreOutsideOfTheAllowedRangeTheseMustBeUpdatedBeforeSavingToFileO
        Call objTier.Messenger.MsgBox(strErrorText, MsgBoxStyle.Exclamation)
      Else

        strErrorText = SharedResources.OneOrMoreStatusValuesForStatusLabelsAreOutsideOfTheAllowedRangeTheseMustBeUpdatedBeforeSavingToFileO

        If objTier.Messenger.MsgBox(strErrorText, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then Return True
      End If
    End If

    Return bStatusOK

  End Function

  Public Function FinalValidate(ByRef objTier As Itier) As Boolean
    Dim tritSelcall As IdbItem
    Dim lngRow As Integer
    FinalValidate = True

    tritSelcall = objTier.CurrentProvider.Items(29)
    ' Stops at the first system whose status label values are out of range.
    For lngRow = 1 To tritSelcall.RecordCount
      FinalValidate = ValidateChangedTxFormat(objTier, tritSelcall.Fields("DerivedTxFormat").ValueString(lngRow), lngRow, True)
      If FinalValidate = False Then Exit For
    Next
    tritSelcall = Nothing

  End Function

  Public Function ValidateStatusLabel(ByRef objTier As Itier, ByVal strUIID As String, ByVal strLabel As String, ByVal lngRec As Integer) As Boolean
    Dim strErrorText As String = String.Empty

    'Need to check new status label first, else users could add a system with one label, which would duplicate an existing label.
    With objTier.CurrentProvider
      ' A label must differ from every digital output label in item 1131 and every home status
      ' label in item 1130.
      If .Items(1131).Fields("DSDBM_HOME_PROGIO_STATUS_LABEL").FindString(strLabel) <> -1 Or .Items(1130).Fields("DSDBM_HOME_STATUS_LABEL").FindString(strLabel) <> -1 Then
        strErrorText = SharedResources.TheLabel_Tk0_HasBeenUsedAsAStatusLabelOrADigitalOutputControlStatusLabelPleaseEnterAUniqueLabelForTh
        Call objTier.Messenger.MsgBox(strErrorText, MsgBoxStyle.Exclamation, strLabel)
        ValidateStatusLabel = False
      Else
        ValidateStatusLabel = True
      End If
    End With

  End Function

  Public Function EnabledStateUseLabels(ByRef objTier As Itier, ByVal lngRec As Integer) As Boolean
    ' FindLong returns the first record with use labels set, or -1. The result is True only for
    ' that record, or for any record when none has it set.
    Dim field As Integer = objTier.CurrentProvider.Items(29).Fields("DSDBM_SELCALL_USE_STATUS_LABELS").FindLong(1)
    Return (field = lngRec Or field = -1)
  End Function


End Class
