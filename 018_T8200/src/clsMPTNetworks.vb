Imports System.Windows.Forms

Imports TerminalSupportSoftwareResources.Properties
Imports T8200.modTierSupport
Imports Types

''' <summary>
''' Keeps MPT network names, identity codes and the linked acquisition and preference tables
''' consistent between the stored tables and the UI tables.
''' </summary>
Friend Class clsMPTNetworks

    ''' <summary>
    ''' Before a write, this builds one alpha label node per network, linked into a circular list.
    ''' It also converts the identity codes' network ids to the stored form.
    ''' </summary>
    Public Sub OnPreWrite(ByVal objTier As Itier)
        Dim lngFirstNICNode As Integer = NULL_INDEX
        Dim lngRecordLoop As Integer
        Dim lngRecord As Integer
        Dim lngLastNICNode As Integer = NULL_INDEX
        Dim fldSelectedFields(0 To 0) As IdbField


        With objTier.CurrentProvider

            Dim fldLabel As IdbField
            Dim fldStart As IdbField
            Dim fldNext As IdbField
            Dim fldPrevious As IdbField
            Dim fldType As IdbField
            Dim fldRefNodeId As IdbField

            Dim itmNIC As IdbItem
            Dim itmNetwork As IdbItem
            Dim itmNetworkLabel As IdbItem
            Dim itmNIC_Network As IdbItem

            Dim fldNIC_NetworkId As IdbField
            Dim fldNetworkLabel As IdbField
            Dim fldNetworksLabelRef As IdbField

            itmNIC = .Items(DSM__ALPHA_LABEL)
            fldNIC_NetworkId = .Items(DSM__MPT_NIC).Fields("DSDBM_MPT_NIC_NETWORK_ID")

            itmNetwork = .Items(DSM__MPT_NETWORK)
            fldNetworkLabel = itmNetwork.Fields("DSDBM_MPT_NETWORK_LABEL")
            fldNetworksLabelRef = itmNetwork.Fields("DSDBM_MPT_NETWORKS_LABEL_REF")

            With itmNIC.Fields
                fldLabel = .Item("DSDBM_ALPHA_LABEL_LABEL")
                fldNext = .Item("DSDBM_ALPHA_LABEL_NEXT_ITEM")
                fldPrevious = .Item("DSDBM_ALPHA_LABEL_PREV_ITEM")
                fldType = .Item("DSDBM_ALPHA_LABEL_TYPE")
                fldRefNodeId = .Item("DSDBM_ALPHA_LABEL_REF_ITEM_ID")
            End With

            'To Write the Network Names from the NetworkS table to the NetworkLabel in the AlphaLabels table
            For lngRecordLoop = 1 To .Items(DSM__MPT_NETWORK).RecordCount
                ' Alpha label records are addressed from 1, but every stored link and reference
                ' below is written zero-based, hence the "- 1". For example, record 5 is stored as
                ' 4.
                lngRecord = itmNIC.AddRecord()

                If lngFirstNICNode = NULL_INDEX Then lngFirstNICNode = lngRecord
                If lngRecordLoop = 1 Then
                    ' The global pointer is written only for the first network. With no networks
                    ' nothing is added and the pointer keeps its old value.
                    .Items(DSM__GLOBAL_LIST).Fields("DSDBM_GLOBAL_LIST_POINTER").ValueLong(GLP__NETWORK_LABEL) = lngRecord - 1
                End If

                ' The network's label reference is zero-based. OnPostRead adds 1 back to find the
                ' alpha label record, so both sides must keep the same offset.
                fldNetworksLabelRef.ValueLong(lngRecordLoop) = lngRecord - 1
                fldLabel.ValueString(lngRecord) = fldNetworkLabel.ValueString(lngRecordLoop)
                fldRefNodeId.ValueLong(lngRecord) = lngRecordLoop - 1
                fldType.ValueLong(lngRecord) = ALT__NETWORK_LABEL

                ' Skipped for the first node, which has no predecessor yet. Its previous link is
                ' set when the ring is closed.
                If lngLastNICNode <> NULL_INDEX Then
                    fldPrevious.ValueLong(lngRecord) = lngLastNICNode - 1
                    fldNext.ValueLong(lngLastNICNode) = lngRecord - 1
                End If

                ' On the last network the ring is closed: the first node's previous link points to
                ' this node and this node's next link points to the first. With a single network
                ' the node links to itself in both directions.
                If lngRecordLoop = .Items(DSM__MPT_NETWORK).RecordCount Then
                    fldPrevious.ValueLong(lngFirstNICNode) = lngRecord - 1
                    fldNext.ValueLong(lngRecord) = lngFirstNICNode - 1
                End If

                lngLastNICNode = lngRecord
            Next lngRecordLoop

            itmNetworkLabel = .Items(DSM__MPT_NIC)

            With itmNetworkLabel
                ' This shift and the "+= 1" in OnPostRead must stay paired. Running either one
                ' twice moves every identity code to another network's id.
                For lngRecordLoop = INIT_INDEX To .RecordCount
                    fldNIC_NetworkId.ValueLong(lngRecordLoop) -= 1  'Subtract one because of the IdTracker thing -- provider adds 1, for whatever reason.
                Next lngRecordLoop

                fldSelectedFields(0) = itmNetworkLabel.Fields("DSDBM_MPT_NIC_NETWORK_ID")
                ' Sorting by network id keeps each network's identity codes together in the
                ' written table.
                .SortValuesByField(fldSelectedFields, -1)
            End With
        End With

    End Sub


    ''' <summary>
    ''' After a read, this restores the network names from their alpha labels, shifts identity
    ''' network ids up by one, and fills the identity UI table.
    ''' </summary>
    Public Sub OnPostRead(ByVal objTier As Itier)
        Dim fldNetworkId As IdbField
        Dim lngRecordLoop As Integer
        Dim lngLabelRef As Integer
        Dim itmNetworkLabel As IdbItem
        Dim itmNIC As IdbItem
        Dim lngMPTNetworkID As Integer
        Dim fldNIC_NetworkId As IdbField
        Dim fldSourceLabel As IdbField
        Dim fldTrgtLabel As IdbField
        Dim fldNetworksLabelRef As IdbField
        Dim fldNetworkLabel As IdbField

        If Not gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider) Then
            Exit Sub
        End If

        With objTier.CurrentProvider

            ' Only the first network record's tracker is read, so after a read the identity grid
            ' shows that network's codes.
            lngMPTNetworkID = .Items(DSM__MPT_NETWORK).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(INIT_INDEX)

            'To set the list's ALpha Label proper label selection, pointing to the name of the selected network item.
            fldSourceLabel = .Items(DSM__ALPHA_LABEL).Fields("DSDBM_ALPHA_LABEL_LABEL")
            fldNIC_NetworkId = .Items(DSM__MPT_NIC).Fields("DSDBM_MPT_NIC_NETWORK_ID")
            With .Items(DSM__MPT_NETWORK)
                fldNetworksLabelRef = .Fields("DSDBM_MPT_NETWORKS_LABEL_REF")
                fldNetworkLabel = .Fields("DSDBM_MPT_NETWORK_LABEL")

                For lngRecordLoop = 1 To .RecordCount

                    lngLabelRef = fldNetworksLabelRef.ValueLong(lngRecordLoop)
                    ' A reference at or below NULL_INDEX leaves the network's label as read.
                    If lngLabelRef > NULL_INDEX Then
                        fldNetworkLabel.ValueString(lngRecordLoop) = fldSourceLabel.ValueString(lngLabelRef + 1)
                    End If

                Next lngRecordLoop
            End With

            itmNIC = objTier.CurrentProvider.Items(DSM__NETWORK_IDENTITY_UI)
            itmNetworkLabel = objTier.CurrentProvider.Items(DSM__MPT_NIC)

            For lngRecordLoop = 1 To itmNetworkLabel.RecordCount
                ' The ids must be shifted back before the copy below, because the filter compares
                ' them against the tracker value.
                fldNIC_NetworkId.ValueLong(lngRecordLoop) += 1
            Next

            itmNIC.EmptyItem()

            itmNetworkLabel.CopyToItemByFilterLong(itmNIC, "DSDBM_MPT_NIC_NETWORK_ID", lngMPTNetworkID)

        End With

    End Sub

    ''' <summary>
    ''' Always returns True. A value of 30 only clears the seconds.
    ''' </summary>
    Public Function ValidateTLMinutes(ByVal objTier As Itier, ByVal Value As Integer, ByVal lngRecordNr As Integer) As Boolean
        Dim itmTxRxControlParams As IdbItem
        Dim strMessage As String = String.Empty
        Dim blnIsValid As Boolean = True
        Dim controlFieldsAndValues() As String

        If Value = 30 Then

            itmTxRxControlParams = objTier.CurrentProvider.Items(DSM__MPT_TX_RX_CONTROL_PARAMETERS_UI)

            ' A limit of 30 minutes with any seconds would exceed the maximum. The seconds are
            ' forced to 0 and the entry is still accepted.
            If itmTxRxControlParams.Fields("DSDBM_MPT_TL_SECS").ValueLong(lngRecordNr) > 0 Then
                strMessage = Resources.Tk0_WillBeSetTo0BecauseTheMaximumValueFor_Tk1_Is_Tk2_Minutes

                ' These values fill Tk0, Tk1 and Tk2 in the resource message.
                controlFieldsAndValues = {"TL(sec)", "TL", Value.ToString()}

                objTier.Messenger.MsgBox(strMessage,
                                         MsgBoxStyle.Exclamation,
                                         controlFieldsAndValues)

                itmTxRxControlParams.Fields("DSDBM_MPT_TL_SECS").ValueLong(lngRecordNr) = 0
            End If

            itmTxRxControlParams = Nothing

        End If

        Return blnIsValid

    End Function


    ''' <summary>
    ''' Returns False only when the minutes are 30 and the seconds are above 0.
    ''' </summary>
    Public Function ValidateTLSeconds(ByVal objTier As Itier, ByVal Value As Integer, ByVal lngRecordNr As Integer) As Boolean
        Dim itmTxRxControl As IdbItem
        Dim strMessage As String = String.Empty
        Dim blnIsValid As Boolean = True
        Dim controlFieldsAndValues() As String

        itmTxRxControl = objTier.CurrentProvider.Items(DSM__MPT_TX_RX_CONTROL_PARAMETERS_UI)

        If itmTxRxControl.Fields("DSDBM_MPT_TL_MINS").ValueLong(lngRecordNr) = 30 _
        AndAlso Value > 0 Then

            blnIsValid = False

            strMessage = Resources.Tk0_MustBe0BecauseTheMaximumValueFor_Tk1_Is_Tk2_Minutes

            controlFieldsAndValues = {"TL(sec)", "TL", "30"}

            objTier.Messenger.MsgBox(strMessage,
                                     MsgBoxStyle.Exclamation,
                                     controlFieldsAndValues)

            ' The entry is rejected, and the stored seconds are also reset to 0.
            itmTxRxControl.Fields("DSDBM_MPT_TL_SECS").ValueLong(lngRecordNr) = 0
        End If

        itmTxRxControl = Nothing

        Return blnIsValid

    End Function

    Public Function ValidateL0(ByVal objTier As Itier, ByVal Value As Integer, ByVal lngRec As Integer) As Boolean

        Dim lngL2Value As Integer = objTier.CurrentProvider.Items(DSM__MPT_TX_RX_CONTROL_PARAMETERS_UI).Fields("DSDBM_MPT_L2_THRESHOLD").ValueLong(lngRec)

        Dim strMessage As String = String.Empty
        ' L2 is read from the same record. For example, with L2 at -90 and an entry of -95, the
        ' gap is 5. The entry passes only if that gap reaches MPT_TL_L0_MINIMUM_SEPARATION.
        Dim blnIsValid As Boolean = lngL2Value - Value >= clsLHTier.MPT_TL_L0_MINIMUM_SEPARATION

        If Not blnIsValid Then
            strMessage = Resources.L0ValueMustBeAtLeast3DbmLessThanL2Value
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
        End If

        Return blnIsValid
    End Function



    Public Function ValidateL2(ByVal objTier As Itier, ByVal Value As Integer, ByVal lngRec As Integer) As Boolean

        Dim lngL0Value As Integer = objTier.CurrentProvider.Items(DSM__MPT_TX_RX_CONTROL_PARAMETERS_UI).Fields("DSDBM_MPT_L0_THRESHOLD").ValueLong(lngRec)

        Dim strMessage As String = String.Empty
        ' This is the same rule as in ValidateL0, checked from the L2 side, so either edit can
        ' break the required gap.
        Dim blnIsValid As Boolean = Value - lngL0Value >= clsLHTier.MPT_TL_L0_MINIMUM_SEPARATION

        If Not blnIsValid Then
            strMessage = Resources.L2ValueMustBeAtLeast3DbmGreaterThanL0Value
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
        End If

        Return blnIsValid

    End Function

    ''' <summary>
    ''' Always returns True.
    ''' </summary>
    Public Function OnPostAddMPTNetworkIdentity(ByVal objTier As Itier) As Boolean
        Dim lngCurrentNetworkId As Integer
        Dim lngCurrentNetworkIdtrack As Integer
        Dim blnIsValid As Boolean = True
        Dim fldTrgt As IdbField

        With objTier.CurrentProvider

            lngCurrentNetworkId = .Items(DSM__CURRENT_MPT_NETWORK_ID).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(INIT_INDEX)

            ' So what we mean here is the tier switched the current network Id to point to the new network id.
            ' So based on that the new network id will be read in the networkidtrack
            lngCurrentNetworkIdtrack = .Items(DSM__MPT_NETWORK).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngCurrentNetworkId)

        End With

        ' So when you add a new Network ID, what ends up happening is that the ui field against which you add the network id is left blank.
        fldTrgt = objTier.CurrentProvider.Items(DSM__NETWORK_IDENTITY_UI).Fields("DSDBM_MPT_NIC_NETWORK_ID")

        ' So we assign the network id in the NIC field to point to the current network id.
        fldTrgt.ValueLong(fldTrgt.RecordCount) = lngCurrentNetworkIdtrack

        Return blnIsValid

    End Function

    ''' <summary>
    ''' Called after changing the mpt network from the combobox.
    ''' Causes the grids to be refreshed based on the new value selected
    ''' </summary>
    Public Function OnChangeMPTNetwork(ByVal objTier As Itier, ByVal lngNewMPTNetworkID As Integer, Optional ByVal blnIs9300 As Boolean = False) As Boolean

        Dim itmNIC As IdbItem
        Dim itmNetworkIdentityUI As IdbItem
        Dim blnIsValid As Boolean = True

        With objTier.CurrentProvider
            itmNIC = .Items(DSM__MPT_NIC)
            itmNetworkIdentityUI = .Items(DSM__NETWORK_IDENTITY_UI)

            ' The UI table is emptied first so codes from the previously shown network don't
            ' remain in the grid.
            itmNetworkIdentityUI.EmptyItem(True)

            ' This call is exactly the same as is done by the 9150 AidCAlcs.
            itmNIC.CopyToItemByFilterLong(itmNetworkIdentityUI, "DSDBM_MPT_NIC_NETWORK_ID", lngNewMPTNetworkID)
            objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_NETWORK_IDENTITY_CODE")


            If blnIs9300 = True Then
                'Persists the Acquisition data before switching to a different TPE
                gobjLocalTier.Acquisition.PersistAcquisitionData(objTier.CurrentProvider)

                'When the new MPT Network is selected, reload the DMR network.
                itmNIC = .Items(DSM__DMR_NIC)
                ' DMR identity rows are filtered by the same MPT network id, so both grids always
                ' follow one selection.
                itmNetworkIdentityUI = .Items(DSM__DMR_NETWORK_IDENTITY_UI)


                itmNetworkIdentityUI.EmptyItem(True)

                ' This call is exactly the same as is done by the 9150 AidCAlcs.
                itmNIC.CopyToItemByFilterLong(itmNetworkIdentityUI, "DSDBM_DMR_NIC_NETWORK_ID", lngNewMPTNetworkID)
                objTier.Messenger.RefreshGridByUIID("DSDBM_DMR_NETWORK_IDENTITY_CODE")


                'Set the current DMR Id to be the First DMR Network selection
                .Items(DSM__CURRENT_MPT_NETWORK_ID).Fields("DSDBM_CURRENT_DMR_NIC_ID").ValueLong(INIT_INDEX) = INIT_INDEX


                'Now Update all the RF and T8 Duplicates based on the newly selected DMR NetworkId.
                gobjLocalTier.Acquisition.UpdateAcquisitionDataOnUi(objTier.CurrentProvider, objTier.Messenger)
            End If


        End With


        Return blnIsValid
    End Function

    ''' <summary>
    ''' Moves the network identity, acquisition and preference data of the current MPT network from the UI tables back into the stored tables.
    ''' </summary>
    ''' <param name="objTier">Tier Reference</param>
    ''' <returns>Always True</returns>
    Public Function IsformValid(ByVal objTier As Itier) As Boolean

        Dim lngCurrentMPTNetworkId As Integer
        Dim lngMPTNetworkIdTrack As Integer
        Dim blnIsValid As Boolean = True
        Dim itmTrgt As IdbItem
        Dim itmSrc As IdbItem

        ' Get the source record and target records from the databases.

        With objTier.CurrentProvider

            ' Read the Id from the MPT Network from the 1107
            lngCurrentMPTNetworkId = .Items(DSM__CURRENT_MPT_NETWORK_ID).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(INIT_INDEX)

            ' Get the row number against which the current mpt network id is chosen in the MPT_NETWORK  Table
            lngMPTNetworkIdTrack = .Items(DSM__MPT_NETWORK).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngCurrentMPTNetworkId)

            ' Move the NIC information from the 1145 table to the 104 table.
            itmTrgt = .Items(DSM__MPT_NIC)
            itmSrc = .Items(DSM__NETWORK_IDENTITY_UI)
            ' The stored rows of this network must be removed before the UI rows are copied back.
            ' Otherwise every save would add the codes a second time.
            itmTrgt.EmptyItemByFilterLong("DSDBM_MPT_NIC_NETWORK_ID", lngMPTNetworkIdTrack, True)
            itmSrc.CopyToItem(itmTrgt)

            ' Move the Authorisation network information from the 1222 table to the 122 table.
            itmTrgt = .Items(DSM__COMMS_ACQUISITION_NETWORK)
            itmSrc = .Items(DSM__COMMS_ACQUISITION_NETWORK_CODE)
            itmTrgt.EmptyItemByFilterLong("DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID", lngMPTNetworkIdTrack, True)
            itmSrc.CopyToItem(itmTrgt)

            ' Move the Preferred ndd network information from the 1223 table to the 123 table.
            itmTrgt = .Items(DSM__COMMS_NETWORK_PREFERENCE_NDD)
            itmSrc = .Items(DSM__COMMS_NETWORK_PREFERENCE_CODE_NDD)
            itmTrgt.EmptyItemByFilterLong("DSDBM_MPT_PREF_NDD_NETWORK_ID", lngMPTNetworkIdTrack, True)
            itmSrc.CopyToItem(itmTrgt)

            ' Move the DMR Network information from the 2001 table to the 163 table.
            If .Items.Exists(DSM__DMR_NIC) Then
                ' The DMR tables exist only in some providers, so this step is skipped when they
                ' are absent.
                itmTrgt = .Items(DSM__DMR_NIC)
                itmSrc = .Items(DSM__DMR_NETWORK_IDENTITY_UI)
                itmTrgt.EmptyItemByFilterLong("DSDBM_DMR_NIC_NETWORK_ID", lngMPTNetworkIdTrack, True)
                itmSrc.CopyToItem(itmTrgt)
            End If

        End With

        Return blnIsValid

    End Function


    Public Function OnChangeNetworkLabel(ByVal objTier As Itier, ByVal strValue As String, ByVal lngRec As Integer) As Boolean
        Dim blnValid As Boolean
        Dim strMessage As String
        Dim fldLabel As IdbField


        strMessage = String.Empty
        ' A duplicate label returns False after the warning, so the edit is not accepted.
        blnValid = gobjLocalTier.AlphaLabelUtil.IsLabelUnique(objTier.CurrentProvider.Items(DSM__MPT_NETWORK), "DSDBM_MPT_NETWORK_LABEL", strValue, lngRec)

        If Not blnValid Then
            strMessage = Resources.TheNetworkLabelMustBeUniquePleaseEnterADifferentLabel
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
        End If

        Return blnValid
    End Function

End Class
