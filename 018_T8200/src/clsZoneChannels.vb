Imports Types
Imports XpaCore
Imports ComVectorLib1
Imports DorteTia.VB6Library
Imports TssResources = TerminalSupportSoftwareResources.Properties.Resources

Public Class clsZoneChannels

  '================================================================================================================================
  'Purpose:  This function must be called on enterprogram to populate alpha labels item records
  'Inputs:   Object Provider
  '          Object Tier
  '
  'Outputs:  True/False
  '================================================================================================================================
  Public Function DeconstructAlphaLabels(ByRef objTier As ITier, ByRef objProvider As IProvider) As Boolean
    'called by deconstruct function
    Dim eAlpType        As dsdbm_alphaLabelType_t
    ' Rebuilds item 1119 from the zone labels of item 73 and writes channel and group labels back
    ' to items 5 and 16, stripping the "name:" prefix. Stops at the first label that fails and
    ' returns False; the cib order is restored either way.
    Dim bRtn            As Boolean
    Dim lngZoneId       As Int32
    Dim iLoop           As Int32
    Dim fldZoneSort(1)  As IdbField
    Dim fldAlphaType    As IdbField
    Dim fldAlphaRef     As IdbField
    Dim objItem73       As IdbItem
    Dim strAbbrev       As String = String.Empty

    bRtn = True    'preset

    'Sort the cib table so that the recmap is in order.  Zone records are assumed to be in order.
    'We need to ensure that order when creating the zone2block and block2zone fields.
    Dim vlSort As VLong
    Dim objCib As IdbItem = objTier.CurrentProvider.Items(7)
    fldZoneSort(0) = objCib.Fields("CibChannelBlockRec")
    fldZoneSort(1) = objCib.Fields("DSDBM_CIB_CHANNEL_NUMBER")
    ' Ordering by CibChannelBlockRec then channel number keeps cib records grouped by zone while
    ' channel labels look up their cib record by position.
    objCib.SortValuesByField(fldZoneSort, -1)
    objCib = Nothing

    'Sort the zones so groups can be sorted into zones.
    vlSort = New VLong()
    vlSort.Capacity = 26
    vlSort.Sorted = True
    objItem73 = objProvider.Items(73)
    If (objProvider.Items(34).Fields.Exists("DSDBM_SPECS_TORSO_NAME")) Then
      strAbbrev = objProvider.Items(34).Fields("DSDBM_SPECS_TORSO_NAME").ValueString(1)
      ' With an empty radio name no colon is added, and labels are taken unchanged.
      If strAbbrev <> vbNullString Then strAbbrev = strAbbrev & ":"    'standard colon
    End If

    If objItem73.RecordCount > 0 Then
      ' Zones are re-added from scratch, so each zone id becomes its record number in the cleared
      ' item.
      objTier.CurrentProvider.ClearItemValues(1119, True)   'clear raw items
      If objItem73 IsNot Nothing Then
        If objItem73.RecordCount Then
          fldAlphaType = objItem73.Fields("DSDBM_ALPHA_LABEL_TYPE")
          fldAlphaRef = objItem73.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID")
          For iLoop = 1 To objItem73.RecordCount                                          'loop through all labels
            eAlpType = fldAlphaType.ValueLong(iLoop)
            Select Case eAlpType
              Case dsdbm_alphaLabelType_t.DSDBM_ALT_ZONE
                If (AddZoneToRaw(objItem73, objProvider, iLoop, lngZoneId) = False) Then
                  bRtn = False
                  Exit For
                End If
                ' vlSort collects the first-label ids of the zone labels in ascending order, and
                ' group labels find their zone from it. All zone labels must therefore precede
                ' group labels in item 73, which is how WriteZonesRecords writes them.
                vlSort.Add(fldAlphaRef.ValueLong(iLoop))
              Case dsdbm_alphaLabelType_t.DSDBM_ALT_CHANNEL
                If (AddChannelLabelToRaw(objItem73, objProvider, iLoop, strAbbrev) = False) Then
                  bRtn = False
                  Exit For
                End If
              Case dsdbm_alphaLabelType_t.DSDBM_ALT_GLOBAL_PRESET
                If (gobjLocalTier.GlobalPresets.AddNameLabelToRaw(objItem73, objProvider, iLoop) = False) Then
                  bRtn = False
                  Exit For
                End If
              Case dsdbm_alphaLabelType_t.DSDBM_ALT_SCAN_GROUP, _
                dsdbm_alphaLabelType_t.DSDBM_ALT_FLEXI_SCAN_GROUP, _
                dsdbm_alphaLabelType_t.DSDBM_ALT_INZONE_SCAN_GROUP, _
                dsdbm_alphaLabelType_t.DSDBM_ALT_TALKGROUP_SCAN_GROUP
                If (AddScanGroupLabelToRaw(objItem73, objProvider, iLoop, vlSort, strAbbrev) = False) Then
                  bRtn = False
                  Exit For
                End If
            End Select
          Next
        End If
      End If
    End If

    'Put the cib table back in its pre-mod order.
    Dim objCibSorted As IdbItem = objTier.CurrentProvider.Items(7)
    fldZoneSort(0) = objCibSorted.Fields("DSDBM_CIB_ZONE_ID")
    fldZoneSort(1) = objCibSorted.Fields("DSDBM_CIB_CHANNEL_NUMBER")
    objCibSorted.SortValuesByField(fldZoneSort, -1)
    objCibSorted = Nothing
    Return bRtn

  End Function
  '================================================================================================================================
  'Purpose:  This function must be called on exitprogram to populate zone/channel items records
  'Inputs:   Object Provider
  '          Object Tier
  '
  'Outputs:  True/False
  '================================================================================================================================
  Public Function ConstructAlphaLabels(ByRef objTier As ITier, ByRef objProvider As IProvider) As Boolean
    ' The null label is written before the zone labels so that they start at record 2. If it
    ' fails, no zone records are written.
    Dim bRtn    As Boolean
    bRtn = WriteNullLabel(objTier, objProvider)
    If bRtn Then bRtn = WriteZonesRecords(objTier, objProvider)
    Return bRtn
  End Function
  '================================================================================================================================
  'Purpose:  function copies all items with a zoneid field to a raw record with a filter on the zone id
  'Inputs:   object tier
  'Outputs:  True/False
  'Date:     13Apr2005
  '================================================================================================================================
  Public Function GenerateFilteredChannels(ByVal tier As ITier) As Boolean
    ' Moves every row of item 5 into an emptied item 1123, loads the rows of zone id 1 back into
    ' item 5, and then prepares the selcall presets. UI updates are off during the copies.
    Dim blnOldAllowUIUpdates As Boolean
    Dim bRtn    As Boolean
    Dim zoneId As Integer
    Dim zoneChanItem As IdbItem
    Dim channelItem As IdbItem
    Dim provider As IProvider

    provider = tier.CurrentProvider

    With provider
      channelItem = .Items(5)
      zoneChanItem = .Items(1123)
      blnOldAllowUIUpdates = .UpdateUIOnFieldChange
    End With

    zoneId = 1
    zoneChanItem.EmptyItem(True)
    provider.UpdateUIOnFieldChange = False
    channelItem.CopyToItem(zoneChanItem)
    channelItem.EmptyItem(True)
    zoneChanItem.CopyToItemByFilterLong(channelItem, "ZoneID", zoneId)
    provider.UpdateUIOnFieldChange = blnOldAllowUIUpdates
    gobjLocalTier.SelcallChannelPresets.PrepareFilteredChannelPresets(tier)

    Return bRtn
  End Function
  '================================================================================================================================
  'Purpose:  function copies the current zone to the current zone/channel filtered item and
  'updates the current zone id or zone reference in the app
  'Inputs:   object tier
  'Outputs:  True/False
  '================================================================================================================================
  Public Function UpdateFilteredChannels(ByVal objTier As ITier, _
                                         ByVal lngZoneNr As Integer, _
                                         Optional ByVal blnRefreshGroups As Boolean = True) As Boolean
    'IN  objTier          - the current tier
    'IN  lngZoneNr        - the new zone number
    'IN  blnRefreshGroups - whether the scan groups are refreshed too
    'Called by:  tier objects resulting from a zone change, a sort or a filter change

    Dim blnOldAllowUIUpdates As Boolean
    ' Item 5 holds one zone's channels and item 1123 holds all zones. Switching writes item 5 back
    ' into 1123 under the zone it held, loads the zone at position lngZoneNr, and resets the
    ' current channel to 1.
    Dim blnOK           As Boolean
    Dim lngChannel      As Int32
    Dim lngLastZoneId   As Int32
    Dim lngZone         As Int32
    Dim lngZoneId       As Int32
    Dim fldSortOrder(1) As IdbField
    Dim objChannelRaw   As IdbItem
    Dim objChannel      As IdbItem
    Dim blnRtn          As Boolean
    Dim lngLastZoneNr   As Int32

    Try
      With objTier.CurrentProvider
        objChannel = .Items(5)
        objChannelRaw = .Items(1123)           'get copy of items

        lngLastZoneNr = .Items(1107).Fields("CurrentZoneNr").ValueLong(1)

        ' A CurrentZoneNr of 0 is treated as zone 1.
        If lngLastZoneNr = 0 Then
          lngZone = 1
        Else
          lngZone = lngLastZoneNr
        End If

        If lngZone <> 0 Then
          If (lngZone <= .Items(1119).RecordCount) Then
            lngLastZoneId = .Items(1119).Fields("ZoneID").ValueLong(lngZone)
          End If
        End If

        If objChannel.RecordCount Then
          ' The ZoneID of item 5's first record takes precedence, because those rows are the ones
          ' written back.
          If objChannel.Fields("ZoneID").ValueLong(1) <> lngLastZoneId Then
            lngLastZoneId = objChannel.Fields("ZoneID").ValueLong(1)
          End If
        End If

        lngZoneId = .Items(1119).Fields("ZoneID").ValueLong(lngZoneNr)

        ' Copies run with UI updates off. blnOK stays True until the end, so the Finally block
        ' restores the old setting only when an exception left early.
        blnOldAllowUIUpdates = .UpdateUIOnFieldChange
        .UpdateUIOnFieldChange = False
        'Handle the failure
        blnOK = True

        ' Order matters. The zone's old rows in 1123 are dropped and item 5 is copied back before
        ' item 5 is emptied; emptying first would lose the edits.
        objChannelRaw.EmptyItemByFilterLong("ZoneID", lngLastZoneId, True)
        objChannel.CopyToItem(objChannelRaw)

        objChannel.EmptyItem(True)

        ' Refresh the scan groups table, due to a possible config change. We have to
        ' make sure the relationship between member channels and groups is correctly established
        If blnRefreshGroups Then gobjLocalTier.ScanGroups.UpdateFilteredGroups(objTier, lngZoneNr, True)

        objChannelRaw.CopyToItemByFilterLong(objChannel, "ZoneID", lngZoneId)

        fldSortOrder(0) = objChannelRaw.Fields("ZoneID")
        fldSortOrder(1) = objChannelRaw.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER")
        objChannelRaw.SortValuesByField(fldSortOrder, -1)

        ' UI updates are switched on for the channel reset and refreshes below, then set back to
        ' the saved value.
        .UpdateUIOnFieldChange = True

        lngChannel = .Field("CurrentChannelNr").ValueLong(1)
        If lngChannel <> 1 Then
          .Field("CurrentChannelNr").ValueLong(1) = 1
        End If

        gobjLocalTier.SelcallChannelPresets.UpdateFilteredFixedFormatCalls(objTier, 1, True)
        gobjLocalTier.DTMF.UpdateFilteredChannelPresets(objTier, 1)
        objTier.Messenger.RefreshGridByUIID("DSDBM_CHANNEL_CHANNEL_NUMBER")

        .UpdateUIOnFieldChange = blnOldAllowUIUpdates
        blnOK = False
      End With

      blnRtn = True
    Finally
      If blnOK Then
        'Roll back properties as we are exiting through an error
        objTier.CurrentProvider.UpdateUIOnFieldChange = blnOldAllowUIUpdates
      End If
    End Try
    Return blnRtn
  End Function

  '================================================================================================================================
  'Purpose:  function copies all items the current zone/channel filtered item to the correct zone field in the ZoneChan filtered item.
  'Inputs:   object tier
  'Outputs:  True/False
  'Date:     13Apr2005
  '================================================================================================================================
  Public Function SetFilteredChannels(ByRef objTier As ITier, ByRef objProvider As IProvider) As Boolean
    'function is called only if we create a new zone and must be added once tier is on lower level tier's zone/chan list
    Dim lngCount      As Int32
    ' Drops the rows in item 1123 that belong to the zone in item 5's first record, copies item
    ' 1123 into item 5, sorts it by zone and channel, and zeroes every preset call pointer.
    Dim lngZone       As Int32
    Dim fldSortOrder(1) As IdbField
    Dim objChannelRaw As IdbItem
    Dim objChannel    As IdbItem = objProvider.Items(5)
    Dim fldRef        As IdbField

    objChannelRaw = objProvider.Items(1123)
    lngZone = objChannel.Fields("ZoneID").ValueLong(1)                           'get last used zone
    objChannelRaw.EmptyItemByFilterLong("ZoneID", lngZone, True)                  'clear old entries
    objChannelRaw.CopyToItem(objChannel)
    fldSortOrder(0) = objChannel.Fields("ZoneID")
    fldSortOrder(1) = objChannel.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER")
    objChannel.SortValuesByField(fldSortOrder, -1)

    fldRef = objChannel.Fields("DSDBM_CHANNEL_PRESET_CALL_POINTER")               'reset preset call pointers
    For lngCount = 1 To fldRef.RecordCount
      fldRef.ValueLong(lngCount) = 0
    Next

    Return True
  End Function

  '================================================================================================================================
  'Purpose:  Enforce uniqueness and maximum lengths for channel and group labels
  'Inputs:   tier
  '          new label value
  'Outputs:  False if the label is not accepted
  'Date:     02jan2006
  '================================================================================================================================
  Public Overridable Function ValidateChannelOrGroupLabel(ByVal tier As ITier, ByVal newValue As String) As Boolean
    'Overridable so that it can be overridden in regional variants
    Dim objTorso    As IdbItem
    ' A label already used by a channel or group is refused unless
    ' DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE exists and is non-zero.
    Dim lblChannel  As Boolean
    Dim lblGroup    As Boolean
    Dim strMsg      As String = String.Empty
    Dim objProvider As IProvider
    Dim objSpecs    As IdbItem
    Dim strRadioName As String = String.Empty

    objProvider = tier.CurrentProvider

    lblChannel = CBool(objProvider.Items(5).Fields("ChannelLabel").CountMatchesString(newValue))
    lblGroup = CBool(objProvider.Items(16).Fields("GroupLabel").CountMatchesString(newValue))

    objTorso = tier.CurrentProvider.HeadPartition.Items(83)

    Dim strResourceForm As String
    Dim intAlphaLength As Int32

    If (lblChannel = True) OrElse (lblGroup = True) Then
      If objTorso.Fields.Exists("DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE") = False Then
        strMsg = TssResources.LabelsMustBeUniqueForGroupsAndChannelsWithinAZonePleaseEnterAUniqueLabel
        tier.Messenger.MsgBox(strMsg, vbExclamation)
        Return False
      ElseIf objTorso.Fields("DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE").ValueLong(1) = 0 Then
        strResourceForm = If(CommonGlobals.IsApcoProgTier(tier.CurrentTierInfo.TierName), TssResources.FormName_usrctlUIPreferences, TssResources.FormName_usrctlUIPreferencesConv)
        strMsg = TssResources.LabelsMustBeUniqueForGroupsAndChannelsWithinAZoneWhen_IsUncheckedPleaseEnterAUniqueLabelOrEnable_
        tier.Messenger.MsgBox(strMsg, vbExclamation + vbOKOnly, tier.Messenger.GetFieldLabel("DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE"), strResourceForm)
        Return False
      End If
    End If

    objSpecs = objProvider.Items(34)
    If objSpecs.Fields.Exists("DSDBM_SPECS_TORSO_NAME") Then
      strRadioName = objSpecs.Fields("DSDBM_SPECS_TORSO_NAME").ValueString(1)
    End If

    If String.IsNullOrEmpty(strRadioName) = False Then  'Length only becomes an issue if the radio name is present.

      'Get maximum length of alpha label
      intAlphaLength = CInt(objProvider.Items(73).Fields("DSDBM_ALPHA_LABEL_LABEL").Max)
      ' The combined length must stay below the maximum because the stored label is name, colon
      ' and label. Example: a maximum of 14 with a 4-character name allows up to 9 characters,
      ' which is 14 in total with the colon.
      If strRadioName.Length + newValue.Length >= intAlphaLength Then

        strMsg = TssResources.WhereARadioNameIsUsedTheCombinedLengthOfTheRadioNameAndChannelOrGroupLabelMustBeLessThan_Tk0_Charact
        tier.Messenger.MsgBox(strMsg, vbExclamation, CStr(intAlphaLength))
        Return False

      End If

    End If

    Return True

  End Function

  '====================================================================================
  ' Purpose: Check that a label is a unique Zone label
  ' Inputs:  tier
  '          New Zone Label
  '          Record Number to ignore, -1 if default
  ' Outputs: True if unique, False if not
  ' Date:    22oct2007
  '=====================================================================================
  Public Function ValidateZoneLabel(ByRef objTier As ITier, ByVal strZoneLabel As String, ByVal lngRec As Int32) As Boolean

    'called from validate human action
    Dim objZoneRaw  As IdbItem = objTier.CurrentProvider.Items(1119)
    Dim strMsg      As String = String.Empty
    Dim bRtn        As Boolean

    bRtn = gobjLocalTier.AlphaLabelUtil.IsLabelUnique(objZoneRaw, "ZoneLabel", strZoneLabel, lngRec)
    If bRtn = False Then
      strMsg = TssResources.ZoneLabelsMustBeUniquePleaseEnterAUniqueZoneLabel
      objTier.Messenger.MsgBox(strMsg, vbExclamation)
    End If

    Return bRtn

  End Function
  '=================================================================================================================================
  ' Purpose: Internal subroutine called when deleting a zone record, all zone/channel records for the zone to be deleted
  '          must also be deleted
  ' Inputs:  Tier
  '          Zone Id of the zone to be deleted
  ' Date:    5Nov2007
  '==================================================================================================================================
  Public Function DeleteZoneChannels(ByVal objTier As ITier, ByVal delegateTier As ITier, ByVal lngZoneNr As Int32, ByVal lngZoneId As Int32) As Boolean
    Dim blnHomeChanMatched     As Boolean  'set true if the home chan is in this zone
    Dim blnPresetChanMatched   As Boolean  'set true if the preset chan is in this zone
    Dim lngCount          As Int32
    Dim lngCurrentChanNumber As Int32   'We determine if the deleted channel was used by the startup/chan/group settings before the delete
    Dim lngCurrentChanNr  As Int32
    Dim lngCurrentZoneId  As Int32
    Dim lngHomeChanId     As Int32  ' checks if this is the channel we must re-set
    Dim lngPresetChanId   As Int32
    Dim lngStartupZoneId  As Int32
    Dim fldChanID         As IdbField
    Dim fldStartupGroupUI As IdbField                    'If deleted zone had startup channel, and it is removed the ui addr must be cleared
    Dim fldStartupChannelGroup As IdbField
    Dim fldStartupZone    As IdbField
    Dim objChannel        As IdbItem
    Dim objProvider       As IProvider = objTier.CurrentProvider

    ' Deletes all channels of zone lngZoneId from items 5 and 1123, clears startup, home and
    ' preset references into it, and removes its cib records. A veto from the validator stops the
    ' deletion and returns False, and later steps run only on success.
    DeleteZoneChannels = True 'preset as true

    objChannel = objProvider.Items(5)

    'We need to get some info before we delete the channels;
    'Was the channel to be deleted the start-up channel.
    With objProvider.Items(145)
      fldStartupGroupUI = .Fields("DSDBM_STARTUP_GROUP_UI")
      fldStartupChannelGroup = .Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP")
      fldStartupZone = .Fields("DSDBM_STARTUP_ZONE_ID")
    End With
    ' The startup zone is only read when startup is on a channel (value 1); otherwise it stays 0.
    If fldStartupChannelGroup.ValueLong(1) = 1 Then lngStartupZoneId = fldStartupZone.ValueLong(1)

    'Get the index of the channel that is currently active
    If objChannel.RecordCount Then
      ' Captured before deletion and used later to drop the preset calls of that channel.
      lngCurrentChanNr = objProvider.Field("CurrentChannelNr").ValueLong(1)
      lngCurrentZoneId = objChannel.Fields("ZoneID").ValueLong(lngCurrentChanNr)
      lngCurrentChanNumber = objChannel.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngCurrentChanNr)
    End If

    'Down load and remove records from the channel items
    'Need to down load first to remove the cib entries
    objProvider.Items(1123).EmptyItemByFilterLong("ZoneId", lngZoneId, True)
    ' After this, item 1123 holds the current edits of item 5 for the zone.
    objProvider.Items(5).CopyToItem(objProvider.Items(1123))

    Dim fldsConfig As IcolDbFields = objProvider.Items(0).Fields
    lngHomeChanId = fldsConfig("HomeChannel").ValueLong(1)
    blnHomeChanMatched = False
    lngPresetChanId = fldsConfig("PresetChannel").ValueLong(1)
    blnPresetChanMatched = False
    fldsConfig = Nothing

    Dim fldZoneRef As IdbField = objChannel.Fields("ZoneID")
    fldChanID = objTier.CurrentProvider.Items(5).Fields("ChannelIdTracker")

    Dim fldZoneChan As IcolDbFields

    ' Walks backwards so that deleting a record does not shift the records still to be visited.
    For lngCount = (fldZoneRef.RecordCount) To 1 Step -1
      'work our way from the end
      If fldZoneRef.ValueLong(lngCount) = lngZoneId Then
        'Check for Home channel influence
        If blnHomeChanMatched = False Then
          ' Home and preset channels are matched by ChannelIdTracker, not by channel number.
          If fldChanID.ValueLong(lngCount) = lngHomeChanId Then
            blnHomeChanMatched = True
          End If
        End If
        ' Check for Preset channel influence
        If blnPresetChanMatched = False Then
          If fldChanID.ValueLong(lngCount) = lngPresetChanId Then
            blnPresetChanMatched = True
          End If
        End If
        'we also have to check if the deleted zone had the start-up channel stored in the zone.
        If lngZoneId = lngStartupZoneId Then
          fldStartupChannelGroup.ValueLong(1) = 0
          fldStartupZone.ValueLong(1) = fldStartupZone.DefaultValueLong
          fldStartupGroupUI.ValueString(1) = fldStartupGroupUI.DefaultValueString
        End If

        If delegateTier.Validator.DeleteRecords(5, {lngCount}) = False Then
          DeleteZoneChannels = False
          Exit For
        End If
      End If
    Next lngCount

    If DeleteZoneChannels = True Then
      For lngCount = (fldZoneRef.RecordCount) To 1 Step -1
        'work our way from the end
        If fldZoneRef.ValueLong(lngCount) = lngZoneId Then
          gobjLocalTier.ProgIO.OnDeleteChannel(objTier, lngZoneId, objChannel.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngCount), True)
          objProvider.DeleteRecordsByUIID("ChannelId_t9k", {lngCount})
        End If
      Next lngCount
    End If
    fldZoneRef = Nothing

    If DeleteZoneChannels = True Then

      objChannel = objProvider.Items(1123) 'delete the hidden records of the zone
      objChannel.EmptyItemByFilterLong("ZoneID", lngZoneId, True)

      ' Only when a zone still exists at or after lngZoneNr. A matched home or preset channel then
      ' takes the ChannelIDTracker of the first channel of the zone now shown (item 5).
      If objProvider.Items(1119).RecordCount >= lngZoneNr Then
        UpdateFilteredChannels(objTier, lngZoneNr + 1, True)  'skip to the next zone record after deleted zone
        objChannel = objProvider.Items(5)
        fldZoneChan = objProvider.Items(0).Fields
        If blnHomeChanMatched = True Then
          fldZoneChan("HomeChannel").ValueLong(1) = objChannel.Fields("ChannelIDTracker").ValueLong(1)
          gobjLocalTier.ChannelUtils.UpdateZoneIDandChannelNr(objTier.CurrentProvider, "ActionParamHomeChannel", "DSDBM_HOME_ZONE_ID", "DSDBM_HOME_CHANNEL_NR", 1)
        End If
        If blnPresetChanMatched = True Then
          fldZoneChan("PresetChannel").ValueLong(1) = objChannel.Fields("ChannelIDTracker").ValueLong(1)
          gobjLocalTier.ChannelUtils.UpdateZoneIDandChannelNr(objTier.CurrentProvider, "ActionParamPresetChannel", "DSDBM_PRESET_ZONE_ID", "DSDBM_PRESET_CHANNEL_NR", 1)
        End If
        fldZoneChan = Nothing

        'Delete fixedformat and DTMF channel presets that refer to the channel
        objProvider.Items(1074).EmptyItem(False)
        ' Matched on the zone and channel captured before the deletion.
        objProvider.Items(76).EmptyItemByFilter({"DSDBM_PRESET_CALL_ZONE_REF", _
          "DSDBM_PRESET_CALL_CHANNEL_REF"}, {lngCurrentZoneId, lngCurrentChanNumber})

        objProvider.Items(1125).EmptyItem(False)
        objProvider.Items(1129).EmptyItemByFilter({"DSDBM_PRESET_CALL_ZONE_REF", _
          "DSDBM_PRESET_CALL_CHANNEL_REF"}, {lngCurrentZoneId, lngCurrentChanNumber})

        'Update from selcall filtered channels
        gobjLocalTier.SelcallChannelPresets.UpdateFilteredFixedFormatCalls(objTier, 1, True)
        'update from dtmf filtered channels
        gobjLocalTier.DTMF.UpdateFilteredChannelPresets(objTier, 1)
      End If

      If lngStartupZoneId = lngZoneId Then
        fldStartupChannelGroup.ValueLong(1) = 0
        fldStartupGroupUI.ValueString(1) = String.Empty
      End If

      'Delete records in cib table referencing the zone
      gobjLocalTier.CibTable.RemoveZoneRecords(objTier, lngZoneId)
    End If

    Return DeleteZoneChannels
  End Function

  '===========================================================================================================================
  'Purpose:  Internal function to write a zone record
  'Inputs:   alpha label item
  '          provider object reference
  'Outputs:  True/False
  'Date:     30June2005
  '===========================================================================================================================
  Private Function AddZoneToRaw(ByRef objItem73 As IdbItem, _
    ByRef objProvider As IProvider, _
    ByVal lngSourceRecordNr As Int32, _
    ByRef lngZoneId As Int32) _
      As Boolean

    ' The new record number becomes the zone id and is written back as the label's id. Ids equal
    ' positions only because item 1119 was cleared beforehand.
    Dim lngFirstChanRaw   As Int32
    Dim strZoneLabel      As String = String.Empty

    'common code for zone
    strZoneLabel = objItem73.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngSourceRecordNr)
    Dim objZoneRaw As IdbItem = objProvider.Items(1119)
    lngZoneId = objZoneRaw.AddRecord
    objZoneRaw.Fields("ZoneID").ValueLong(lngZoneId) = lngZoneId
    objZoneRaw.Fields("ZoneLabel").ValueString(lngZoneId) = strZoneLabel
    objZoneRaw.Fields("ZoneItem73ID").ValueLong(lngZoneId) = lngFirstChanRaw
    objItem73.Fields("DSDBM_ALPHA_LABEL_ID").ValueLong(lngSourceRecordNr) = lngZoneId
    objZoneRaw = Nothing

    Return True
  End Function
  '===========================================================================================================================
  'Purpose:  Internal function to write a channel label to the item
  'Inputs:   alpha label item
  '          provider object reference
  'Outputs:  True/False
  'Date:     30June2005
  'Note:     The channel label, abbreviated torso, and channel index are needed.
  '===========================================================================================================================
  Private Function AddChannelLabelToRaw(ByRef objItem73 As IdbItem, _
    ByRef objProvider As IProvider, _
    ByVal lngSourceRecordNr As Int32, _
    ByVal strPrefix As String) _
      As Boolean

    Dim lngChanRec      As Int32
    Dim lngChanRaw      As Int32
    Dim lngCibRec       As Int32
    Dim lngPrefixLen    As Int32
    Dim lngZoneId       As Int32
    Dim strChanLabel    As String = String.Empty

    Dim fldsAlpha As IcolDbFields = objItem73.Fields   'common code for all labels
    strChanLabel = fldsAlpha("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngSourceRecordNr)
    ' REF_ITEM_ID and CibChannelRec are 0-based, hence the plus one. CibChannelBlockRec is used
    ' unchanged, since it holds the zone label id, which equals the zone's record in item 1119.
    lngCibRec = fldsAlpha("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngSourceRecordNr) + 1
    fldsAlpha = Nothing

    Dim fldsCib As IcolDbFields = objProvider.Items(7).Fields
    lngChanRec = fldsCib("CibChannelBlockRec").ValueLong(lngCibRec)   'get the channel block record pointer
    lngChanRaw = fldsCib("CibChannelRec").ValueLong(lngCibRec) + 1    'get the zone block channel record pointer
    fldsCib("DSDBM_CIB_ZONE_ID").ValueLong(lngCibRec) = lngZoneId
    lngZoneId = objProvider.Items(1119).Fields("ZoneID").ValueLong(lngChanRec)
    fldsCib("DSDBM_CIB_ZONE_ID").ValueLong(lngCibRec) = lngZoneId
    fldsCib = Nothing

    Dim objChannelRaw As IdbItem = objProvider.Items(5)
    ' The prefix is removed only when the label starts with exactly this text; a label without it
    ' stays whole.
    lngPrefixLen = VB6Methods.Len6(strPrefix)                                       'strip the radio name from the channel label
    If lngPrefixLen Then
      If StrComp(Left$(strChanLabel, lngPrefixLen), strPrefix) = 0 Then
        strChanLabel = Mid$(strChanLabel, lngPrefixLen + 1)
      End If
    End If

    objChannelRaw.Fields("ChannelLabel").ValueString(lngChanRaw) = strChanLabel
    objChannelRaw.Fields("ZoneId").ValueLong(lngChanRaw) = lngZoneId
    objChannelRaw = Nothing

    Return True

  End Function

  '===========================================================================================================================
  'Purpose : Internal function to write a channel group label to the item
  'Inputs  : alpha label item
  '          Object provider
  '          source record
  '          sorted zone label records
  '          prefix
  'Outputs : Boolean flag showing success
  'Date    : 02jan2006
  '===========================================================================================================================
  Private Function AddScanGroupLabelToRaw( _
    ByRef objItem73 As IdbItem, _
    ByRef objProvider As IProvider, _
    ByVal lngSourceRecordNr As Int32, _
    ByRef vlSort As VLong, _
    ByVal strPrefix As String) As Boolean

    Dim lngGroupAliasRec As Int32
    Dim lngPrefixLen As Int32
    Dim lngZoneId      As Int32
    Dim strGroupLabel  As String = String.Empty

    Dim fldsAlpha As IcolDbFields = objItem73.Fields   'common code for all labels
    strGroupLabel = fldsAlpha("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngSourceRecordNr)
    lngGroupAliasRec = fldsAlpha("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngSourceRecordNr) + 1
    fldsAlpha = Nothing

    Dim objGroup As IdbItem = objProvider.Items(16)

    lngPrefixLen = VB6Methods.Len6(strPrefix)
    If lngPrefixLen Then
      If StrComp(Left$(strGroupLabel, lngPrefixLen), strPrefix) = 0 Then
        strGroupLabel = Mid$(strGroupLabel, lngPrefixLen + 1)
      End If
    End If

    'Assign the literal
    objGroup.Fields("GroupLabel").ValueString(lngGroupAliasRec) = strGroupLabel

    ' The label's 0-based id is searched against the zones' first-label ids. Example: ids {5, 12,
    ' 20} and a group label at record 15 search with 14 and give zone 2.
    lngZoneId = FindZoneId(vlSort, lngSourceRecordNr - 1, CVOptBase.optBaseOne)

    'Assign the zone ID
    objGroup.Fields("ZoneID").ValueLong(lngGroupAliasRec) = lngZoneId

    ' A non-zero DSDBM_GROUP_ZONE_LABEL_REF wins over the computed zone and is copied into ZoneID.
    ' Only a zero is filled in.
    If objGroup.Fields("DSDBM_GROUP_ZONE_LABEL_REF").ValueLong(lngGroupAliasRec) = 0 Then ' valid label for group? Might not be here from imports
      objGroup.Fields("DSDBM_GROUP_ZONE_LABEL_REF").ValueLong(lngGroupAliasRec) = lngZoneId
    Else
      lngZoneId = objGroup.Fields("DSDBM_GROUP_ZONE_LABEL_REF").ValueLong(lngGroupAliasRec)
    End If
    objGroup.Fields("ZoneID").ValueLong(lngGroupAliasRec) = lngZoneId
    objGroup = Nothing

    Return True

  End Function
  '===========================================================================================================================
  'Purpose:  Internal function to create zone records in raw and write them back to item
  'Inputs:   tier object reference
  '          provider object reference
  'Outputs:  True/False
  'Date:     30June2005
  'Note:     For each zone record, a zone label record is created in the alpha label item and
  '          linked to the first channel in that zone.
  '===========================================================================================================================
  Private Function WriteZonesRecords(ByRef objTier As ITier, _
    ByRef objProvider As IProvider) As Boolean

    ' Rebuilds one zone label per record of item 1119, linked in a circle, then appends the
    ' channel and group labels and updates the three scan lists. alZoneRecs maps each zone id
    ' (column 0) to its alpha label record (column 1).
    Dim lngSourceRecord As Int32
    Dim lngFirstChanRaw As Int32
    Dim lngPrevChanRaw  As Int32
    Dim lngDestRecord   As Int32
    Dim alZoneRecs(,)   As Int32
    Dim fldZoneSort()   As IdbField
    Dim fldLabelID      As IdbField
    Dim fldLabel        As IdbField
    Dim fldNext         As IdbField
    Dim fldPrev         As IdbField
    Dim fldAlpType      As IdbField
    Dim objZoneRaw      As IdbItem
    Dim objItem73       As IdbItem = objProvider.Items(73)
    objZoneRaw = objProvider.Items(1119)
    ReDim fldZoneSort(0)
    Dim bRtn            As Boolean

    Try
      bRtn = True   'preset
      fldZoneSort(0) = objZoneRaw.Fields("ZoneId")

      'Get the list of zone references that need to be present in the alpha label items
      ReDim alZoneRecs(objZoneRaw.RecordCount - 1, 1)

      Dim objAlpha As IdbItem
      Dim hdrCib() As IdbField
      Dim lngLabelRef As Int32
      Dim lngCibRec As Int32

      With objItem73
        Dim fldsAlpha As IcolDbFields = .Fields
        fldLabel = fldsAlpha("DSDBM_ALPHA_LABEL_LABEL")
        fldLabelID = fldsAlpha("DSDBM_ALPHA_LABEL_ID")
        fldAlpType = fldsAlpha("DSDBM_ALPHA_LABEL_TYPE")
        fldNext = fldsAlpha("DSDBM_ALPHA_LABEL_NEXT_ITEM")
        fldPrev = fldsAlpha("DSDBM_ALPHA_LABEL_PREV_ITEM")
        fldsAlpha = Nothing

        For lngSourceRecord = 1 To objZoneRaw.RecordCount
          'for each zone in the zone raw item we write a zone label record
          lngDestRecord = .AddRecord
          alZoneRecs(lngSourceRecord - 1, 0) = objZoneRaw.Fields("ZoneId").ValueLong(lngSourceRecord)
          alZoneRecs(lngSourceRecord - 1, 1) = lngDestRecord
          If lngSourceRecord = 1 Then                                 'keep track of the first record which we will need later to link prev and next recs
            lngFirstChanRaw = lngDestRecord
            ' The second record of the global list pointer gets the first zone label's id.
            objTier.CurrentProvider.Items(79).Fields("DSDBM_GLOBAL_LIST_POINTER").ValueLong(2) = lngDestRecord - 1
          End If

          fldLabelID.ValueLong(lngDestRecord) = lngDestRecord - 1     'assign label record ID value equal to record number
          fldLabel.ValueString(lngDestRecord) = objZoneRaw.Fields("ZoneLabel").ValueString(lngSourceRecord)
          fldAlpType.ValueLong(lngDestRecord) = dsdbm_alphaLabelType_t.DSDBM_ALT_ZONE  'assign zone label

          If lngSourceRecord <> 1 Then
            ' Links are ids (record minus one). Example: three zones at records 2, 3 and 4 get
            ' next 1 to 2 to 3 and back to 1, and prev of 1 is 3. A single zone links next and
            ' prev to itself.
            fldNext.ValueLong(lngPrevChanRaw) = lngDestRecord - 1                   'assign next link from 0-based value
            fldPrev.ValueLong(lngDestRecord) = fldLabelID.ValueLong(lngPrevChanRaw)
          End If
          lngPrevChanRaw = lngDestRecord                                            'keep track of prev rec needed to link prev & next
          If lngSourceRecord = objZoneRaw.RecordCount Then
            fldNext.ValueLong(lngDestRecord) = fldLabelID.ValueLong(lngFirstChanRaw) 'last record links to the first record
            fldPrev.ValueLong(lngFirstChanRaw) = lngDestRecord - 1                        'first record links back to the last
          End If
        Next

        'Write the channel and group labels and link them to the cib items
        If WriteChannelGroupLabels(objTier, alZoneRecs) = False Then
          bRtn = False
        ElseIf bRtn <> gobjLocalTier.ScanGroups.UpdateScanList(objTier, pscvcs_scanType_t.scvsScanList_t9k) Then
          bRtn = False
        ElseIf bRtn <> gobjLocalTier.ScanGroups.UpdateScanList(objTier, pscvcs_scanType_t.scvsMemberOf_t9k) Then
          bRtn = False
        Else
          bRtn = gobjLocalTier.ScanGroups.UpdateScanList(objTier, pscvcs_scanType_t.scvsScanGroupFixed_t9k)
        End If
      End With

      'Fix the link from the cib item back to the alpha label item
      Dim objCib As IdbItem = objTier.CurrentProvider.Items(7)
      'sort the cib fields to ensure the record map is from rec1 to recn (standard record ordering)
      ReDim hdrCib(1)
      hdrCib(0) = objCib.Fields("CibChannelBlockRec")
      hdrCib(1) = objCib.Fields("DSDBM_CIB_CHANNEL_NUMBER")
      ' Sorting moves cib records, so the REF field of each channel label, which was set to the
      ' cib position before the sort, is rewritten below. It is rebuilt from DSDBM_CIB_LABEL_REF,
      ' which moves with its record.
      objCib.SortValuesByField(hdrCib, -1)
      objAlpha = objTier.CurrentProvider.Items(73)
      For lngCibRec = 1 To objCib.RecordCount
        lngLabelRef = objCib.Fields("DSDBM_CIB_LABEL_REF").ValueLong(lngCibRec)
        ' Both sides are 0-based: the label ref plus one gives the alpha record, and the cib
        ' record minus one gives the stored id.
        objAlpha.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngLabelRef + 1) = lngCibRec - 1
      Next lngCibRec
      objCib = Nothing
    Catch
      bRtn = False
      Throw
    End Try
    Return bRtn

  End Function
  '===========================================================================================================================
  'Purpose:  Writes the channel number of a cib record into a derived UI field
  'Inputs:   tier object reference
  '          derived field id
  '          cib record number
  'Date:     12July2005
  '===========================================================================================================================
  Public Sub GetChannelNumber(ByRef objTier As ITier, _
    ByVal strDerivedFieldID As String, _
    ByVal lngRecordNr As Int32)

    'sets the channel number into the derived UI field in the UI record in the given record number

    Dim lngChanRaw      As Int32
    ' CibChannelRec is 0-based, hence the plus one. The value goes into the derived field at the
    ' channel's record, not at the cib record.
    Dim lngChannelNr    As Int32
    Dim objCib          As IdbItem

    objCib = objTier.CurrentProvider.Items(7)
    lngChannelNr = objCib.Fields("DSDBM_CIB_CHANNEL_NUMBER").ValueLong(lngRecordNr)
    lngChanRaw = objCib.Fields("CibChannelRec").ValueLong(lngRecordNr) + 1
    objCib = Nothing
    objTier.CurrentProvider.Field(strDerivedFieldID).ValueLong(lngChanRaw) = lngChannelNr
  End Sub

  '===========================================================================================================================
  'Purpose:  Writes the channel id of a cib record into a derived UI field
  'Inputs:   provider object reference
  '          derived field id
  '          cib record number
  'Date:     12July2005
  '===========================================================================================================================
  Public Sub GetChannelID(ByRef Provider As IProvider, _
    ByRef DerivedFieldID As String, _
    ByRef RecordNr As Int32)

    'sets the channel ID into the derived UI field in the UI record in the given record number

    Dim intChanRaw      As Int32
    ' CibChannelRec is 0-based, hence the plus one. The channel id goes into the derived field at
    ' the channel's record.
    Dim intChannelNr    As Int32
    Dim Cib             As IdbItem

    Cib = Provider.Items(7)
    intChannelNr = Cib.Fields("CibChannelID").ValueLong(RecordNr)
    intChanRaw = Cib.Fields("CibChannelRec").ValueLong(RecordNr) + 1
    Cib = Nothing
    Provider.Field(DerivedFieldID).ValueLong(intChanRaw) = intChannelNr
  End Sub

  '===========================================================================================================================
  'Purpose: Change the Zone Id for Zone/Channel and ScanGroup records
  'Inputs:  tier object
  '         new zone id
  '         Record number in zone items
  'Outputs:  boolean flag showing success
  'Date:     20oct2007
  'Comments: Zone id change in zone/channel is done internally here.
  '===========================================================================================================================
  ' Called by only IDbValidationCommon.ChangeZoneId and ctlZoneCombo.FilterZone
  Public Function ChangeZoneID(ByVal objTier As ITier, _
      ByVal lngValue As Int32, _
      ByVal lngRecordNr As Int32) As Boolean

    ' Replaces every reference to the zone id held at record lngRecordNr of item 1119 with
    ' lngValue. This covers channels, groups, group members, presets, function keys, cib and
    ' selectors; item 1119 itself is changed here only by the 3-way selector step, which sets the
    ' new id before it reapplies its zone assignment.
    Dim blnOk       As Boolean
    Dim lngLoop     As Int32
    Dim lngCount    As Int32
    Dim lngCurrZone As Int32
    Dim objItem     As IdbItem
    Dim strFk       As String = String.Empty
    Dim objProvider As IProvider
    Dim fldQuery    As IdbField

    blnOk = True    'preset

    objProvider = objTier.CurrentProvider
    ' Read before any replacement, because every loop compares against this old id.
    lngCurrZone = objProvider.Items(1119).Fields("ZoneID").ValueLong(lngRecordNr)

    objItem = objProvider.Items(1123)   'change zone id in zone/chan raw
    With objItem.Fields("ZoneID")
      For lngLoop = 1 To .RecordCount
        If .ValueLong(lngLoop) = lngCurrZone Then .ValueLong(lngLoop) = lngValue
      Next
    End With

    objItem = objProvider.Items(5)   'change zone id in the filtered channels
    With objItem.Fields("ZoneID")
      For lngLoop = 1 To .RecordCount
        If .ValueLong(lngLoop) = lngCurrZone Then .ValueLong(lngLoop) = lngValue
      Next
    End With

    objItem = objProvider.Items(16)    'change the zone id in the scan group items
    With objItem.Fields("ZoneID")
      For lngLoop = 1 To .RecordCount
        If .ValueLong(lngLoop) = lngCurrZone Then .ValueLong(lngLoop) = lngValue
      Next
    End With

    objItem = objProvider.Items(1016)
    With objItem.Fields("ZoneID")
      For lngLoop = 1 To .RecordCount
        If .ValueLong(lngLoop) = lngCurrZone Then .ValueLong(lngLoop) = lngValue
      Next
    End With

    objItem = objProvider.Items(18)   'change the zone id in the scan group member items
    With objItem.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID")
      For lngLoop = 1 To .RecordCount
        If .ValueLong(lngLoop) = lngCurrZone Then .ValueLong(lngLoop) = lngValue
      Next
    End With

    objItem = objProvider.Items(1018)
    With objItem.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID")
      For lngLoop = 1 To .RecordCount
        If .ValueLong(lngLoop) = lngCurrZone Then .ValueLong(lngLoop) = lngValue
      Next
    End With

    objItem = objProvider.Items(1019)
    With objItem.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID")
      For lngLoop = 1 To .RecordCount
        If .ValueLong(lngLoop) = lngCurrZone Then .ValueLong(lngLoop) = lngValue
      Next
    End With

    objItem = gobjLocalTier.GlobalPresets.GetGlobalPresetsItem(objTier) 'edit zone id in global presets raw
    With objItem.Fields("DSDBM_GLOBAL_PRESET_ZONE")
      For lngCount = 1 To .RecordCount
        If .ValueLong(lngCount) = lngCurrZone Then .ValueLong(lngCount) = lngValue
      Next
    End With

    'the validation changes other items that are indirectly linked to the zone
    If objProvider.Items.Exists(135) And objProvider.Items.Exists(1135) Then
      objProvider.Items(135).Fields("DSDBM_MPT_CONV_CHAN_ZONE_ID").ReplaceLong(lngCurrZone, lngValue)
      objProvider.Items(1135).Fields("DSDBM_MPT_CONV_CHAN_ZONE_ID").ReplaceLong(lngCurrZone, lngValue)
    End If

    'update the preset and home channel zone fields
    With objProvider.Items(0)
      If .Fields("DSDBM_PRESET_ZONE_ID").ValueLong(1) = lngCurrZone Then .Fields("DSDBM_PRESET_ZONE_ID").ValueLong(1) = lngValue
      If .Fields("DSDBM_HOME_ZONE_ID").ValueLong(1) = lngCurrZone Then .Fields("DSDBM_HOME_ZONE_ID").ValueLong(1) = lngValue
    End With

    'Set an object reference to the Tone control item BCD zone field
    objItem = objProvider.Items(70)
    With objItem.Fields("DSDBM_BCD_ZONE")
      For lngLoop = 1 To .RecordCount
        If .ValueString(lngLoop) = CStr(lngCurrZone) Then .ValueString(lngLoop) = CStr(lngValue)
      Next
    End With

    fldQuery = objProvider.Items(69).Fields("DSDBM_GPSPOLL_RESPONSE_ZONE_ID")  'Get zone ID we want to change
    If fldQuery.ValueLong(1) = lngCurrZone Then fldQuery.ValueLong(1) = lngValue
    fldQuery = Nothing

    fldQuery = objProvider.Items(145).Fields("DSDBM_STARTUP_ZONE_ID") 'Get zone ID we want to change
    If fldQuery.ValueLong(1) = lngCurrZone Then fldQuery.ValueLong(1) = lngValue
    fldQuery = Nothing

    For lngLoop = 1 To objProvider.Items(15).RecordCount
      ' Only keys that activate or preset a channel are changed. Their Parameter1 holds the zone
      ' id as a string.
      strFk = "FunctionKey" & lngLoop
      If objProvider.Field(strFk).ValueLong(1) = dsdbm_functionList_t.etDsdbmActivateChannel Or _
        objProvider.Field(strFk).ValueLong(1) = dsdbm_functionList_t.etDsdbmPresetChannel Then
        strFk = "FK" & lngLoop & "Parameter1"
        With objProvider.Field(strFk)
          If .ValueString(1) = CStr(lngCurrZone) Then
            .ValueString(1) = CStr(lngValue)    'Field Parameter1 is a String type
          End If
        End With
      End If
    Next

    'Change zone in CwIdList control
    objItem = objProvider.Items(53)
    Dim fldZone As IdbField = objItem.Fields("DSDBM_53_ZONE_ID")
    For lngLoop = 1 To fldZone.RecordCount
      If fldZone.ValueLong(lngLoop) = lngCurrZone Then fldZone.ValueLong(lngLoop) = lngValue
    Next
    fldZone = Nothing

    objProvider = Nothing
    gobjLocalTier.CibTable.UpdateCibRecords(objTier, lngCurrZone, lngValue)

    'Update zone reference in all Selector Channel rows
    gobjLocalTier.Selectors.OnChangeZoneId(objTier, lngValue, lngCurrZone)

    'Update zone reference in Three Way Selector
    gobjLocalTier.ThreeWaySelector.OnChangeZoneId(objTier, lngValue, lngRecordNr)

    Return blnOk

  End Function
  '===========================================================================================================================
  'Purpose: Change the channel number for channel dependent records
  'Inputs:  tier object
  '         Channel Number
  '         Record number in zone/channel items
  'Outputs:  boolean flag showing success
  'Date:     11th May 2010
  'Comments: Channel number change in zone/channel is done internally here.
  '===========================================================================================================================
  Public Function ChangeChannelNumber(ByRef objTier As ITier, _
      ByVal lngChannelNumber As Int32, _
      ByVal lngRecordNr As Int32) As Boolean

    ' Renumbers the channel at lngRecordNr of item 5 to lngChannelNumber and follows the change
    ' through every table that refers to it. Nothing changes unless the number is among UnusedIDs
    ' and the cib update succeeds.
    Dim strFunctionKey    As String = String.Empty
    Dim strFunctionParameter As String = String.Empty
    Dim strFunctionParameter2 As String = String.Empty
    Dim vKeys(1)          As String             'array of zone and channel field names to use as a key
    Dim bRtn              As Boolean
    Dim aryChanNr()       As Int32
    Dim lngLoop           As Int32
    Dim lngCurrChannelNr  As Int32
    Dim lngCurrZoneId     As Int32
    Dim objProvider       As IProvider
    Dim objChannel        As IdbItem
    Dim objDtmfFiltered   As IdbItem
    Dim objSelcallFiltered As IdbItem
    Dim objDtmfPresets    As IdbItem
    Dim objSelcallPresets As IdbItem
    Dim vValues()         As Object = Nothing   'zone and channel numbers to use as a key

    bRtn = False

    objProvider = objTier.CurrentProvider

    objChannel = objProvider.Items(5)
    objSelcallPresets = objProvider.Items(76)
    objSelcallFiltered = objProvider.Items(1074)
    objDtmfFiltered = objProvider.Items(1125)
    objDtmfPresets = objProvider.Items(1129)

    Dim objCwId         As IdbItem
    Dim objGPSPollItem  As IdbItem
    Dim objScanlistMember As IdbItem
    Dim objChanGroupLst As IdbItem
    Dim objChanGroupRaw As IdbItem

    '** Change channel number in the zone channels ****
    If objChannel.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").UnusedIDs.BinarySearch(lngChannelNumber) <> -1 Then
      lngCurrChannelNr = objChannel.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngRecordNr)
      lngCurrZoneId = objChannel.Fields("ZoneID").ValueLong(lngRecordNr)
      ' bRtn from the cib update gates every later update.
      bRtn = gobjLocalTier.CibTable.UpdateCibRecord(objTier, lngCurrZoneId, lngCurrChannelNr, lngChannelNumber)

      'Preset Call Channels
      vKeys(0) = "DSDBM_PRESET_CALL_ZONE_REF"
      vKeys(1) = "DSDBM_PRESET_CALL_CHANNEL_REF"
      ' The filtered preset items are matched on channel number alone, and the full preset items
      ' on zone and channel.
      If objDtmfFiltered.FindMatchesLong("DSDBM_PRESET_CALL_CHANNEL_REF", lngCurrChannelNr, aryChanNr) Then
        objDtmfFiltered.UpdateRecordsLong("DSDBM_PRESET_CALL_CHANNEL_REF", aryChanNr, lngChannelNumber)
      End If

      If objDtmfPresets.FindMatches(vKeys, {lngCurrZoneId, lngCurrChannelNr}, aryChanNr) Then
        objDtmfPresets.UpdateRecordsLong("DSDBM_PRESET_CALL_CHANNEL_REF", aryChanNr, lngChannelNumber)
      End If

      If objSelcallFiltered.FindMatchesLong("DSDBM_PRESET_CALL_CHANNEL_REF", lngCurrChannelNr, aryChanNr) Then
        objSelcallFiltered.UpdateRecordsLong("DSDBM_PRESET_CALL_CHANNEL_REF", aryChanNr, lngChannelNumber)
      End If

      If objSelcallPresets.FindMatches(vKeys, {lngCurrZoneId, lngCurrChannelNr}, aryChanNr) Then
        objSelcallPresets.UpdateRecordsLong("DSDBM_PRESET_CALL_CHANNEL_REF", aryChanNr, lngChannelNumber)
      End If

    End If
    objProvider = Nothing

    If bRtn Then

      ' The old zone and channel are used as the key for the tables below.
      vValues = {lngCurrZoneId, lngCurrChannelNr}
      objProvider = objTier.CurrentProvider

      'Updating 53 control items
      objCwId = objProvider.Items(53)
      If objCwId.FindMatches({"DSDBM_53_ZONE_ID", "DSDBM_53_CHANNEL_NUMBER"}, vValues, aryChanNr) Then
        objCwId.UpdateRecordsLong("DSDBM_53_CHANNEL_NUMBER", aryChanNr, lngChannelNumber)
      End If
      objCwId = Nothing

      'Update GPS Poll response Channel nr
      objGPSPollItem = objProvider.Items(69)
      If objGPSPollItem.FindMatches({"DSDBM_GPSPOLL_RESPONSE_ZONE_ID", "DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR"}, vValues, aryChanNr) Then
        objGPSPollItem.UpdateRecordsLong("DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR", aryChanNr, lngChannelNumber)
      End If
      objGPSPollItem = Nothing

      '** update the priority1 and priority 2 and Fixed format scan channels ****
      objScanlistMember = objProvider.Items(16)
      'Check for Priority1 channel member
      If objScanlistMember.FindMatchesLong("Priority1ChannelUI", lngCurrChannelNr, aryChanNr) Then
        objScanlistMember.UpdateRecordsLong("Priority1ChannelUI", aryChanNr, lngChannelNumber)
      End If

      'Check for Priority2 channel member
      If objScanlistMember.FindMatchesLong("Priority2ChannelUI", lngCurrChannelNr, aryChanNr) Then
        objScanlistMember.UpdateRecordsLong("Priority2ChannelUI", aryChanNr, lngChannelNumber)
      End If

      'Check for Fixed format scan channel
      If objScanlistMember.FindMatchesLong("ScanPresetTxChannelUI", lngCurrChannelNr, aryChanNr) Then
        objScanlistMember.UpdateRecordsLong("ScanPresetTxChannelUI", aryChanNr, lngChannelNumber)
      End If
      objScanlistMember = Nothing

      '*******  Change channel number in the group member tables
      objChanGroupLst = objProvider.Items(18)
      If objChanGroupLst.FindMatchesLong("DSDBM_GROUP_CHANNEL_NR", lngCurrChannelNr, aryChanNr) Then
        objChanGroupLst.UpdateRecordsLong("DSDBM_GROUP_CHANNEL_NR", aryChanNr, lngChannelNumber)
      End If
      objChanGroupLst = Nothing

      objChanGroupRaw = objProvider.Items(1019)
      If objChanGroupRaw.FindMatchesLong("DSDBM_GROUP_CHANNEL_NR", lngCurrChannelNr, aryChanNr) Then
        objChanGroupRaw.UpdateRecordsLong("DSDBM_GROUP_CHANNEL_NR", aryChanNr, lngChannelNumber)
      End If
      objChanGroupRaw = Nothing

      '*******  Change channel number in the startup config tables
      With objProvider.Items(145)
        ' The startup setting only follows the change when startup is on this zone's channel.
        If .Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = 1 Then
          If .Fields("DSDBM_STARTUP_ZONE_ID").ValueLong(1) = lngCurrZoneId Then
            If .Fields("DSDBM_STARTUP_GROUP_UI").ValueString(1) = CStr(lngCurrChannelNr) Then
              .Fields("DSDBM_STARTUP_GROUP_UI").ValueString(1) = CStr(lngChannelNumber)
            End If
          End If
        End If
      End With

      '*******  Change channel number in the Function Key list tables
      With objProvider.Items(1099)
        For lngLoop = 1 To objTier.CurrentProvider.Items(15).RecordCount
          strFunctionKey = "FunctionKey" & lngLoop
          If .Fields.Exists(strFunctionKey) Then
            If .Fields(strFunctionKey).ValueLong(1) = dsdbm_functionList_t.etDsdbmActivateChannel Then
              strFunctionParameter = "FK" & lngLoop & "Parameter1"
              strFunctionParameter2 = "FK" & lngLoop & "Parameter2"
              If CInt(.Fields(strFunctionParameter).ValueString(1)) = lngCurrZoneId Then
                If .Fields(strFunctionParameter2).ValueLong(1) = lngCurrChannelNr Then
                  .Fields(strFunctionParameter2).ValueLong(1) = lngChannelNumber
                End If
              End If
            End If
          End If
        Next
      End With
      objProvider = Nothing

      'Update Global Presets and MPT Conventional table references to channels
      gobjLocalTier.GlobalPresets.ChangeChannelNumber(objTier, lngCurrZoneId, lngCurrChannelNr, lngChannelNumber)
      gobjLocalTier.MPTConventionalChannels.OnChangeChannelNumber(objTier, lngCurrZoneId, lngCurrChannelNr, lngChannelNumber)

      gobjLocalTier.ProgIO.OnChangeChannelNumber(objTier, lngCurrZoneId, lngCurrChannelNr, lngChannelNumber)
    End If

    Return bRtn
  End Function
  '****************************************************************************************************************************
  'Purpose:  Internal function to write the null label to record zero of the alpha label item
  'Inputs:   tier object reference
  '          provider object reference
  'Outputs:  True/False
  'Date:     12July2005
  '****************************************************************************************************************************
  Private Function WriteNullLabel(ByRef objTier As ITier, _
     ByRef objProvider As IProvider) As Boolean

    'zero reference must be in place or cib record will be wrong.

    Dim lngDestRec As Int32
    ' Clearing item 73 first makes this label the first record, with id 0. Zone labels then start
    ' at record 2, so a zone label's id (record minus one) equals the zone's 1-based record in
    ' item 1119. Example: the first zone's label is record 2 with id 1. UpdateCibRecord stores
    ' that id in CibChannelBlockRec, and AddChannelLabelToRaw reads it back as a record number of
    ' item 1119.
    Dim objAlpha As IdbItem = objProvider.Items(73)

    With objAlpha
      objProvider.ClearItemValues(CStr(73), True)
      lngDestRec = .AddRecord
      .Fields("DSDBM_ALPHA_LABEL_ID").ValueLong(lngDestRec) = 0
      .Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngDestRec) = "INVALID"
      .Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(lngDestRec) = 0
      .Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngDestRec) = 0
      .Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngDestRec) = 0
      .Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngDestRec) = 0
    End With
    Return True
  End Function

  '===========================================================================================================================
  'Purpose:  Creates a new group or channel label
  'Inputs:   The provider object
  '          The suggested label
  '          The native representation of the abbreviated torso name
  '          long auto number
  'Outputs:  New label
  'Date:     22Aug2005
  '===========================================================================================================================
  Public Function GetNewGroupChannelLabel(ByRef objProvider As IProvider, _
      ByRef fldLabel As IdbField, _
      ByVal lngRec As Int32, _
      ByVal strSuggested As String, _
      ByVal objTier As ITier, _
      ByVal strAbbreviatedNative As String, _
      ByVal strFullNative As String, _
      ByVal lngAutoNumber As Int32, _
      Optional ByVal blnOverride As Boolean = False) As String
    ' Purpose: Creates a new auto label such as Chan026, based upon the preexisting suggested
    '          label. Recursively checks to make sure the new label fits in length and is unique.

    Dim fldQuery(1) As IdbField
    Dim vMatches()  As Int32
    Dim blnUnique   As Boolean
    Dim lngCount    As Int32
    Dim lngLoop     As Int32

    ' A label that is too long is replaced by the abbreviated text with the number, and if that
    ' still does not fit, by the number alone.
    If DoesSharedLabelFit(objProvider, strSuggested) = False Then
      ' The suggested label was too long....
      strSuggested = objTier.Messenger.Translate(strAbbreviatedNative, CStr(lngAutoNumber))  ' must be a unique number

      If DoesSharedLabelFit(objProvider, strSuggested) = False Then  'Was too long, even with a number in it, therefore we truncate it to just a number
        strSuggested = objTier.Messenger.Translate(CStr(lngAutoNumber))  ' must be a unique number only
      End If
    End If

    ' Prepare for checks on the new suggested label for uniqueness, Checks both channel and group labels...
    blnUnique = False  ' Preset for new label, will be set to true if not unique
    ' blnUnique is True when a duplicate was found. In fldLabel's own table a match on record
    ' lngRec is ignored; any match in the other table counts. blnOverride skips the check.
    If blnOverride = False Then
      fldQuery(0) = objProvider.Items(5).Fields("ChannelLabel")
      fldQuery(1) = objProvider.Items(16).Fields("GroupLabel")

      For lngCount = 0 To 1
        ' Look for this label in the channel and group tables
        If fldQuery(lngCount).FindMatchesString(strSuggested, vMatches) Then
          If StrComp(fldLabel.FieldName, fldQuery(lngCount).FieldName) = 0 Then
            ' Search for matching label if it is the same table...
            For lngLoop = VB6ArrayMethods.LBound6(vMatches, 1) To VB6ArrayMethods.UBound6(vMatches, 1)
              ' Make sure it is not the same record
              If lngRec <> vMatches(lngLoop) Then
                ' The label is in use, set flag
                blnUnique = True
                Exit For
              End If
            Next
          Else
            ' The label is in use, set flag
            blnUnique = True
          End If
        End If
        ' Exit for if there is a duplicate
        If blnUnique = True Then
          Exit For
        End If
      Next
    End If

    ' Each recursion raises lngAutoNumber by one and rebuilds from strFullNative, so the fit check
    ' runs again. The depth grows with the number of consecutive labels already taken.
    If blnUnique = True Then
      ' Increment label number, if not unique
      lngAutoNumber = lngAutoNumber + 1
      strSuggested = objTier.Messenger.Translate(strFullNative, CStr(lngAutoNumber))

      Return GetNewGroupChannelLabel(objProvider, fldLabel, lngRec, strSuggested, objTier, strAbbreviatedNative, strFullNative, lngAutoNumber, blnOverride)
    End If
    ' New label fits and is unique. Return New Label....
    Return strSuggested

  End Function

  '====================================================================================
  ' Purpose: Checks that a label combined with the radio name fits in the alpha label
  ' Inputs:  Provider
  '          Label String
  ' Outputs: True if the combined label fits
  ' Date:    9jan2007
  '=====================================================================================
  ' Only called by GetNewGroupChannelLabel above
  Private Function DoesSharedLabelFit(ByRef objProvider As IProvider, _
    ByVal strLabel As String) As Boolean

    ' Same length rule as ValidateChannelOrGroupLabel, except that an empty name still takes part.
    ' The label alone must then be shorter than the maximum. Without the name field, any label
    ' fits.
    Dim bRtn            As Boolean = True  'preset

    If objProvider.Items(34).Fields.Exists("DSDBM_SPECS_TORSO_NAME") Then
      Dim lngLabelCount   As Int32
      Dim intTorso        As Int32 = VB6Methods.Len6(objProvider.Items(34).Fields("DSDBM_SPECS_TORSO_NAME").ValueString(1))
      lngLabelCount = CInt(objProvider.Items(73).Fields("DSDBM_ALPHA_LABEL_LABEL").Max)
      If intTorso + VB6Methods.Len6(strLabel) >= lngLabelCount Then Return False 'Too long
    End If

    Return bRtn ' Seems to fit just fine, return true
  End Function

  '==========================================================================================================================
  ' Purpose:  Checks the channels for frequencies outside the range of a new band
  ' Inputs:     Object tier
  '             Band Number
  '             Channel record
  '             Confirmation flag, set when the user accepted the reset of out of band frequencies
  ' Outputs:    True/False
  ' Date:       20 Sep 2007
  '========================================================================================================================
  Public Function OnChangeBand(ByVal objTier As ITier, ByVal lngBand As Int32, ByVal lngRec As Int32, ByRef blnConfirmed As Boolean) As Boolean

    'Impacted Tables
    'Filtered channels (5) and zone/channel raw (1123)
    'IN  objTier    - the  current tier
    'IN  lngBand    - the  new band
    'IN  lngRec     - the  current record in zone ch
    'OUT Return value indicates success/failure

    Dim aryRecs(1) As Int32
    ' Checks every record of item 5 and the records of item 1123 outside the current zone, because
    ' the current zone's rows are in item 5. A frequency of 0 means unset and is never out of
    ' band.
    Dim blnOutBandFreqEntered As Boolean = False
    Dim iRecordNumber As Int32
    Dim lngCount As Int32
    Dim lngItem As Int32
    Dim lngRxFreq As Int32
    Dim lngTxFreq As Int32
    Dim lngZone As Integer
    Dim strMsg As String = String.Empty
    Dim BandLimits As T9000.ChanBandLimits
    Dim objItem As IdbItem

    OnChangeBand = True

    Dim BandLimitsSource As T9000.ChanBandLimits = GetBandLimitsByBandEnum(lngBand)
    BandLimits = BandLimitsSource.Clone

    aryRecs(0) = 5
    aryRecs(1) = 1123

    With objTier.CurrentProvider
      lngZone = .Items(1119).Fields("ZoneID").ValueLong(.Field("CurrentZoneNr").ValueLong(1))
      For lngCount = VB6ArrayMethods.LBound6(aryRecs, 1) To VB6ArrayMethods.UBound6(aryRecs, 1)
        lngItem = aryRecs(lngCount)
        objItem = .Items(lngItem)

        For iRecordNumber = 1 To objItem.RecordCount
          If lngItem <> 1123 Or objItem.Fields("ZoneID").ValueLong(iRecordNumber) <> lngZone Then
            ' Converts MHz text to Hz. Example: "150.5" gives 150500000. CInt overflows above
            ' about 2147 MHz.
            lngTxFreq = CInt(Double.Parse(objItem.Fields("ChannelTxFreqUI").ValueString(iRecordNumber)) * 1000000)
            lngRxFreq = CInt(Double.Parse(objItem.Fields("ChannelRxFreqUI").ValueString(iRecordNumber)) * 1000000)
            If (lngTxFreq <> 0 And (lngTxFreq > BandLimits.FreqMax Or lngTxFreq < BandLimits.FreqMin)) Or _
               (lngRxFreq <> 0 And (lngRxFreq > BandLimits.FreqMax Or lngRxFreq < BandLimits.FreqMin)) Then

              ' Out of band but within 10 MHz of a limit only informs, once per call. A record is
              ' reset when either frequency (zero is unset) is farther than 10 MHz.
              If (lngTxFreq = 0 Or (lngTxFreq <= BandLimits.FreqMax + 10000000 And lngTxFreq >= BandLimits.FreqMin - 10000000)) And _
                 (lngRxFreq = 0 Or (lngRxFreq <= BandLimits.FreqMax + 10000000 And lngRxFreq >= BandLimits.FreqMin - 10000000)) Then
                If blnOutBandFreqEntered = False Then
                  strMsg = TssResources.YouHaveOneOrMoreChannelsWithFrequenciesFallingOutsideTheAllowableRangeForThisBand_Tk0__Tk1_ButFallsW
                  objTier.Messenger.MsgBox(strMsg, vbInformation, CommonGlobals.ConvertHzToMHz(BandLimits.FreqMin), CommonGlobals.ConvertHzToMHz(BandLimits.FreqMax))
                  blnOutBandFreqEntered = True
                End If
              Else
                strMsg = TssResources.YouHaveOneOrMoreChannelsOrTrunkedChannelBlocksWithFrequenciesFallingOutsideTheRangeDefinedByTheNewBa
                If CommonGlobals.IsApcoProgTier(objTier.CurrentTierInfo.TierName) AndAlso CommonGlobals.IsTriModeProgTier(objTier.CurrentTierInfo.TierName) = False Then
                  strMsg = TssResources.YouHaveOneOrMoreChannelsWithFrequenciesFallingOutsideTheRangeDefinedByTheNewBandIfYouProceedTheseWil
                End If
                ' blnConfirmed is ByRef, so once the user agrees, later records and later calls
                ' reset without asking. No returns False before any reset in this call.
                If blnConfirmed = False Then
                  'NOTE: The user input is checked in the below If code.
                  If objTier.Messenger.MsgBox(strMsg, vbInformation Or vbYesNo) = vbNo Then Return False
                  blnConfirmed = True
                End If
                If blnConfirmed Then
                  If lngTxFreq <> 0 And (lngTxFreq > BandLimits.FreqMax Or lngTxFreq < BandLimits.FreqMin) Then
                    objItem.Fields("ChannelTxFreqUI").ValueString(iRecordNumber) = "000.000000"
                  End If

                  If lngRxFreq <> 0 And (lngRxFreq > BandLimits.FreqMax Or lngRxFreq < BandLimits.FreqMin) Then
                    objItem.Fields("ChannelRxFreqUI").ValueString(iRecordNumber) = "000.000000"
                  End If
                End If
              End If 'if out beyond 10 MHz
            End If 'if out of band
            ' The noise blanker is cleared on every checked record unless the band type is one of
            ' these three.
            Select Case BandLimits.BandType
              Case pscBand_vhf1A, _
                pscBand_uhf1A, _
                pscBand_uhf1B
              Case Else
                objItem.Fields("NoiseBlanker").ValueLong(iRecordNumber) = 0
            End Select
          End If 'not on the records of the current zone in the raw item
        Next iRecordNumber
        objItem = Nothing
      Next lngCount
    End With

    Return OnChangeBand

  End Function

  '===========================================================================================================================
  'Purpose: check distress frequencies and provide warnings
  'Inputs:  Frequency
  'Outputs:  warning text, empty if none
  'Date:    24 Sep 2009
  Public Function GetMaritimeFrequencyWarning(ByVal lngFrequency As Int32) As String
    ' The bounds are 156.8 MHz plus and minus 375 kHz, in Hz and inclusive. The result is only a
    ' warning, and an empty string means none.
    Dim strMaritimeWarning As String = String.Empty

    '156.425 - 157.175 Mhz
    If (lngFrequency >= 156425000 And lngFrequency <= 157175000) Then
      Return TssResources.DistressAndSafetyFrequencies & System.Environment.NewLine & System.Environment.NewLine & _
         TssResources.TheFrequencyRange1568Mhz375KhzAreReservedWorldwideForUseAsMaritimeDistressFrequenciesDoNotProgramTran
    End If

    Return strMaritimeWarning

  End Function

  Public Function GetDistressBeaconFrequencyError(ByRef lngFrequency As Int32) As String
    ' The bounds are 243 MHz plus and minus 5 kHz, and 406.0 to 406.1 MHz, in Hz and inclusive. An
    ' empty string means no error.
    Dim strMaritimeError As String = String.Empty

    '243 Mhz and 406 MHz Beacons
    '242.995 to 243.005 Mhz
    '406.0 to 406.1 Mhz

    If (lngFrequency >= 242995000 And lngFrequency <= 243005000) Or (lngFrequency >= 406000000 And lngFrequency <= 406100000) Then
      Return TssResources.DistressAndSafetyFrequencies & System.Environment.NewLine & System.Environment.NewLine & _
          TssResources.TheFrequencyRanges243Mhz5KhzAnd4060To4061MhzAreReservedWorldwideForUseByDistressBeaconsYouCannotProgr
    End If

    Return strMaritimeError
  End Function

  '===========================================================================================================================
  'Purpose:  Internal function used to get the alpha label rec num for a zoneid
  'Inputs:   lngZones - 2 dim array, first column is the zone id,
  '          second column is the alpha label record number
  'Outputs:  alpha label record number
  'Date:      29dec2005
  '===========================================================================================================================
  Private Function GetAlphaRecordNrForZoneId( _
      ByVal lngZones(,) As Int32, _
      ByVal zoneId As Integer _
      ) As Integer

    ' Linear search of column 0. A zone id that is not found throws rather than returning a
    ' sentinel.
    Dim lngCount As Int32

    For lngCount = 0 To lngZones.GetLength(0) - 1
      If lngZones(lngCount, 0) = zoneId Then
        Return lngZones(lngCount, 1)
      End If
    Next lngCount

    Throw New ArgumentOutOfRangeException(NameOf(zoneId))
  End Function

  '=========================================================================================================================================
  'Purpose:  Generates channel/group labels and links to cib and group list items
  'Inputs:   tier object reference
  '          zone id to alpha label record map
  'Outputs:  True/False
  'Date:     04Jan2006
  '=========================================================================================================================================
  Private Function WriteChannelGroupLabels(ByRef objTier As ITier, _
     ByRef lngZones As Int32(,)) As Boolean

    ' Appends one alpha label for each cib channel and each group, walked zone by zone in sorted
    ' key order. The non-group labels of a zone are linked into a ring using 0-based ids (record
    ' minus one). Hidden channel labels still get records and pointers, but the ring runs over
    ' visible labels only, and the hidden labels point into it.
    Dim blnHidden     As Boolean
    Dim lblStep       As dsdbm_alphaLabelType_t
    Dim fld73Lbl      As IdbField
    Dim fld73Next     As IdbField
    Dim fld73Prev     As IdbField
    Dim fld73ChRef    As IdbField 'pointer to cib item
    Dim fld73Type     As IdbField
    Dim fld71Hidden   As IdbField
    Dim fld71Label    As IdbField
    Dim fld71ID       As IdbField 'channel number
    Dim fld71Rec      As IdbField 'zone id
    Dim fldChanRec    As IdbField 'pointer to the channel record of a cib record
    Dim fldCibLabel   As IdbField 'pointer to the alpha label of a cib record
    Dim fldGroup      As IdbField
    Dim fld16Ref      As IdbField
    Dim fld16Type     As IdbField
    Dim iLoop         As Int32
    Dim lngChanRec    As Int32
    Dim lngCibRec     As Int32
    Dim lngFirstLabelRec As Int32 'first visible label record of the zone
    Dim lngFirstChIn  As Int32    'first label record of the zone
    Dim lngGroupRec   As Int32
    Dim lngChanCount  As Int32
    Dim lng73PrevRec  As Int32    'previous visible label record
    Dim lngDestRec    As Int32    'most recent label record
    Dim lng73Rec      As Int32    'current record number in alpha labels
    Dim lngPrevZoneId As Int32
    Dim lngZoneCount  As Int32
    Dim lng73Ref      As Int32    'alpha label record of the zone
    Dim objItem73     As IdbItem
    Dim objCibItem    As IdbItem
    Dim strings()     As String
    Dim vGroupId      As VString = ZoneChannelGroupSortedList(objTier)
    Dim strEntry      As String = String.Empty
    Dim strAbbrev     As String = String.Empty
    Dim blnOk         As Boolean
    Dim objProvider   As IProvider
    Dim fldsTemp      As IcolDbFields

    If vGroupId Is Nothing Or vGroupId.Count = 0 Then Return blnOk

    objProvider = objTier.CurrentProvider
    objItem73 = objProvider.Items(73)

    fldsTemp = objItem73.Fields
    fld73Lbl = fldsTemp("DSDBM_ALPHA_LABEL_LABEL")
    fld73Type = fldsTemp("DSDBM_ALPHA_LABEL_TYPE")
    fld73Next = fldsTemp("DSDBM_ALPHA_LABEL_NEXT_ITEM")
    fld73Prev = fldsTemp("DSDBM_ALPHA_LABEL_PREV_ITEM")
    fld73ChRef = fldsTemp("DSDBM_ALPHA_LABEL_REF_ITEM_ID")
    fldsTemp = Nothing

    fldsTemp = objProvider.Items(5).Fields
    fld71Rec = fldsTemp("ZoneID")
    fld71ID = fldsTemp("DSDBM_CHANNEL_CHANNEL_NUMBER")
    fld71Hidden = fldsTemp("HiddenChannel")
    fld71Label = fldsTemp("ChannelLabel") 'provides the literal
    fldsTemp = Nothing

    fldsTemp = objProvider.Items(16).Fields
    fld16Ref = fldsTemp("DSDBM_GROUP_LABEL_REF")
    fld16Type = fldsTemp("ScanType")
    fldGroup = fldsTemp("GroupLabel")
    fldsTemp = Nothing

    objCibItem = objProvider.Items(7)
    fldsTemp = objCibItem.Fields
    fldChanRec = fldsTemp("CibChannelRec")
    fldCibLabel = fldsTemp("DSDBM_CIB_LABEL_REF")
    fldsTemp = Nothing

    If objProvider.Items(34).Fields.Exists("DSDBM_SPECS_TORSO_NAME") Then
      strAbbrev = objProvider.Items(34).Fields("DSDBM_SPECS_TORSO_NAME").ValueString(1)
      If strAbbrev <> vbNullString Then strAbbrev = strAbbrev & ":"    'standard colon
    End If

    objProvider = Nothing

    ' Must run before the loop, because AddChannelEntry reads each cib record's channel record
    ' through CibChannelRec.
    SetCibRecNums(objTier, fld71Rec, fld71ID, fldChanRec)
    lngPrevZoneId = -1
    lngZoneCount = -1

    'walk the sorted list to assign label record values and CIB reference field values
    For lngChanCount = 0 To vGroupId.Count - 1
      blnHidden = False
      strEntry = vGroupId(lngChanCount)
      'strings format zz-cccc-t-rrrr where t is the label type and rrrr the record number
      strings = XpaCore.CommonGlobals.SplitString(strEntry, "-", -1, CompareMethod.Binary)
      ' Keys are sorted, so all entries of one zone are consecutive. A new zone prefix resets the
      ' per-zone markers to -1.
      If lngPrevZoneId <> CInt(strings(0)) Then 'we are on the next zone record
        lngPrevZoneId = CInt(strings(0))
        lngZoneCount = lngZoneCount + 1
        ' Throws ArgumentOutOfRangeException when a cib or group entry names a zone id that has no
        ' zone label in lngZones.
        lng73Ref = GetAlphaRecordNrForZoneId(lngZones, lngPrevZoneId)
        lngFirstLabelRec = -1
        lng73PrevRec = -1
        lngDestRec = -1
        lngFirstChIn = -1
      End If
      lng73Rec = objItem73.AddRecord

      'generate the channel/group labels
      Select Case CInt(strings(2))
        Case dsdbm_alphaLabelType_t.DSDBM_ALT_CHANNEL
          lngCibRec = CInt(strings(3))
          lngChanRec = fldChanRec.ValueLong(lngCibRec) + 1
          AddChannelEntry(objCibItem, fld73ChRef, fld73Lbl, fldCibLabel, fld71Label, lngChanRec, lngCibRec, lng73Rec, lng73Ref, strAbbrev)
          lblStep = dsdbm_alphaLabelType_t.DSDBM_ALT_CHANNEL
          blnHidden = (fld71Hidden.ValueLong(lngChanRec) = 1)

        Case dsdbm_alphaLabelType_t.DSDBM_ALT_SCAN_GROUP
          blnHidden = False
          lngGroupRec = CInt(strings(3))
          AddScanGroupEntry(fld16Ref, fldGroup, fld73ChRef, fld73Lbl, lngGroupRec, lng73Rec, strAbbrev)

          ' ScanType 1, 2 and 3 become group label types, which stay outside the ring. Any other
          ' scan type keeps the step group type and is chained like a channel.
          If fld16Type.ValueLong(lngGroupRec) = 1 Then
            lblStep = dsdbm_alphaLabelType_t.DSDBM_ALT_FLEXI_SCAN_GROUP
          ElseIf fld16Type.ValueLong(lngGroupRec) = 2 Then
            lblStep = dsdbm_alphaLabelType_t.DSDBM_ALT_INZONE_SCAN_GROUP
          ElseIf fld16Type.ValueLong(lngGroupRec) = 3 Then
            lblStep = dsdbm_alphaLabelType_t.DSDBM_ALT_TALKGROUP_SCAN_GROUP
          Else
            lblStep = dsdbm_alphaLabelType_t.DSDBM_ALT_SCAN_GROUP
          End If
      End Select
      fld73Type.ValueLong(lng73Rec) = CInt(lblStep)

      'group labels are not linked in the chain
      If Not (lblStep = dsdbm_alphaLabelType_t.DSDBM_ALT_FLEXI_SCAN_GROUP) And _
         Not (lblStep = dsdbm_alphaLabelType_t.DSDBM_ALT_INZONE_SCAN_GROUP) And _
         Not (lblStep = dsdbm_alphaLabelType_t.DSDBM_ALT_TALKGROUP_SCAN_GROUP) Then
        If lngFirstChIn = -1 Then lngFirstChIn = lng73Rec 'first label record of the zone
        If lng73PrevRec <> -1 Then
          fld73Prev.ValueLong(lng73Rec) = lng73PrevRec - 1 'assign previous value as 0 based record value
        End If
        ' Example for one zone with labels at records 10 (hidden), 11 (visible), 12 (hidden) and
        ' 13 (visible). Pointers are ids, which are the record minus one. The results are next of
        ' 10 = 10, next of 11 = 12, next of 12 = 12, next of 13 = 10; prev of 10 = 12, prev of 11
        ' = 12, prev of 12 = 10, prev of 13 = 10.
        If Not blnHidden Then
          If lngFirstLabelRec = -1 Then
            lngFirstLabelRec = lng73Rec 'first visible label of the zone
            ' Hidden labels ahead of the first visible one point forward to it.
            If lngFirstChIn <> lngFirstLabelRec Then
              For iLoop = lngFirstChIn To lngFirstLabelRec - 1
                fld73Next.ValueLong(iLoop) = lng73Rec - 1
              Next
            End If
            ' The zone label's REF field gets the id of the zone's first visible label.
            ' DeconstructAlphaLabels later collects these ids in vlSort to place group labels in
            ' zones.
            fld73ChRef.ValueLong(lng73Ref) = lng73Rec - 1  'zone label points to its first visible label
          End If
          If lng73Rec <> lngFirstLabelRec Then
            ' Hidden labels between two visible ones get the new visible label as their next, so
            ' stepping from any of them lands on a visible channel.
            If lngDestRec <> lng73PrevRec Then   'hidden labels in between must point to this new label too
              For iLoop = lng73PrevRec + 1 To lngDestRec
                fld73Next.ValueLong(iLoop) = lng73Rec - 1
              Next
            End If
            fld73Next.ValueLong(lng73PrevRec) = lng73Rec - 1
          End If
          lng73PrevRec = lng73Rec
        End If
        lngDestRec = lng73Rec
      End If

      ' This runs after every entry, so the ring is closed after each label. The last label of the
      ' zone leaves it final: trailing hidden labels and the last visible label point to the first
      ' visible one, and its prev points to the last visible one.
      If lng73PrevRec <> 0 And lngFirstLabelRec <> -1 Then
        If lngDestRec <> lng73PrevRec Then
          fld73Next.ValueLong(lngDestRec) = lngFirstLabelRec - 1
        End If
        fld73Next.ValueLong(lng73PrevRec) = lngFirstLabelRec - 1 'last record points to initial record
        fld73Prev.ValueLong(lngFirstLabelRec) = lng73PrevRec - 1
        If lngDestRec < lng73PrevRec Then lngDestRec = lng73PrevRec
        If lngFirstChIn <> lngFirstLabelRec Then
          For iLoop = lngFirstChIn To lngFirstLabelRec - 1
            fld73Prev.ValueLong(iLoop) = lng73PrevRec - 1
          Next
        End If
      End If

    Next lngChanCount
    Return True
  End Function

#Region "Populate Cib"

  Private Sub SetCibRecNums(ByRef objTier As ITier, _
                            ByRef fldZoneId As IdbField, _
                            ByRef fldChanNum As IdbField, _
                            ByRef fldCibChanRec As IdbField)
    'Called only by WriteChannelGroupLabels

    Dim lngCibRec As Integer
    Dim lngLoop As Integer

    For lngLoop = 1 To fldZoneId.RecordCount
      lngCibRec = gobjLocalTier.CibTable.FindCibRec(objTier, fldZoneId.ValueLong(lngLoop), fldChanNum.ValueLong(lngLoop), CVOptBase.optBaseOne)
      If lngCibRec <> -1 Then
        ' Stores in each cib record the 0-based record in item 5 of its zone and channel. Channels
        ' without a cib record are skipped.
        fldCibChanRec.ValueLong(lngCibRec) = lngLoop - 1
      End If
    Next lngLoop

  End Sub
  '===========================================================================================================================
  'Purpose:  Collate channel and group data into sorted string list
  'Inputs:   tier object reference
  'Outputs:  Function value is sorted list of separator delimited strings.
  'Date:     27dec2005
  '===========================================================================================================================
  Private Function ZoneChannelGroupSortedList(ByRef objTier As ITier) As VString

    ' Keys "zz-cccc-t-rrrr" are zero-padded so that string order equals numeric order by zone id,
    ' then channel or group number, then label type, then record. Example: zone 3, channel 12 from
    ' cib record 7 gives "03-0012-t-0007". The order only holds while zone ids stay below 100 and
    ' numbers below 10000, because wider values lengthen their field.
    Dim lngLoop     As Int32
    Dim objCib      As IdbItem
    Dim fldChanId   As IdbField
    Dim fldZoneId   As IdbField
    Dim objItem16   As IdbItem
    Dim strNew      As String
    Dim vRtn        As VString = New VString

    strNew = String.Empty 'new string identifier
    vRtn.Capacity = 1800
    vRtn.Sorted = True
    Dim colItems As IcolDbItems = objTier.CurrentProvider.Items
    objItem16 = colItems(16)
    objCib = colItems(7)
    colItems = Nothing
    'build sorted list of channel and group related strings
    'browse through the cib records
    fldChanId = objCib.Fields("DSDBM_CIB_CHANNEL_NUMBER")
    fldZoneId = objCib.Fields("DSDBM_CIB_ZONE_ID")
    For lngLoop = 1 To fldChanId.RecordCount
      strNew = fldZoneId.ValueLong(lngLoop).ToString("00") & "-" & _
               fldChanId.ValueLong(lngLoop).ToString("0000") & "-" & _
               CStr(dsdbm_alphaLabelType_t.DSDBM_ALT_CHANNEL) & "-" & _
               lngLoop.ToString("0000")
      vRtn.Add(strNew)
    Next lngLoop
    'extract the Group Id field from the group list
    fldChanId = objItem16.Fields("DSDBM_GROUP_GROUP_NUMBER_UI")
    fldZoneId = objItem16.Fields("ZoneID")

    For lngLoop = 1 To fldChanId.RecordCount
      strNew = fldZoneId.ValueLong(lngLoop).ToString("00") & "-" & _
               fldChanId.ValueLong(lngLoop).ToString("0000") & "-" & _
               CStr(dsdbm_alphaLabelType_t.DSDBM_ALT_SCAN_GROUP) & "-" & _
               lngLoop.ToString("0000")
      vRtn.Add(strNew)
    Next lngLoop
    Return vRtn
  End Function
#End Region
  '================================================================================================================================
  'Purpose:  function copies a channel label into alpha label & links the alpha label with the cib record
  'Inputs:   cib item, alpha label fields, cib label field, channel label field,
  '          channel record, cib record, label record, zone label record and prefix
  '================================================================================================================================
  Private Sub AddChannelEntry(ByRef objCib As IdbItem, _
      ByRef fldAltRef As IdbField, _
      ByRef fldAltLabel As IdbField, _
      ByRef fldCibLabelRef As IdbField, _
      ByRef fldChanLabel As IdbField, _
      ByVal lngChanRec As Int32, _
      ByVal lngCibRec As Int32, _
      ByVal lngLblRec As Int32, _
      ByVal lngZoneRec As Int32, _
      ByVal strPrefix As String)

    ' Cross links use 0-based ids: the label's REF points to the cib record, and the cib
    ' DSDBM_CIB_LABEL_REF points to the label record. The stored text is the prefix followed by
    ' the channel label.
    fldAltRef.ValueLong(lngLblRec) = lngCibRec - 1
    fldCibLabelRef.ValueLong(lngCibRec) = lngLblRec - 1 'maps cib record value to label record value
    fldAltLabel.ValueString(lngLblRec) = strPrefix & fldChanLabel.ValueString(lngChanRec)

    UpdateCibRecord(objCib, lngZoneRec, lngLblRec, lngCibRec)

  End Sub
  '================================================================================================================================
  'Purpose:  Internal function to write a channel group label to the item
  'Inputs  : fldGroupLabelRef    - the group label ref field
  '          fldGroupLabel       - the group label field
  '          fldAltRef           - the alpha label ref field
  '          fldAltLabel         - the alpha label field
  '          lngGroupRec         - group record from which data is taken
  '          lngLblRec           - alpha label record destination
  '          strPrefix           - the radio name prefix
  'Date    : 02jan2006
  '================================================================================================================================
  Private Sub AddScanGroupEntry(ByRef fldGroupLabelRef As IdbField, _
                                ByRef fldGroupLabel As IdbField, _
                                ByRef fldAltRef As IdbField, _
                                ByRef fldAltLabel As IdbField, _
                                ByVal lngGroupRec As Int32, _
                                ByVal lngLblRec As Int32, _
                                ByVal strPrefix As String)

    ' All three links are 0-based, matching the cib and alpha label pointers.
    fldGroupLabelRef.ValueLong(lngGroupRec) = lngLblRec - 1
    fldAltLabel.ValueString(lngLblRec) = strPrefix & fldGroupLabel.ValueString(lngGroupRec)
    fldAltRef.ValueLong(lngLblRec) = lngGroupRec - 1
  End Sub

  Private Function UpdateCibRecord(ByRef objCib As IdbItem, _
                                   ByVal lngZoneRec As Int32, _
                                   ByVal lngLabelRef As Int32, _
                                   ByVal lngCibRec As Int32) As Boolean
    'called from label generation; 0 based pointers to records

    Dim fldsCib As IcolDbFields = objCib.Fields
    ' Both pointers are stored as record minus one. Example: zone label record 3 is stored as 2.
    fldsCib("CibChannelBlockRec").ValueLong(lngCibRec) = lngZoneRec - 1
    fldsCib("DSDBM_CIB_LABEL_REF").ValueLong(lngCibRec) = lngLabelRef - 1
    fldsCib = Nothing

    Return True
  End Function

  '====================================================================================
  ' Purpose:  Sweeps the sorted zone label records to find the zone of a label record
  ' Inputs:   vlSort    - sorted zone label records
  '           lngSrcRec - label record
  '           eBase     - base of the result
  ' Outputs:  zone number
  '==========================================================================================================================
  Private Function FindZoneId( _
      ByRef vlSort As VLong, _
      ByVal lngSrcRec As Int32, _
      Optional ByVal eBase As CVOptBase = CVOptBase.optBaseOne) As Int32

    ' Returns how many sorted entries are not greater than lngSrcRec, which is a 1-based position;
    ' cvBase0 subtracts one. Example: entries {5, 12, 20} and 14 give 2 (1 in base 0). A value
    ' below every entry gives 0, and a value above all of them gives Count.
    Dim lngStart As Int32 = 0
    Dim lngLoop As Int32
    Dim lngResult As Int32

    For lngLoop = lngStart To vlSort.Count - 1
      lngResult = vlSort(lngLoop)
      If lngResult > lngSrcRec Then Exit For
    Next

    If eBase = CVOptBase.optBaseZero Then
      lngLoop -= 1
    End If

    Return lngLoop

  End Function
  '================================================================================================================================
  'PURPOSE: Ensures that Distress Frequencies are not programmed in the channels of all zones
  'Inputs:  Tier Object
  'Outputs: Boolean Value
  '================================================================================================================================
  Public Function FinalValidateDistressFrequencies(ByRef objTier As ITier) As Boolean
    'Called on ExitProgram
    Dim bRtn As Boolean
    ' Checks the transmit frequency of every record in item 1123. A maritime hit shows one message,
    ' once, and the beacon checks go on; a beacon hit returns False.
    Dim iLoop As Int32
    Dim strMsg As String = String.Empty
    Dim blnMaritimeShown As Boolean = False

    bRtn = True     'preset as true
    Dim objChannelRaw As IdbItem = objTier.CurrentProvider.Items(1123)
    For iLoop = 1 To objChannelRaw.RecordCount
      strMsg = GetMaritimeFrequencyWarning(CommonGlobals.ConvertMHzToHz(objChannelRaw.Fields("ChannelTxFreqUI").ValueString(iLoop)))  'Frequency range check and warning
      If Not blnMaritimeShown AndAlso strMsg <> vbNullString Then
        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Information)
        blnMaritimeShown = True
      End If
      strMsg = GetDistressBeaconFrequencyError(CommonGlobals.ConvertMHzToHz(objChannelRaw.Fields("ChannelTxFreqUI").ValueString(iLoop)))
      If strMsg <> vbNullString Then
        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
        Return False
      End If

    Next iLoop
    objChannelRaw = Nothing

    Return bRtn
  End Function

  '====================================================================================
  ' Purpose: Check that hiding channel is allowed
  ' Inputs:  tier
  '          New Channel Hide Value
  '          Record Number
  ' Outputs: True if allowed, False if not
  ' Date:    23nov2007
  '=====================================================================================
  Public Function ValidateHiddenChannel(ByVal objTier As ITier, _
      value As dsdbm_enable_t, _
      ByVal lngRecordNr As Int32) As Boolean

    ' The checks run only when hiding. Unhiding goes straight to the selector validation.
    Dim bFound As Boolean
    Dim presetChanType As pscmgp_globalPresetsChannelType_t
    Dim lngCurrChanNr As Int32
    Dim lngGroupCount As Int32
    Dim lngNumHidChan As Int32
    Dim lngRec As Int32
    Dim lngLoop As Int32
    Dim lngFkMax As Int32
    Dim lngNumVisChan As Int32
    Dim lngCurrZoneId As Int32        'zone of the channel being hidden
    Dim strFunctionkey As String
    Dim strMsg As String = String.Empty
    strFunctionkey = String.Empty
    Dim strParameter1 As String = String.Empty
    Dim strParameter2 As String = String.Empty
    Dim objProvider As IProvider
    Dim strLabel As String
    Dim objGlobalPresets As IdbItem
    Dim fldFkey As IcolDbFields

    If value = dsdbm_enable_t.DSDBM_ENABLED Then    'User want to hide a channel

      objProvider = objTier.CurrentProvider
      bFound = True    'Preset as true

      'Check whether all other channels are hidden
      With objProvider.Items(5).Fields("HiddenChannel")
        For lngLoop = 1 To .RecordCount
          If lngLoop <> lngRecordNr And .ValueLong(lngLoop) <> 1 Then    'the current record may not have its new value yet
            bFound = False                                 'Got a visible channel
            Exit For
          End If
        Next
      End With

      'Ensure that at least one visible scan group is defined
      With objTier.CurrentProvider.Items(16)
        lngNumVisChan = .RecordCount
        ' ScanType 0 counts as a background group.
        lngNumHidChan = .CountMatchesLong("ScanType", 0)         'Get the number of background groups
        lngGroupCount = lngNumVisChan - lngNumHidChan            'How many visible groups are defined?
      End With

      If bFound And (lngNumHidChan = 0 Or lngGroupCount <> 0) Then 'Check if all channels are hidden

        ValidateHiddenChannel = False
        If lngGroupCount = 0 Then  'no visible group found
          strMsg = TssResources.WithinAZoneAtLeastOneVisibleScanGroupMustBeDefinedWhenAllChannelsAreHiddenThisChannelCannotBeHiddenU
        Else
          strMsg = TssResources.AllChannelsInAZoneCannotBeHiddenIfThereAreOneOrMoreBackgroundScanGroupsInTheZoneThisChannelCannotBeH
        End If

        objTier.Messenger.MsgBox(strMsg, vbExclamation)
        Exit Function

      End If

      ' The zone id and channel number identify this channel in presets, function keys and
      ' startup.
      lngCurrZoneId = objProvider.Items(5).Fields("ZoneID").ValueLong(lngRecordNr)
      lngCurrChanNr = objProvider.Items(5).Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngRecordNr)
      strLabel = objProvider.Items(5).Fields("ChannelLabel").ValueString(lngRecordNr)

      'Check if the channel is used by an entry defined in the global preset table
      objGlobalPresets = objTier.CurrentProvider.Items(80)
      For lngRec = 1 To objGlobalPresets.RecordCount
        presetChanType = objGlobalPresets.Fields("DSDBM_GLOBAL_PRESET_CHANNEL_TYPE").ValueLong(lngRec)
        If presetChanType <> pscmgp_globalPresetsChannelType_t.etDsdbmNoPresets AndAlso _
            (objGlobalPresets.Fields("DSDBM_GLOBAL_PRESET_ZONE").ValueLong(lngRec) = lngCurrZoneId And _
            objGlobalPresets.Fields("DSDBM_GLOBAL_PRESET_CHAN_GROUP").ValueLong(lngRec) = lngCurrChanNr) Then
          ValidateHiddenChannel = False
          strMsg = TssResources.OneOrMoreAddressBookEntriesUseChannel_YouCannotHideChannel_WhenItIsUsedByAnAddressBookEntry
          objTier.Messenger.MsgBox(strMsg, vbExclamation, lngCurrChanNr.ToString(), strLabel)
          Exit Function
        End If
      Next

      'Check if the channel is used by an entry defined in MPT Conventional Mode Presets
      If objProvider.Items.Exists(135) Then

        With objProvider.Items(135)
          For lngRec = 1 To .RecordCount
            presetChanType = .Fields("DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE").ValueLong(lngRec)
            If presetChanType <> pscmgp_globalPresetsChannelType_t.etDsdbmNoPresets AndAlso _
                (.Fields("DSDBM_MPT_CONV_CHAN_ZONE_ID").ValueLong(lngRec) = lngCurrZoneId And _
                .Fields("DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID").ValueLong(lngRec) = lngCurrChanNr) Then
              ValidateHiddenChannel = False
              strMsg = TssResources.OneOrMoreMptConventionalModePresetsUseChannel_YouCannotHideChannel_UnlessYouChangeOrDeleteTh
              objTier.Messenger.MsgBox(strMsg, vbExclamation, lngCurrChanNr.ToString(), strLabel)
              Exit Function
            End If
          Next
        End With
      End If

      'Check if the channel is used by a function key preset
      lngFkMax = objProvider.Items(15).RecordCount
      fldFkey = objProvider.Items(1099).Fields
      For lngLoop = 1 To lngFkMax
        strFunctionkey = "FunctionKey" & lngLoop
        strParameter1 = "FK" & lngLoop & "Parameter1"
        strParameter2 = "FK" & lngLoop & "Parameter2"
        ' Parameter1 holds the zone id as text and Parameter2 holds the channel number.
        If fldFkey.Exists(strFunctionkey) AndAlso _
            fldFkey(strFunctionkey).ValueLong(1) = dsdbm_functionList_t.etDsdbmActivateChannel AndAlso _
            (fldFkey(strParameter2).ValueLong(1) = lngCurrChanNr And _
            Global.System.Convert.ToInt32(fldFkey(strParameter1).ValueString(1)) = lngCurrZoneId) Then ' Channel found in preset, error and exit

          strMsg = TssResources.ThisChannel_IsInUseAsAPresetChannelToBeAccessedFromAFunctionKey_TheChannelCannotBeHiddenUnle
          objTier.Messenger.MsgBox(strMsg, vbExclamation, lngCurrChanNr.ToString(), strLabel, CStr(lngLoop))
          Return False

        End If
      Next
      fldFkey = Nothing

      'Check if this channel is used as startup channel.
      If objProvider.Items.Exists(145) Then
        With objProvider.Items(145)
          ' AndAlso ensures the group UI text is parsed only when startup is on a channel.
          If .Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = 1 AndAlso _
            .Fields("DSDBM_STARTUP_ZONE_ID").ValueLong(1) = lngCurrZoneId AndAlso _
            CInt(.Fields("DSDBM_STARTUP_GROUP_UI").ValueString(1)) = lngCurrChanNr Then

            strMsg = TssResources.ThisChannel_IsInUseAsTheStartupChannelTheChannelCannotBeHiddenUnlessTheSettingsForStartupChannel
            objTier.Messenger.MsgBox(strMsg, vbExclamation, lngCurrChanNr.ToString(), strLabel)
            Return False
          End If
        End With
      End If

      'Check if the channel is member of a scan group
      If objProvider.Items(1018).CountMatchesLong("DSDBM_GROUP_CHANNEL_NR", lngCurrChanNr) = 0 Then
        strMsg = TssResources.ThisChannelIsNotAMemberOfAnyScanGroupBySettingTheChannelToHiddenYouWillMakeTheChannelInaccessibleThr
        If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
          Return False
        End If
      End If
      objProvider = Nothing
    End If

    Return gobjLocalTier.Selectors.ValidateHiddenChannel(objTier, value, lngRecordNr)
  End Function

  '============================================================================================================================
  'Purpose:  Validates a change of a repeater access or lead-in tone sequence
  'Inputs:   object tier
  '          UI field id
  '          new value
  '          record number
  'Outputs:  False if the user aborted the change
  'Date:     30Sept2007
  '============================================================================================================================
  Public Function ValidateRatOrLit(ByVal objTier As ITier, _
    strUIID As String, _
    vntValue As Object, _
    ByVal lngRecordNr As Int32) As Boolean
    'called when the validatehuman action is performed

    Dim blnMatchRaw      As Boolean
    ' The field still holds the old sequence here, so the channels in items 5 and 1123 that use it
    ' can be found. If the user agrees they take the new value, with blank or whitespace stored as
    ' empty. No returns False to cancel the change.
    Dim blnMatchCh       As Boolean
    Dim alRaw()          As Int32
    Dim alCh()           As Int32
    Dim objItem71        As IdbItem
    Dim objItem73        As IdbItem
    Dim strFld           As String = String.Empty
    Dim strMsg           As String = String.Empty
    Dim strRatOrLit      As String = String.Empty

    If StrComp(strUIID, "BurstSequence4_t9k") = 0 Then
      strFld = "RepeaterAccessToneSeq"
    Else
      strFld = "Lead-In-ToneSeq"
    End If

    With objTier.CurrentProvider
      strRatOrLit = .Field(strUIID).ValueString(lngRecordNr)
      objItem73 = .Items(5)
      objItem71 = .Items(1123)
      blnMatchCh = objItem73.FindMatchesString(strFld, strRatOrLit, alCh)
      blnMatchRaw = objItem71.FindMatchesString(strFld, strRatOrLit, alRaw)
      If blnMatchCh Or blnMatchRaw Then
        'We got a match in one of the items
        'Display message inviting the user to confirm the change
        strMsg = TssResources.OneOrMoreChannelsUseThisSequenceChangingThisSequenceWillUpdateAllOfThoseChannelsUsingItDoYouStillWan
        If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
          'User agreed so perform the modifications
          If String.IsNullOrEmpty(Trim(CStr(vntValue))) Then vntValue = String.Empty
          If blnMatchCh Then
            objItem73.UpdateRecordsString(strFld, alCh, CStr(vntValue))
          End If
          If blnMatchRaw Then
            objItem71.UpdateRecordsString(strFld, alRaw, CStr(vntValue))
          End If
        Else
          'User aborted so abort the validation procedure
          Return False
        End If
      End If
    End With
    Return True

  End Function

  '===========================================================================================================================
  'Purpose:  Sort the zone/channel raw records by zone and channel number
  'Inputs:   tier object reference
  'Outputs:  none
  'Date:     11July2005
  '===========================================================================================================================
  Public Sub SortZones(ByRef objTier As ITier)

    Dim aryFlds(1) As IdbField
    Dim objItem As IdbItem = objTier.CurrentProvider.Items(1123)

    aryFlds(0) = objItem.Fields("ZoneID")
    aryFlds(1) = objItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER")
    objItem.SortValuesByField(aryFlds, -1)
    objItem = Nothing

  End Sub

  '===========================================================================================================================
  'Purpose:  Checks on form validation that not all channels of the current zone are hidden
  '          while no visible scan group is defined
  'Inputs:   tier object reference
  'Outputs:  True if valid
  '===========================================================================================================================
  Public Function OnFormValidateHiddenChannels(ByRef objTier As ITier) As Boolean
    Dim bRtn As Boolean
    Dim strMsg As String = String.Empty

    bRtn = True
    Dim objChannelRaw As IdbItem
    With objTier
      objChannelRaw = .CurrentProvider.Items(1123)
      If objChannelRaw.RecordCount > 0 Then
        If AllChannelsHidden(objChannelRaw) And gobjLocalTier.ScanGroups.CountActiveScanGroups(.CurrentProvider.Items(16)) = 0 Then
          strMsg = TssResources.InTheCurrentZoneAllChannelsAreHiddenAndThereAreNoVisibleScanGroupsDefinedPleaseDeselectHideChannelFo
          .Messenger.MsgBox(strMsg, vbExclamation)
          bRtn = False
        End If
      End If
    End With
    Return bRtn
  End Function

  Public Function AllChannelsHidden(ByVal tblChannels As IdbItem) As Boolean
    ' FindMatch returns 0 when no record is visible, so an empty table also counts as all hidden.
    ' OnFormValidateHiddenChannels checks for the empty case first.
    Return tblChannels.FindMatch("HiddenChannel", dsdbm_enable_t.DSDBM_DISABLED, MatchType.mtFirst) = 0
  End Function

  '===========================================================================================================================
  'Purpose:  Finds the first channel in cib order that is not hidden
  'Inputs:   provider
  'Outputs:  zone and channel number of the channel, -1 if none found
  '          True if a visible channel was found
  '===========================================================================================================================
  Public Function FirstVisibleChannel(ByVal provider As IProvider, ByRef lngZone As Int32, ByRef lngChannelNumber As Int32) As Boolean
    ' Walks cib order and skips cib records with no matching row in item 1123. On False both
    ' outputs are -1; with an empty cib they keep their input values.
    Dim objChannelRaw As IdbItem
    Dim objCib As IdbItem = provider.Items(7)
    objChannelRaw = provider.Items(1123)

    Dim lngRec As Int32
    Dim lngLoop As Int32
    For lngLoop = 1 To objCib.RecordCount
      lngZone = objCib.Fields("DSDBM_CIB_ZONE_ID").ValueLong(lngLoop)
      lngChannelNumber = objCib.Fields("DSDBM_CIB_CHANNEL_NUMBER").ValueLong(lngLoop)
      lngRec = objChannelRaw.FindMatch(New String() {"ZoneId", "DSDBM_CHANNEL_CHANNEL_NUMBER"}, New Object() {lngZone, lngChannelNumber}, MatchType.mtFirst)
      If lngRec <> 0 AndAlso objChannelRaw.Fields("HiddenChannel").ValueLong(lngRec) = 0 Then
        Return True
      End If
      lngZone = -1
      lngChannelNumber = -1
    Next
    Return False
  End Function

#Region "SIBT"

  Public Function ValidateSibtSignalling(ByRef objTier As ITier, _
    strUIID As String, _
    vntValue As Object, _
    ByVal lngRec As Int32) As Boolean

    ' The field being validated has not stored vntValue yet, so that side is taken from vntValue
    ' and the other side from item 5. Any non-zero signalling switches SIBT off, and the result is
    ' always True.
    Dim lngCurRxSibt    As Int32
    Dim lngCurTxSibt    As Int32

    If StrComp(strUIID, "TxSignalling_t9k") <> 0 Then
      lngCurTxSibt = objTier.CurrentProvider.Items(5).Fields("TxSignallingUI").ValueLong(lngRec)
    Else
      lngCurTxSibt = CInt(vntValue)
    End If
    If StrComp(strUIID, "RxSignalling_t9k") <> 0 Then
      lngCurRxSibt = objTier.CurrentProvider.Items(5).Fields("RxSignallingUI").ValueLong(lngRec)
    Else
      lngCurRxSibt = CInt(vntValue)
    End If

    If lngCurRxSibt <> 0 Or lngCurTxSibt <> 0 Then
      objTier.CurrentProvider.Items(5).Fields("ChannelSIBTEnabled").ValueLong(lngRec) = 0
    End If

    Return True
  End Function

#End Region

#Region "Channel mappings"

  Public Function ValidateChannelSequence(ByRef objTier As ITier, _
      strUIID As String, _
      vntValue As Object, _
      ByVal lngRec As Int32) As Boolean

    ' Only clearing the sequence (an empty value) is checked. It is refused when the network
    ' record condition holds and item 53 refers to the channel's ChannelIDTracker.
    Dim blnPresent As Boolean
    Dim blnIsAni As Boolean
    Dim lngChanId As Int32
    Dim lngChanRec As Int32
    Dim lngCallType As Int32
    Dim objCallout As IdbItem
    Dim strFieldToCheck As String
    Dim strCallout As String
    Dim strValue As String = CStr(vntValue)
    strCallout = String.Empty
    strFieldToCheck = String.Empty
    Dim blnRtn As Boolean = True

    If StrComp(strValue, "") = 0 Then
      Select Case strUIID
        Case "DSDBM_CHANNEL_ANI_SEQUENCE"
          strFieldToCheck = "CyclingANI"
          lngCallType = 1
          blnIsAni = True
          strCallout = TssResources.TheAniSequenceForThisChannelCannotBeSetToNoneAtThisTimeTheChannelIsOnANetworkThatSpecifiesEmergencyC

        Case "DSDBM_CHANNEL_EMERGENCY_SEQUENCE"
          strCallout = TssResources.TheEmergencySequenceForThisChannelCannotBeSetToNoneAtThisTimeTheChannelIsOnANetworkThatSpecifiesEmer
          strFieldToCheck = "CalloutType"
          lngCallType = 0
          blnIsAni = False

      End Select

      With objTier.CurrentProvider
        lngChanId = .Items(5).Fields("ChannelIDTracker").ValueLong(lngRec)
        objCallout = .Items(53)
        lngChanRec = gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, lngRec, 5)
        If blnIsAni Then
          blnPresent = (objCallout.Fields(strFieldToCheck).ValueLong(lngChanRec) = lngCallType) And (objTier.CurrentProvider.Field("EmChannelType").ValueLong(lngChanRec) <> 0)
        Else
          blnPresent = Not (objCallout.Fields(strFieldToCheck).ValueLong(lngChanRec) = lngCallType)
        End If
        If blnPresent AndAlso objCallout.CountMatchesLong("ChannelIDTracker", lngChanId) <> 0 Then
          objTier.Messenger.MsgBox(strCallout, vbExclamation)
          blnRtn = False
        End If
      End With
    End If
    Return blnRtn
  End Function

#End Region

End Class
