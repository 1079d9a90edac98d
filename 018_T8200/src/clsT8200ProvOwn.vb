Imports XpaCore
Imports DorteTia.VB6Library

''' <summary>
''' Provider owner for this model. Its own cases are handled here or in the model modules, and every
''' other case is forwarded to the delegate tier's ProviderOwner. Initialize must be called before
''' any other member, because every member uses the stored tiers.
''' </summary>
Public Class clsT8200ProvOwn
    Implements Types.IproviderOwner

    ''' <summary>
    ''' Supplies CurrentProvider, Messenger and the tier name for every model-specific step.
    ''' </summary>
    Private _primaryTier As Types.Itier
    ''' <summary>
    ''' Receives all unhandled cases. Only the two move methods check it for Nothing, so it must be
    ''' set before anything else is called.
    ''' </summary>
    Private _delegateTier As Types.Itier

#Region "Interface Methods"

    ''' <summary>
    ''' Adds a reference to the calling tier and the delegate tier.
    ''' Should be called after instantiating the ProviderOwner object.
    ''' </summary>
    ''' <param name="tier">The calling tier.</param>
    ''' <param name="delegateTier">The delegate tier.</param>
    ''' <remarks></remarks>
    Public Sub Initialize(tier As Types.Itier, delegateTier As Types.Itier) Implements Types.IproviderOwner.Initialize
        ' Both references are stored as given, with no Nothing check.
        Me._primaryTier = tier
        Me._delegateTier = delegateTier
    End Sub

    ''' <summary>
    ''' Given a listing what value uiid combos are backwards compatible, then perform the
    ''' translation logic to convert from the old value to the new value and add the returned
    ''' string to the comboitems list.
    ''' </summary>
    ''' <param name="objTier">The calling tier.</param>
    ''' <param name="SourceKey">The original search key to match against, see msg hydro/shadow
    ''' mapping for possible values (i.e. _controlheadassignments_dat_af0_dsdbm_items_1_dsdbm_field_2 )</param>
    ''' <param name="SourceProvider">The Xpa provider to assign the translated new value to.</param>
    ''' <param name="DestKey">The value that contains the txt to add to the ComboItems as well as the field to assign 
    ''' the result to.</param>
    ''' <param name="destProvider">The destination provider.</param>
    ''' <param name="blnLastBackwardsCompatibilityCall">A flag letting you know when the last backwards compatibility call
    ''' that will be made.</param>
    ''' <returns>Returns a boolean value where True indicates a translation or errorID. False indicates that the search key
    ''' did not match a case in the function..which shouldn't ever happen because the entry wouldn't exist in the mapping file
    ''' unless a case in this function was taking care of the value.</returns>
    ''' <remarks></remarks>    
    Public Function BackwardsCompatibility(objTier As Types.Itier, SourceKey As String, SourceProvider As Types.Iprovider, DestKey As String, destProvider As Types.Iprovider, blnLastBackwardsCompatibilityCall As Boolean) As Boolean Implements Types.IproviderOwner.RunBackwardsCompatibility
        ' There is no model-specific branching here. The module decides both the translation and
        ' the return value.
        Return modBackwardsCompatibility.BackwardsCompatibility(objTier, SourceKey, SourceProvider, DestKey, destProvider, blnLastBackwardsCompatibilityCall)
    End Function

    ' The Band descriptions are equal to bandlimits. This will be used to give the participant results
    ' Bandlimits do not change based on radio so no need to pass the radio type.
    Function GetBandDesc(objProvider As Types.Iprovider) As String Implements Types.IproviderOwner.GetBandDesc
        ' Reads the band of the provider passed in. Left returns the whole description when it is
        ' shorter than two characters.
        Dim band As Integer = objProvider.Field("Band_t9k").ValueLong
        'Return the first two characters of the description for the given band
        Return Left(GetBandLimitsByBandEnum(band).Display, 2)
    End Function

    ''' <summary>
    ''' Given a specific provider, uiid, recordnumber.  Check to see if that value
    ''' needs to return ComboItems that are dependent upon other fields..if so, go
    ''' get those items and insert them as ComboItems into the comboItems parameter.
    ''' (Assuming that this function locates a match).
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <param name="uiid"></param>
    ''' <param name="recordNumber"></param>
    ''' <param name="comboItems"></param>
    ''' <returns>Returns a boolean value where True indicates a match, and False indicates
    ''' no match was found (meaning that no items were inserted into the comboItems list)</returns>
    ''' <remarks></remarks>
    Function GetComboItemsByUIID(ByVal provider As Types.Iprovider, uiid As String, recordNumber As Integer, comboItems As List(Of String)) As Boolean Implements Types.IproviderOwner.GetComboItemsByUIID
        ' The uiid must name an existing field on the provider, because its mapping ID is read
        ' first.
        Dim mappingId As Integer = provider.Field(uiid).MappingID
        Select Case mappingId
            ' Mapping IDs 600 to 699 inclusive are resolved here and all others go to the
            ' delegate. TransformFromUI and TransformToUI split the other way: there 500 to 599 go
            ' to the delegate and everything else stays local.
            Case 600 To 699
                Return modComboItems.GetComboItemsByUIID(Me._primaryTier, provider, uiid, recordNumber, comboItems)
            Case Else
                'Defer to Furuno
                Return Me._delegateTier.ProviderOwner.GetComboItemsByUIID(provider, uiid, recordNumber, comboItems)
        End Select
    End Function

    ''' <summary>
    ''' Once a comboItems list is established, this function allows a programmer to perform 
    ''' additional logic against it BEFORE it is inserted into the actual grid cell.
    ''' Prime example of when this is usually used is for a (none) to be appended/inserted
    ''' at the Zero'th position.
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <param name="uiid"></param>
    ''' <param name="recordNumber"></param>
    ''' <param name="comboItems"></param>
    ''' <remarks></remarks>
    Sub ModifyComboItemsByUiid(ByVal provider As Types.Iprovider, uiid As String, recordNumber As Integer, comboItems As Types.ComboItems) Implements Types.IproviderOwner.ModifyComboItemsByUiid
        ' Matching ignores case because the uiid is upper-cased. A Nothing uiid would throw here.
        Select Case uiid.ToUpper
            Case "DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID", "DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID"
                ' These two report trigger IDs get the zero entry here and never reach the
                ' delegate. They share the item 45 relationship in GetRelationshipsByUiid.
                comboItems.InsertZero()
            Case Else
                '  Defer to Magnolia Unless we want to create a different function for Furuno per specific field
                Me._delegateTier.ProviderOwner.ModifyComboItemsByUiid(provider, uiid, recordNumber, comboItems)
        End Select
    End Sub

    ''' <summary>
    ''' Used to return foreignKey relationships that have a looping or circular relationship.
    ''' In general Xpa should be able to establish foreignkey relationships simply based
    ''' on having loaded the dsdbm_uiids.xml.  But sometimes we need to either enhance
    ''' or overload certain relationships, or even add new relationships tables to the
    ''' provider that have circular relationships (or none at all).
    ''' </summary>
    ''' <param name="provider">The provider object.</param>
    ''' <param name="foreignKeyUiid">The foreign key uiid to find the relationship for.</param>
    ''' <param name="foreignKeyRecordNumber">The Foreign Key record number for Day 2 foreign keys.</param>
    ''' <returns>Returns a ForeignKeyRelationship object if a match is found, otherwise returns nothing.</returns>
    ''' <remarks></remarks>
    Function GetRelationshipsByUiid(ByVal provider As Types.Iprovider, foreignKeyUiid As String, foreignKeyRecordNumber As Integer) As Types.IForeignKeyRelationship Implements Types.IproviderOwner.GetRelationshipsByUiid
        Dim isIncluded As Boolean

        ' The uiid is upper-cased before matching, so every case label must be written in upper
        ' case or it will never match.
        Select Case foreignKeyUiid.ToUpper
            Case "CHANNELZONEID", "GROUPZONEID"
                Return New Types.ForeignKeyRelationship(1119, "ZoneId", "ZoneLabel", True)
            Case "MEMBERGROUPID"
                Return New Types.ForeignKeyRelationship(1016,
                                                        "GroupIDTracker",
                                                        "DSDBM_GROUP_GROUP_NUMBER_UI",
                                                        "GroupLabel",
                                                        True)

            Case "CHANNELNETWORKID_T9K"
                ' The network relationship is marked as not included on APCO programming tiers.
                isIncluded = (Not CommonGlobals.IsApcoProgTier(Me._primaryTier.CurrentTierInfo.TierName))
                Return New Types.ForeignKeyRelationship(21, "NetworkIDTracker", "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT", isIncluded)
            Case "NETWORKSIGNALLINGID"
                'Return the generic relationship from the channelProfiles Utility
                Return gobjLocalTier.ChannelProfiles.GetSignallingTypeRelationship(provider, foreignKeyRecordNumber)
            Case "DSDBM_NETWORK_TALKGROUP_SET_ID"
                Dim tgForeignKeyRelation As New CommonTier.ForeignKeyRelationships.TalkgroupForeignKeyRelationship()
                Return tgForeignKeyRelation.GetParentRelationship()
            Case "DSDBM_NETWORK_CALLID_SET_ID"
                Dim calForeignKeyRelaitonship As New CommonTier.ForeignKeyRelationships.CallListForeignKeyRelationship()
                Return calForeignKeyRelaitonship.GetParentRelationship()
            Case "DSDBM_NETWORK_STATUSID_SET_ID"
                Return New Types.ForeignKeyRelationship(207, "DSDBM_STATUSLIST_SET_ID", "DSDBM_STATUS_LIST_VFIELD_LABEL", True)

            Case "DSDBM_CHANNEL_TALKGROUP_ID"
                Return gobjLocalTier.Talkgroups.GetChannelTalkgroupRelationship(provider, foreignKeyRecordNumber)

            Case "DSDBM_AUDIBLE_INDICATORS_OPTION"
                Dim audibleRelationship As New CommonTier.ForeignKeyRelationships.AudibleIndicatorsForeignKeyRelationship()
                Return audibleRelationship.GetChildRelationship(provider, foreignKeyRecordNumber)

            Case "DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID", "DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID"
                Return New Types.ForeignKeyRelationship(45, "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_ID", "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL", True)

            ' The delegate is called without a Nothing check.
            Case Else
                'Defer to Furuno
                Return Me._delegateTier.ProviderOwner.GetRelationshipsByUiid(provider, foreignKeyUiid, foreignKeyRecordNumber)
        End Select

    End Function


    ''' <summary>
    ''' Returns the current minimum and maximum values for an on-channel transmit and receive frequencies.   
    ''' PRECONDITION:  The current partition / record in the CurrentProvider must contain
    ''' an on-channel transmit and receive frequency.
    ''' </summary>
    ''' <param name="RxMin">The lowest allowable receive frequency on the current partition / record.</param>
    ''' <param name="RxMax">The highest allowable receiver frequency on the current partition / record.</param>
    ''' <param name="TxMin">The lowest allowable transmit frequency on the current partition / record.</param>
    ''' <param name="TxMax">The highest allowable transmit frequency on the current partition / record.</param>
    ''' <param name="Divisor">On certain programming platforms such as Model Magnolia, frequencies / deviations
    ''' are always represented in their lowest common unit (hertz).   The divisor is a multiplicative factor that
    ''' allows this string value to be converted into a displayable string value (kHz, MHz).   So for example, in the band 
    ''' 150-174MHz, a divisor value of "000001" might be given to indicate that frequencies in the band are
    ''' stored in their millions.</param>
    ''' <remarks></remarks>
    Sub GetCurrentFrequencyRanges(ByRef RxMin As Integer, ByRef RxMax As Integer, ByRef TxMin As Integer, ByRef TxMax As Integer, ByRef Divisor As String) Implements Types.IproviderOwner.GetCurrentFrequencyRanges

        'Lookup the minimum and maximum frequency, as well as the divisor for the band of 
        'the current record.
        Dim band As Integer = Me._primaryTier.CurrentProvider.Field("Band_t9k").ValueLong
        ' Precondition: the tier's current provider must have a Band_t9k field for the current
        ' record.
        GetFrequencyRanges(band, RxMin, RxMax, TxMin, TxMax, Divisor)

    End Sub

    ''' <summary>
    ''' Returns the minimum and maximum values, as well as the frequency divisor for a
    ''' given band.  
    ''' </summary>
    ''' <param name="Band"></param>
    ''' <param name="RxMin"></param>
    ''' <param name="RxMax"></param>
    ''' <param name="TxMin"></param>
    ''' <param name="TxMax"></param>
    ''' <param name="Divisor"></param>
    ''' <remarks></remarks>
    Sub GetFrequencyRanges(ByRef Band As Integer, ByRef RxMin As Integer, ByRef RxMax As Integer, ByRef TxMin As Integer, ByRef TxMax As Integer, ByRef Divisor As String) Implements Types.IproviderOwner.GetFrequencyRanges

        Dim lclBandLimits As T9000.ChanBandLimits
        'Lookup the minimum and maximum frequency, as well as the divisor for a band.
        lclBandLimits = GetBandLimitsByBandEnum(Band).Clone
        ' Transmit and receive ranges come from the same band limits, so TxMin and TxMax always
        ' equal RxMin and RxMax. Band is ByRef but never changed.
        RxMin = lclBandLimits.FreqMin
        RxMax = lclBandLimits.FreqMax
        TxMin = lclBandLimits.FreqMin
        TxMax = lclBandLimits.FreqMax
        Divisor = lclBandLimits.Divisor

    End Sub

    ''' <summary>
    ''' May be used to do post Add processing after the record was successfully inserted into the 
    ''' Xpa internal structure.   Typically, if this function were to return True however
    ''' the calling function should discontinue processing and not do any further 
    ''' post add processing and assume that this function took care of the necessary post insert
    ''' functionality.
    ''' </summary>
    ''' <param name="provider">The Xpa provider to operate against.</param>
    ''' <param name="gridId">The grid id to do post insert processing for.</param>
    ''' <returns>Returns a boolean value where True indicates the provider owner did some 
    ''' post post add processing for the gridId, False indicates that no post add 
    ''' processing was performed for the gridId passed in (i.e. typically when optional
    ''' code used to do the processing doesn't exist, or generic post add functionality
    ''' has already addressed a particular gridId.</returns>
    ''' <remarks></remarks>
    Public Function PostAddProcessing(provider As Types.Iprovider, gridId As String) As Boolean Implements Types.IproviderOwner.PostAddProcessing

        Dim isGridIdHandled As Boolean = False

        ' The local module gets the first chance. The delegate runs only when it reports the grid
        ' as not handled, so a handled grid never reaches the delegate.
        isGridIdHandled = modPostAddProcessing.CheckAddedRecord(Me._primaryTier, Me._delegateTier, provider, gridId)

        ' Defer to Magnolia
        If (isGridIdHandled = False) Then
            isGridIdHandled = Me._delegateTier.ProviderOwner.PostAddProcessing(provider, gridId)
        End If

        Return isGridIdHandled
    End Function

    Public Function PostInsertProcessing(provider As Types.Iprovider, gridId As String, recordNumber As Integer) As Boolean Implements Types.IproviderOwner.PostInsertProcessing

        Dim isGridIdHandled As Boolean = False

        ' Same order as PostAddProcessing, except that the local insert check is not given the
        ' delegate tier.
        isGridIdHandled = modPostAddProcessing.CheckInsertedRecord(Me._primaryTier, provider, gridId, recordNumber)

        ' Defer to Magnolia
        If (isGridIdHandled = False) Then
            isGridIdHandled = Me._delegateTier.ProviderOwner.PostInsertProcessing(provider, gridId, recordNumber)
        End If

        Return isGridIdHandled

    End Function
    ''' <summary>
    ''' Provides an opportunity to do cleanup tasks when a record is deleted from the provider.
    ''' </summary>
    ''' <param name="provider">The provider object on which the record has already been deleted from.</param>
    ''' <param name="gridId">The GridId assoicated with the deleted item.</param>
    ''' <param name="uiid">The uiid definition which uniquely identifies the data structure that was modified.</param>
    ''' <param name="deletedRecordNumber">The record number of the record that was deleted.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PostDeleteProcessing(provider As Types.Iprovider, gridId As String, uiid As String, deletedRecordNumber As Integer) As Boolean Implements Types.IproviderOwner.PostDeleteProcessing
        ' There is no fallback here. The delegate tier is passed in and the module decides whether
        ' to use it.
        Return modPostDeleteProcessing.RecordDeleted(Me._primaryTier, Me._delegateTier, provider, gridId, uiid, deletedRecordNumber)
    End Function

#End Region

#Region "Delayed Initialization Methods"

    ''' <summary>
    ''' Routine to allow the provider owner to build temporary data structures or
    ''' reconstruct the provider layout.
    ''' </summary>
    ''' <param name="provider">The raw provider object.</param>
    ''' <param name="tierName">Tier Model Name</param>
    ''' <remarks></remarks>
    Public Sub PostReadProcessing(provider As Types.Iprovider, tierName As String) Implements Types.IproviderOwner.PostReadProcessing

        'Setup local tier for the UI
        MapFromControlHead(provider)
        ' The delegate's post-read runs only after MapFromControlHead has copied head values into
        ' the torso, so it reads the mapped values. On write the order is reversed: the delegate
        ' runs first and the torso values are copied back to the head near the end.
        Me._delegateTier.ProviderOwner.PostReadProcessing(provider, tierName)

        'Scenario Not handled by post add - Insert monitored 1st through 5th channels
        ' PostInsert handles the remaining channel.
        gobjLocalTier.ZoneChannels.DeconstructAlphaLabels(Me._primaryTier, provider)

        gobjLocalTier.DTMF.GetDTMF(Me._primaryTier)

        'Get global presets data clean in both databases
        gobjLocalTier.GlobalPresets.LoadVirtualFields(provider, Me._primaryTier)

        'Initialize Global Presets Parameters
        If provider.Items.Exists(80) Then
            ' Each Exists guard skips a feature whose item is absent from this provider.
            gobjLocalTier.GlobalPresets.LoadKeySettings(provider)
        End If

        'Do cleanup on Network hookswitch / Sub-Audible Sig
        If provider.Items.Exists(40) Then
            gobjLocalTier.SubAudSignalling.OnPostRead(Me._primaryTier)
        End If

        'Filter and disable MPT features based on MPT or Hybrid mode
        If provider.Items.Exists(106) Then
            ' MPT settings are processed before MPT networks, on read and on write.
            gobjLocalTier.MPT.OnPostRead(Me._primaryTier)
            gobjLocalTier.MPTNetworks.OnPostRead(Me._primaryTier)
        End If

        gobjLocalTier.Statuses.ConstructHomeStatuses(Me._primaryTier)
        gobjLocalTier.PatchCalls.GetPatchCalls(Me._primaryTier)

        'Build CIB on Post Read
        gobjLocalTier.CibTable.BuildCIB(Me._primaryTier)

        'Decode presets
        If provider.Items.Exists(143) Then
            gobjLocalTier.AniDecode.OnPostReadProcessing(Me._primaryTier)
        End If
        ' Only regenerate the menu when the head menu holds menu labels
        Dim headPartition As Types.IdbPartition = provider.HeadPartition
        ' AndAlso keeps Items from being read on a missing head partition. Providers without a
        ' head partition skip all menu handling on read.
        If Not (headPartition Is Nothing) _
            AndAlso headPartition.Items.Exists(4) Then

            ' The menu is rebuilt only when the head menu item carries the label field.
            ' MenuEdit.OnPostRead still runs for any head that has item 4.
            If headPartition.Items(4).Fields.Exists("DSDBM_MENU_LABEL_ID") Then
                gobjLocalTier.MenuEdit.RebuildMenu(provider)
                gobjLocalTier.MenuEdit.ResetMenuStringLanguageOnPostRead(Me._primaryTier)
            End If

            gobjLocalTier.MenuEdit.OnPostRead(Me._primaryTier)
        End If


        ' Allow the radio to get updated about its functions keys
        If Me._primaryTier.CurrentProvider.Items.Exists(12) Then
            ' This checks the tier's current provider, not the provider parameter. The same
            ' applies to the item 146 and 81 checks below.
            gobjLocalTier.KeySettings.GenerateFunctionKeysFromHeadAndTorso(Me._primaryTier, True)
        End If

        gobjLocalTier.ThreeWaySelector.OnPostReadProcessing(_primaryTier)
        gobjLocalTier.ProgIO.OnPostRead(_primaryTier)

        'Disable Audible Indicator when value is default and Head is locked
        gobjLocalTier.AudibleIndicators.OnPostRead(_primaryTier)

        ' MDC1200 sequences are skipped on APCO programming tiers and when item 146 is absent. And
        ' evaluates both operands.
        If ((IsApcoProgTier(Me._primaryTier.CurrentTierInfo.TierName)) = False) And (Me._primaryTier.CurrentProvider.Items.Exists(146)) Then
            gobjLocalTier.MDC1200.GetSequences(Me._primaryTier)
        End If

        'Deconstruct MDC 1200 and NXDN Texting Lists
        If provider.Items.Exists(26) Then
            gobjLocalTier.MDCAniList.OnPostReadProcessing(Me._primaryTier)
        End If

        'Data Structure mode
        If ((IsApcoProgTier(Me._primaryTier.CurrentTierInfo.TierName)) = False) And Me._primaryTier.CurrentProvider.Items.Exists(81) Then
            'Deconstruct TDMA Data Structure on PostRead
            gobjLocalTier.TDMA.OnPostRead(Me._primaryTier)
        End If

        'Not handled in Post Add.  Loaded Strings 0-49 within Boundrary.
        If Me._primaryTier.TierName <> "TM8200" Then
            ' Apply custom string transforms
            gobjLocalTier.CustomStringUtil.OnPostRead(provider)

            gobjLocalTier.NetworkAddressTranslation.OnPostRead(Me._primaryTier.CurrentProvider)

            If CommonGlobals.IsApcoProgTier(Me._primaryTier.CurrentTierInfo.TierName) = False Then
                'Deconstruct Aphavar Labels
                gobjLocalTier.Talkgroups.OnPostReadProcessing(Me._primaryTier)
            End If

            gobjLocalTier.CallLists.OnPostReadProcessing(Me._primaryTier)
            gobjLocalTier.StatusLists.OnPostReadProcessing(Me._primaryTier)

            'Generate GPS Reports data table from raw items on the provider.
            gobjLocalTier.GPS.PostReadProcessing(Me._primaryTier.CurrentProvider, Me._primaryTier.Messenger)


        End If

        ' Filtered channels are generated after the zone channel labels were deconstructed at the
        ' start of the read.
        gobjLocalTier.ZoneChannels.GenerateFilteredChannels(Me._primaryTier)

        gobjLocalTier.ScanGroups.PostReadProcessing(Me._primaryTier)

        'Initialize Tracking IDs
        With Me._primaryTier.CurrentProvider
            ' The ID trackers are set up last, once channels and groups are final. Items 5 and 16
            ' are indexed without an Exists check, so every provider read here must contain both.
            .Items(5).Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").InitialiseIdTracker(ByVal6(.colPartitions.CurrentPartition))
            .Items(16).Fields("DSDBM_GROUP_GROUP_NUMBER_UI").InitialiseIdTracker(ByVal6(.colPartitions.CurrentPartition))
        End With


        ' This runs for every tier, while the GPS report table above is built only for tiers other
        ' than TM8200.
        gobjLocalTier.GPS.OnPostReadProcessing(Me._primaryTier)

        gobjLocalTier.Selectors.OnPostReadProcessing(Me._primaryTier)
    End Sub

    ''' <summary>
    ''' Routine to allow the provider owner to build data structures that represent
    ''' fields / items that do not come from raw data.  For instance calculated
    ''' Channel numbers / Group numbers for ApcoP25 Phase II.
    ''' </summary>
    ''' <param name="provider">The provider object.</param>
    ''' <param name="tierName">The Tier Model Name.</param>
    ''' <remarks></remarks>
    Public Sub PreWriteProcessing(provider As Types.Iprovider, tierName As String) Implements Types.IproviderOwner.PreWriteProcessing

        ' The delegate's pre-write runs before every local step, so any raw value it writes can
        ' still be overwritten by the model-specific steps below.
        Me._delegateTier.ProviderOwner.PreWriteProcessing(provider, tierName)

        ' Populate Scan  Groups Data Structure
        gobjLocalTier.ScanGroups.PreWriteProcessing(Me._primaryTier)

        ' Save patch calls
        gobjLocalTier.PatchCalls.SetPatchCalls(Me._primaryTier)

        ' Populate virtual fields with model specific settings before backwards compatible settings
        gobjLocalTier.GlobalPresets.WriteVirtualValuesToRaw(Me._primaryTier, provider)

        'Populate Home StringFields and Tables
        gobjLocalTier.Statuses.SetFilteredHomeStatusLabels(Me._primaryTier)
        ' The filtered home status labels must be set before the table is generated from them.
        gobjLocalTier.Statuses.GenerateHomeStatusTable(Me._primaryTier)


        ' This resets  the ani decode for prewrite
        If provider.Items.Exists(143) Then
            gobjLocalTier.AniDecode.Commit(Me._primaryTier)
        End If

        ' Sort the Presets based on the Network ID and Sequence ID.
        SortPresetsItems()

        'Initialize Data Structure for O12 Placeholder Values
        gobjLocalTier.GlobalPresets.UpdateRecordNumbers(Me._primaryTier)

        'Integrate Channel Presets with Calls List Information.
        gobjLocalTier.SelcallChannelPresets.UpdateCallDiallingPointers(Me._primaryTier)

        ' Integrate Channel Selcall Presets with ConfigureChannels Data Structures
        gobjLocalTier.SelcallChannelPresets.UpdateChannelToneSettingsPointers(Me._primaryTier)

        'Integrate DTMF Channel Presets from the provider with Texting Lists Information.
        gobjLocalTier.DTMF.UpdateChannelPresetSequencesPointers(Me._primaryTier)

        If ((IsApcoProgTier(Me._primaryTier.CurrentTierInfo.TierName)) = False) And (Me._primaryTier.CurrentProvider.Items.Exists(146)) Then
            ' The MDC1200 sequences are written before the channel preset pointers that refer to
            ' them are updated.
            gobjLocalTier.MDC1200.SetSequences(Me._primaryTier)
        End If

        'Integrate MDC 1200 Channel Presets from the provider with Texting Lists Information.
        gobjLocalTier.MDC1200.UpdateChannelPresetSequencesPointers(Me._primaryTier)

        If ((IsApcoProgTier(Me._primaryTier.CurrentTierInfo.TierName)) = False) And (Me._primaryTier.CurrentProvider.Items.Exists(81)) Then
            gobjLocalTier.TDMA.OnPreWrite(Me._primaryTier)
        End If

        'Create Label Trackers for Alpha Labels
        gobjLocalTier.AlphaLabelUtil.ResetGlobalListPointers(Me._primaryTier)

        ' Alpha labels are built after the global list pointers have been reset, so they refer to
        ' the fresh pointers.
        gobjLocalTier.ZoneChannels.ConstructAlphaLabels(Me._primaryTier, provider)

        'Convert the data structures representing preset call data into the model specific
        'Preset Call Labels.
        gobjLocalTier.SelcallNetworkPresets.PopulatePresetCallLabels(Me._primaryTier)

        'Generate the fixed format labels
        gobjLocalTier.SelcallChannelPresets.PopulateFixedFormatLabels(Me._primaryTier)

        'Convert the local data structures representing home screen statuses into strings
        'to be loaded into the provider.
        gobjLocalTier.Statuses.GenerateHomeSigSysStatusLabels(Me._primaryTier)
        gobjLocalTier.Statuses.GenerateStatusDefaultLabels(Me._primaryTier)

        ' Create the patch call label if it is not defined
        gobjLocalTier.PatchCalls.WritePatchCallLabels(Me._primaryTier)

        'Convert the local data structures representing channel presets into strings
        'to be loaded into the provider.  Don't need for F/R
        gobjLocalTier.DTMF.SetDTMF(Me._primaryTier)

        'Populate Global Presets Virtual fields into the provider before the backwards compatible data gets written.
        gobjLocalTier.GlobalPresets.PopulateNameAlphaLabels(Me._primaryTier)

        ' Packages subaudible signalling before backwards compatible settings
        If provider.Items.Exists(40) Then
            gobjLocalTier.SubAudSignalling.OnPreWrite(Me._primaryTier)
        End If

        ' Generates MPT Map and MPT strings before backwards compatible settings
        If provider.Items.Exists(106) Then
            gobjLocalTier.MPT.OnPreWrite(Me._primaryTier)
            gobjLocalTier.MPTNetworks.OnPreWrite(Me._primaryTier)
        End If

        ' Populate the function keys before backwards compatible 
        If Me._primaryTier.CurrentProvider.Items.Exists(12) Then
            gobjLocalTier.KeySettings.SetFunctionKeysToHeadAndTorso(Me._primaryTier, True)
        End If


        ' This runs before MapToControlHead, so the head receives the selector values as they
        ' stand after this step.
        gobjLocalTier.ThreeWaySelector.OnPreWriteProcessing(Me._primaryTier)

        ' Set Head - Torso fields from Madonna Single Control head
        MapToControlHead(provider)

        'Update zone references in Scan Groups
        gobjLocalTier.ScanGroups.ConstructZoneReferences(Me._primaryTier)

        'Populate Data Structures for Caller ID to Preset Match
        If provider.Items.Exists(144) Then
            gobjLocalTier.GlobalPresets.PopulateCallerIdLookup(Me._primaryTier)
        End If
        'Save Ani Decode
        If provider.Items.Exists(143) Then
            gobjLocalTier.AniDecode.CreateLabels(Me._primaryTier)
        End If
        ' Decode presets
        If provider.Items.Exists(26) Then
            gobjLocalTier.MDCAniList.OnPrewriteProcessing(Me._primaryTier)
        End If

        'Allow radio to update itself
        Dim torsoPart As Types.IdbPartition = Me._primaryTier.CurrentProvider.TorsoPartition
        Dim headPartition As Types.IdbPartition = Me._primaryTier.CurrentProvider.HeadPartition
        ' The head partition is preferred. The torso is consulted only when there is no head, so
        ' MenuEdit.OnPreWrite runs at most once per write.
        If Not headPartition Is Nothing Then
            If headPartition.Items.Exists(4) Then
                gobjLocalTier.MenuEdit.OnPreWrite(Me._primaryTier)
            End If
        Else
            If Not torsoPart Is Nothing Then

                If torsoPart.Items.Exists(4) Then
                    gobjLocalTier.MenuEdit.OnPreWrite(Me._primaryTier)
                End If
            End If
        End If

        'Disable Audible Indicator when value is default and Head is locked
        gobjLocalTier.AudibleIndicators.OnPreWrite(Me._primaryTier.CurrentProvider)

        'Generate Model Specific Labels
        If Me._primaryTier.TierName <> "TM8200" Then
            'Apply custom string transforms
            gobjLocalTier.CustomStringUtil.OnPreWrite(provider)

            ' Generate talkgroup vfield labels
            If ((CommonGlobals.IsApcoProgTier(Me._primaryTier.CurrentTierInfo.TierName)) = False) Then
                gobjLocalTier.Talkgroups.OnPrewriteProcessing(Me._primaryTier)
            End If

            'Generate Call List Alpha Labels
            gobjLocalTier.CallLists.OnPrewriteProcessing(Me._primaryTier)

            'Convert statuslist alpha labels
            gobjLocalTier.StatusLists.OnPrewriteProcessing(Me._primaryTier)

            'Create Aphavar strings for GPS Reports
            gobjLocalTier.GPS.PreWriteProcessing(Me._primaryTier.CurrentProvider)

        End If

        gobjLocalTier.Selectors.OnPrewriteProcessing(Me._primaryTier)

    End Sub

#End Region

#Region "UIFORMAT Overload"

    Function TransformFromUI(ByVal provider As Types.Iprovider, field As Types.IdbField, recordNumber As Integer) As Boolean Implements Types.IproviderOwner.TransformFromUI
        ' Mapping IDs 500 to 599 inclusive go to the delegate and every other ID is handled by the
        ' local module. GetComboItemsByUIID uses the opposite split.
        Select Case field.MappingID
            Case 500 To 599
                'Defer to Furuno
                Return Me._delegateTier.ProviderOwner.TransformFromUI(provider, field, recordNumber)
            Case Else
                Return modTransformFromUI.TransformFromUI(Me._primaryTier, provider, field, recordNumber)
        End Select
    End Function

    Function TransformToUI(ByVal provider As Types.Iprovider, field As Types.IdbField, recordNumber As Integer) As Boolean Implements Types.IproviderOwner.TransformToUI

        Select Case field.MappingID
            Case 500 To 599
                'Defer to Furuno
                Return Me._delegateTier.ProviderOwner.TransformToUI(provider, field, recordNumber)
            Case Else
                Return modTransformToUI.TransformToUI(Me._primaryTier, provider, field, recordNumber)
        End Select
    End Function

#End Region

#Region "Methods for Head To Torso Mapping"

    ''' <summary>
    ''' This Sub will populate the madonnas Control Head Items for the date to be mapped into the torso.
    ''' </summary>
    ''' <param name="objProvider">The Provider to populate the single control head for</param>
    ''' <remarks>This is a overloaded method that completly handles the mapping of the control head for this tier.</remarks>
    Private Sub MapToControlHead(ByVal objProvider As Types.Iprovider)

        'Check to see if this is a head
        If objProvider.colPartitions.Count > 1 Then
            ' More than one partition means a control head is present. A single-partition provider
            ' gets no head mapping at all.
            gobjLocalTier.UI.MapUIPrefsToControlHead(objProvider)
            gobjLocalTier.UI.MapUIIndicatorsToControlHead(objProvider)
            ' Nothing as the second item passes no separate head item for these two.
            gobjLocalTier.UI.MapItemToControlHead(objProvider, dsdbm_items_agc, Nothing)
            gobjLocalTier.UI.MapItemToControlHead(objProvider, dsdbm_items_alert_tones_on_off, Nothing)
            gobjLocalTier.UI.MapItemToControlHead(objProvider, dsdbm_items_orga_misc, dsdbm_items_head_orga_misc)

            ' Map MPT Fields to the Control Head
            If objProvider.Items.Exists(148) Then
                ' Only item 148 is checked here, so item 100 must exist whenever 148 does. The
                ' direction is the reverse of MapFromControlHead: 148 is the source and 100 the
                ' target, record 1 only.
                gobjLocalTier.UI.MapFieldToControlHead(Me._primaryTier, objProvider, "148.DSDBM_MPT_CALL_QUEUED_ALERT_TIME", strHeadFieldName:="100.DSDBM_MPT_CALL_QUEUED_ALERT_TIME", lngRecordNr:=1)
                gobjLocalTier.UI.MapFieldToControlHead(Me._primaryTier, objProvider, "148.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME", strHeadFieldName:="100.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME", lngRecordNr:=1)
                gobjLocalTier.UI.MapFieldToControlHead(Me._primaryTier, objProvider, "148.DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL", strHeadFieldName:="100.DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL", lngRecordNr:=1)
                gobjLocalTier.UI.MapFieldToControlHead(Me._primaryTier, objProvider, "148.DSDBM_MPT_IDLE_DISPLAY", strHeadFieldName:="100.DSDBM_MPT_IDLE_DISPLAY", lngRecordNr:=1)
            End If

            'Map Back to Idle Timer Appropriately
            If objProvider.Items(38).Fields.Exists("DSDBM_BACK_TO_IDLE_TIMEOUT") Then
                ' Item 38 is indexed without an Exists check, so it must exist on every provider
                ' with more than one partition. Only the field's presence is tested.
                gobjLocalTier.UI.MapFieldToControlHead(Me._primaryTier, objProvider, "38.DSDBM_BACK_TO_IDLE_TIMEOUT", strHeadFieldName:="38.DSDBM_BACK_TO_IDLE_TIMEOUT", lngRecordNr:=1)
            End If

            'Map Dynamic Volume controls appropriately
            If objProvider.Items(38).Fields.Exists("DSDBM_UI_DYNAMIC_VOLUME_LEVEL") Then
                gobjLocalTier.UI.MapFieldToControlHead(Me._primaryTier, objProvider, "38.DSDBM_UI_DYNAMIC_VOLUME_LEVEL", strHeadFieldName:="38.DSDBM_UI_DYNAMIC_VOLUME_LEVEL", lngRecordNr:=1)
            End If

            If Me._primaryTier.TierName <> "TM8200" Then

                gobjLocalTier.UI.MapItemToControlHead(objProvider, dsdbm_items_programmable_io, dsdbm_items_head_programmable_io)
                ' Only this call passes the extra True flag.
                gobjLocalTier.UI.MapItemToControlHead(objProvider, dsdbm_items_scan_params, dsdbm_items_head_display_start_up, True)

                'S-Locking change
                'The purpose of this code is to keep the check box associated with selectors 
                'in sync with the radio buttons (play or search) used during StartUp.
                Dim startUpType As Integer = (objProvider.Items(145).Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong)
                ' The check box is checked only when the start up type is 3.
                Dim selectorStartCheckBoxValue As Integer = If(startUpType = 3, 1, 0)
                ' This keeps the selector start-up check box in step with the start-up type. A
                ' type of 3 gives 1, and any other type, for example 1 or 2, gives 0. Item 145
                ' must exist whenever the tier is not TM8200.
                objProvider.Field("38.DSDBM_STARTUP_ON_SELECTORS").ValueLong = selectorStartCheckBoxValue
            End If

        End If

    End Sub

    ''' <summary>
    ''' This Sub will map the data from the madonnas Control Head items to the torso.
    ''' </summary>
    ''' <param name="objProvider">The Provider to populate with the data from the Control Head</param>
    ''' <remarks>This is a overloaded method that completly handles the mapping of the control head items for this tier.</remarks>
    Private Sub MapFromControlHead(ByVal objProvider As Types.Iprovider)

        ' lngControlHead stays empty unless item 12 exists in the tier's current provider. The
        ' TMAC4/TMAC7 and TMAC6 branches below therefore only run when item 12 is present, even
        ' though they do not touch item 12.
        Dim lngControlHead As String = String.Empty
        Dim lngTierName As String = String.Empty
        Dim objRadioInfo As Types.IRadioInfo

        'Check to see if this is a head
        If objProvider.colPartitions.Count > 1 Then

            'Copy torso key settings to the head
            If Me._primaryTier.CurrentProvider.Items.Exists(12) Then

                ' The tier name and control head come from the last decoded configuration, not
                ' from the provider passed in.
                objRadioInfo = Me._primaryTier.Messenger.GetLastDecodedConfigData()
                lngTierName = objRadioInfo.TierName
                lngControlHead = objRadioInfo.ControlHead

                ' Torso key settings replace the head's only for a TM8200 read with a TMAC6, TMAC5
                ' or TMAC2 head. Because And and Or are used, every comparison is evaluated.
                If lngTierName = "TM8200" And (lngControlHead = "TMAC6" Or lngControlHead = "TMAC5" Or lngControlHead = "TMAC2") Then
                    'Set features where torso key settings overide control head settings
                    gobjLocalTier.KeySettings.CopyTorsoKeyConfigToHead(Me._primaryTier)
                End If

            End If


            gobjLocalTier.UI.MapUIPrefsFromControlHead(objProvider)
            gobjLocalTier.UI.MapItemFromControlHead(objProvider, 34, 0)
            gobjLocalTier.UI.MapItemFromControlHead(objProvider, 25, 0)
            gobjLocalTier.UI.MapItemFromControlHead(objProvider, 86, 22)

            'Map Back to Normal Call Attributes appropriately
            If lngControlHead = "TMAC4" Or lngControlHead = "TMAC7" Then

                ' Map MPT Fields from the Control Head
                If objProvider.Items.Exists(148) AndAlso objProvider.Items.Exists(100) Then
                    ' Both the head item 100 and the torso item 148 must exist before any MPT
                    ' field is copied back.
                    gobjLocalTier.UI.MapFieldFromControlHead(Me._primaryTier, objProvider, "100.DSDBM_MPT_CALL_QUEUED_ALERT_TIME", strTorsoFieldName:="148.DSDBM_MPT_CALL_QUEUED_ALERT_TIME", lngRecordNr:=1)
                    gobjLocalTier.UI.MapFieldFromControlHead(Me._primaryTier, objProvider, "100.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME", strTorsoFieldName:="148.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME", lngRecordNr:=1)
                    gobjLocalTier.UI.MapFieldFromControlHead(Me._primaryTier, objProvider, "100.DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL", strTorsoFieldName:="148.DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL", lngRecordNr:=1)
                    gobjLocalTier.UI.MapFieldFromControlHead(Me._primaryTier, objProvider, "100.DSDBM_MPT_IDLE_DISPLAY", strTorsoFieldName:="148.DSDBM_MPT_IDLE_DISPLAY", lngRecordNr:=1)
                End If

                'Map Back to Idle Timer Appropriately
                gobjLocalTier.UI.MapFieldFromControlHead(Me._primaryTier, objProvider, "38.DSDBM_BACK_TO_IDLE_TIMEOUT", strTorsoFieldName:="38.DSDBM_BACK_TO_IDLE_TIMEOUT", lngRecordNr:=1)

            End If

            'Map Back to MPT Attributes appropriately
            If lngControlHead = "TMAC6" Then

                Dim i As Integer

                ' Map signalling hookswitch monitor override values from the control head
                For i = 1 To objProvider.Field("SignallingType").RecordCount
                    ' With a TMAC6 head, both override flags are set to 1 on every SignallingType
                    ' record, whatever was read. When there are no records, the loop does nothing.
                    objProvider.Field("HookswitchMonitorOverrides_t9k").ValueLong(i) = 1
                    objProvider.Field("MonitorOverrides_t9k").ValueLong(i) = 1
                Next

                ' Map MPT Fields from the control head
                If objProvider.Items.Exists(106) Then

                    ' Channel display is always cleared for a TMAC6 head when MPT item 106 exists.
                    objProvider.Field("DSDBM_MPT_CHANNEL_DISPLAY").ValueLong(1) = 0
                    With objProvider.Field("DSDBM_MPT_IDLE_DISPLAY")
                        ' Any idle display value other than 2 or 4 is forced to 2. For example 3
                        ' becomes 2 and 4 stays 4. Only record 1 is checked.
                        If (.ValueLong(1) <> 2 AndAlso .ValueLong(1) <> 4) Then .ValueLong(1) = 2
                    End With

                    ' The loop count comes from item 130, but the dialling field is looked up
                    ' through provider.Field. That field must have at least as many records as
                    ' item 130.
                    For i = 1 To objProvider.Items(130).RecordCount
                        objProvider.Items(130).Fields("DSDBM_MPT_CALL_QUEUING").ValueLong(i) = 0
                        objProvider.Field("DSDBM_MPT_DTMF_DIALLING_ENABLED").ValueLong(i) = 0
                    Next

                    objProvider.Field("DSDBM_MPT_QUICK_ACCESS_MENU").ValueLong(1) = 0

                End If

            End If

            ' Tiers other than TM8200 also copy items 223 and 70 from the head. The item 70 copy
            ' passes True, matching the scan and start-up mapping on write.
            If Me._primaryTier.TierName <> "TM8200" Then
                gobjLocalTier.UI.MapItemFromControlHead(objProvider, 223, 215)
                gobjLocalTier.UI.MapItemFromControlHead(objProvider, 70, 1070, True)
            End If

        End If

    End Sub

#End Region

#Region " Generic Private methods common to all model "

    ''' <summary>
    ''' Always returns True and the caller ignores the result. Items 49, 76, 66, 1129, 65 and 68 are
    ''' indexed without Exists checks, so they must all exist. Only item 143 is tested.
    ''' </summary>
    Private Function SortPresetsItems() As Boolean

        ' Add to this method if you have additional
        ' Preset items with multiple columns that require
        ' sorting.

        Dim objCurPrv As Types.Iprovider
        ' The length of arrCols sets how many sort keys are passed. Each ReDim without Preserve
        ' below resizes it for the next item: one key for 76, three for 1129, two for the rest.
        Dim arrCols(0 To 1) As Types.IdbField
        Dim i As Integer

        objCurPrv = Me._primaryTier.CurrentProvider


        With objCurPrv.Items(49)

            arrCols(0) = .Fields("FreeFormSigSysID")
            arrCols(1) = .Fields("FreeFormSeqID")
            .SortValuesByField(arrCols, -1)

        End With

        ReDim arrCols(0)

        ' Sort fixed format presets
        With objCurPrv.Items(76)

            ' Item 76 always ends up with at least one record. When records already exist and the
            ' type read without a record index is not 0, a further record is appended before
            ' sorting.
            If .RecordCount = 0 Then
                .AddRecord()
            Else
                If (.Fields("DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE").ValueLong <> 0) Then
                    .AddRecord()
                End If
            End If

            arrCols(0) = .Fields("DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE")
            .SortValuesByField(arrCols, -1)

        End With

        ReDim arrCols(1)

        ' Sort DTMF network preset sequences
        With objCurPrv.Items(66)

            If (.Fields("DTMFNetworkPresetSeqType").ValueLong <> 0) Then
                ' The appended record gets 0 in both of the sort key fields, so its position after
                ' sorting follows from those zero keys.
                i = .AddRecord()
                .Fields("DTMFNetworkPresetSeqType").ValueLong(i) = 0
                .Fields("DTMFNetworkPresetSeqSigSysID").ValueLong(i) = 0
            End If

            arrCols(0) = .Fields("DTMFNetworkPresetSeqSigSysID")
            arrCols(1) = .Fields("DTMFNetworkPresetSeqType")
            .SortValuesByField(arrCols, -1)

        End With

        ReDim arrCols(2)

        ' Sort preset call channel data
        With objCurPrv.Items(1129)

            arrCols(0) = .Fields("DSDBM_PRESET_CALL_ZONE_REF")
            arrCols(1) = .Fields("DSDBM_PRESET_CALL_CHANNEL_REF")
            arrCols(2) = .Fields("DSDBM_DTMF_CHANNEL_PRESET_CALL_ID")
            .SortValuesByField(arrCols, -1)

        End With

        ReDim arrCols(1)

        ' Sort channel presets
        gobjLocalTier.DTMF.SetChanPresetSortOrder(objCurPrv.Items(65))

        ' Item 65 is sorted here only after DTMF.SetChanPresetSortOrder has processed the same
        ' item.
        With objCurPrv.Items(65)

            arrCols(0) = .Fields("DTMFChannelPresetSeqSigSysID")
            arrCols(1) = .Fields("DTMFChannelPresetSeqType")
            .SortValuesByField(arrCols, -1)

        End With

        ' Sort DTMF patch sequences
        With objCurPrv.Items(68)

            arrCols(0) = .Fields("DTMFPatchSeqNetworkID")
            arrCols(1) = .Fields("DTMFPatchSeqSequenceType")
            .SortValuesByField(arrCols, -1)

        End With

        ' Only the ANI decode item is optional among the sorted items. The two-element arrCols is
        ' reused, and both keys are overwritten.
        If objCurPrv.Items.Exists(143) Then

            With objCurPrv.Items(143)

                arrCols(0) = .Fields("DSDBM_CONV_ANI_DECODE_NETWORK_ID")
                arrCols(1) = .Fields("DSDBM_CONV_ANI_DECODE_SEQUENCE_UI")
                .SortValuesByField(arrCols, -1)

            End With

        End If

        Return True

    End Function

    ''' <summary>
    '''  Moves a record up in the dynamic provider. This down calls DSP track by shadow track methods.
    ''' </summary>
    ''' <param name="gridId">GridId that will have a record moved.</param>
    ''' <param name="currentRow">Current row for the gridid</param>
    ''' <remarks></remarks>
    Sub MoveRecordUpByGridId(gridId As String, currentRow As Integer) Implements Types.IproviderOwner.MoveRecordUpByGridId

        Select Case gridId

            Case "Zones"
                Dim lclZones As New CommonTier.Zones()
                ' The target row is one less than currentRow. For example, row 3 moves to row 2.
                lclZones.MoveZone(Me._primaryTier.CurrentProvider, Me._primaryTier.Messenger, currentRow, currentRow - 1)

            Case "GpsDisplayOptions"
                'Temp Walk around for moving GPS display options rows.
                Me._primaryTier.CurrentProvider.Items(1070).MoveRecordUp(currentRow)
                ' The GPS display grid is refreshed after the move so it shows the new order.
                Me._primaryTier.Messenger.RefreshGridByUIID("DSDBM_GPS_DISPLAY_OPTION")

            Case Else
                ' Unmatched grids are ignored when there is no delegate tier.
                If (Me._delegateTier IsNot Nothing) Then
                    'Defer to delgate tier.
                    Me._delegateTier.ProviderOwner.MoveRecordUpByGridId(gridId, currentRow)
                End If

        End Select

    End Sub


    ''' <summary>
    '''  Moves a record down in the dynamic provider. This down calls DSP track by shadow track methods.
    ''' </summary>
    ''' <param name="gridId">GridId that will have a record moved.</param>
    ''' <param name="currentRow">Current row for the gridid</param>
    ''' <remarks></remarks>
    Sub MoveRecordDownByGridId(gridId As String, currentRow As Integer) Implements Types.IproviderOwner.MoveRecordDownByGridId

        Select Case gridId

            Case "Zones"
                Dim lclZones As New CommonTier.Zones()
                ' The target row is one more than currentRow. For example, row 3 moves to row 4.
                lclZones.MoveZone(Me._primaryTier.CurrentProvider, Me._primaryTier.Messenger, currentRow, currentRow + 1)

            Case "GpsDisplayOptions"
                'Temp Walk around for moving GPS display options rows.
                Me._primaryTier.CurrentProvider.Items(1070).MoveRecordDown(currentRow)
                Me._primaryTier.Messenger.RefreshGridByUIID("DSDBM_GPS_DISPLAY_OPTION")
            Case Else
                If (Me._delegateTier IsNot Nothing) Then
                    'Defer to delgate tier.
                    Me._delegateTier.ProviderOwner.MoveRecordDownByGridId(gridId, currentRow)
                End If

        End Select

    End Sub

#End Region

End Class
