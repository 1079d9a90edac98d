Imports System.Math
Imports Garteno.Utilities
Imports TerminalSupportSoftwareResources
Imports Types
Imports XpaCore


''' <summary>
''' Validates MPT acquisition values against limits derived from bit counts, and resets values that
''' an edit makes invalid. It also moves each network's acquisition and NDD preference rows between
''' the stored items and the virtual items bound to the form.
''' </summary>
Friend Class clsAcquisition

#Region " Public Methods "

    ''' <summary>
    ''' Validate if the value entered is not greater than the max allowed value to fit in the number of bits.
    ''' </summary>
    ''' <param name="tier"></param>
    ''' <param name="value"></param>
    ''' <param name="uiid"></param>
    ''' <param name="recordNr"></param>
    ''' <returns>True: Valid False: Not valid</returns>
    Public Function ValidateAcqAuthCode(tier As Itier,
                                        value As Integer,
                                        uiid As String,
                                        recordNr As Integer) As Boolean
        ' The limit depends on the acquisition method of the same record, which GetMaxValue reads,
        ' and on LA or LZ of the current network.
        Dim iMaxValue As Integer

        'Read the Max Value to fit in the number of defined bits
        iMaxValue = GetMaxValue(tier.CurrentProvider, uiid, recordNr)

        If value > iMaxValue Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheValueOf_Tk0_CannotBeGreaterThan_Tk1_,
                                  MsgBoxStyle.Exclamation,
                                  tier.Messenger.GetFieldLabel(uiid), iMaxValue.ToString)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Validate if the Method of Acquisition was modified to a type compatible with the value of the Acquisition Authorisation Code.
    ''' </summary>
    ''' <param name="tier"></param>
    ''' <param name="value"></param>
    ''' <param name="uiid"></param>
    ''' <param name="recordNr"></param>
    ''' <returns>True: Valid False: Not valid</returns>
    Public Function ValidateAcqAuthType(tier As Itier, value As dsdbm_acquisitionAuthorisationType_t, uiid As String, recordNr As Integer) As Boolean

        Dim lAcqAuthCode As Integer
        Dim lMaxValue As Integer
        Dim lMPTrunkedLA As Integer
        Dim lMPTrunkedLZ As Integer
        Dim lPartition As Iprovider
        Dim lIndex As Integer

        ' add the partition reader interface pointer
        lPartition = tier.CurrentProvider

        ' Record 1 of the index item holds the current MPT network id, which is used as the record
        ' number into the trunked network item.
        lIndex = lPartition.Items(eDsdbmItem.DSDBM_INDEX_ItemId).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        lMPTrunkedLA = lPartition.Items(eDsdbmItem.DSDBM_MOT_PROPERI_TRUNKED_ItemId).Fields( _
                            "DSDBM_MPT_LA").ValueLong(lIndex)
        lMPTrunkedLZ = lPartition.Items(eDsdbmItem.DSDBM_MOT_PROPERI_TRUNKED_ItemId).Fields( _
                               "DSDBM_MPT_LZ").ValueLong(lIndex)

        ' validate Method of Acquisition type corresponds to the Trunked Network Area length values ( LA, LZ, and BV)

        ' Due to compatibility issues with older terminal firmware versions, additional bits are not 
        ' introduced into this field for each additional area that is defined by the 'Network LA' 
        ' or the 'Network LZ' parameters.
        ' Instead, the maximum permissible value for this field allows for all current and future GARTENO
        ' trunked systems to be programmed in to the terminal without updating the terminal firmware.
        ' Therefore the number of reservations in this value has to adjust to the number of bits defined
        ' by the LA and or LZ 
        Select Case CType(value, dsdbm_acquisitionAuthorisationType_t)
            ' With LA = 0, the limit this method would give is 2^0 - 1 = 0.
            Case dsdbm_acquisitionAuthorisationType_t.DSDBM_ACQUISITION_AUTHORISATION_AREA
                ' item LA hasn't been declared or contains a 0 line address then this option can't be chosen
                If lMPTrunkedLA = 0 Then
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.YouCantChooseThisTypeBecauseThe_Tk0_Is0, MsgBoxStyle.Exclamation, tier.Messenger.GetFieldLabel("DSDBM_MPT_LA"))
                    Return False
                End If
            ' With LZ = 0, the limit this method would give is 2^0 - 1 = 0.
            Case dsdbm_acquisitionAuthorisationType_t.DSDBM_ACQUISITION_AUTHORISATION_ZONE
                '  item LZ hasn't been declared or contains a 0 zone address then this option can't be chosen
                If lMPTrunkedLZ = 0 Then
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.YouCantChooseThisTypeBecauseThe_Tk0_Is0, MsgBoxStyle.Exclamation, tier.Messenger.GetFieldLabel("DSDBM_MPT_LZ"))
                    Return False
                End If
        End Select

        ' read the value entered for this field, which has previously been validated for the method of acquisition
        ' stored on the parameter before the user has modified it
        lAcqAuthCode = lPartition.Field("DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE").ValueLong(recordNr)
        ' get the max value supported by the new acquisition method
        lMaxValue = GetMaxValue(lPartition, "DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE", recordNr, uiid, CInt(value))

        ' check if the current value is less than the new max value
        ' if greater then the current value has to be reset back it's default value
        If lAcqAuthCode > lMaxValue Then
            ' The code of this record is reset, but True is still returned, so the new method
            ' itself is accepted.
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheValueOf_Tk0_CannotBeGreaterThan_Tk1_ForThisTypeAndWillBeResetToItsDefaultValue, MsgBoxStyle.Exclamation, tier.Messenger.GetFieldLabel("DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE"), lMaxValue.ToString)
            '  add the reset to default value
            lPartition.Field("DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE").ResetToDefault(recordNr)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Validate if the Field Length was modified to a value compatible with the number of bits defined by the Preferred NDD Field Length value.
    ''' </summary>
    ''' <param name="tier"></param>
    ''' <param name="value"></param>
    ''' <param name="uiid"></param>
    ''' <param name="recordNr"></param>
    ''' <returns>True: Valid False: Not valid</returns>
    Public Function ValidateNddFieldLength(tier As Itier, value As Integer, uiid As String, recordNr As Integer) As Boolean

        Dim lMinValue As Integer
        Dim lMaxValue As Integer
        Dim lPreferedFieldValue As Integer
        Dim lMptMaxValue As Integer
        Dim lPartition As Iprovider

        ' add the partition reader interface pointer
        lPartition = tier.CurrentProvider

        lMinValue = CInt(lPartition.Field(uiid).Min)

        ' read the MAX value according to the number of bits reserved to that field
        ' if MPT type is TRUNKED the first 3 bits are reserved for the acquisition method
        lMaxValue = GetMaxValue(lPartition, uiid, recordNr)

        ' validate the new value to be at least 1 and no greater than the max value 
        If value > lMaxValue Or value < 1 Then
            ' A value is rejected when it is below 1 or above 4 for network type 1, or above 9
            ' otherwise.
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.YouMustEnterAValueBetween_Tk0_And_Tk1_ForThisTypeOfNetwork,
                                  MsgBoxStyle.Exclamation,
                                  lMinValue.ToString, lMaxValue.ToString)
            Return False
        End If

        ' read the value stored on the parameter
        lPreferedFieldValue =
            lPartition.Field("DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE").ValueLong(recordNr)
        'read the final max value based on the new value entered by the user
        lMptMaxValue =
            GetMaxValue(lPartition, "DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE", recordNr, uiid, value)

        'check if the current value is lower or equal to the new max value

        'If the current value is greater than the max allowed, reset the value to its default and notify the user 
        If lPreferedFieldValue > lMptMaxValue Then
            ' Changing the length changes the range of the preferred value, which is 2^length - 1.
            ' Shortening the length from 9 to 4 leaves a stored 100 above 15, so that value is
            ' reset. True is still returned, so the new length is accepted.
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheValueOf_Tk0_CannotBeGreaterThan_Tk1_ForThisFieldLengthAndWillBeResetToItsDefaultValue,
                              MsgBoxStyle.Exclamation,
                                  tier.Messenger.GetFieldLabel("DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE"),
                                      lMptMaxValue.ToString)
            'reset the field to default
            lPartition.Field("DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE").ResetToDefault(recordNr)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Validate if the Preferred NDD Network Type was modified to a value compatible with the number of bits defined by the Preferred NDD Field Value.
    ''' </summary>
    ''' <param name="tier"></param>
    ''' <param name="value"></param>
    ''' <param name="uiid"></param>
    ''' <param name="recordNr"></param>
    ''' <returns>True: Valid False: Not valid</returns>
    Public Function ValidateNddValue(tier As Itier, value As Integer, uiid As String, recordNr As Integer) As Boolean

        ' The limit is 2^length - 1, using the preferred field length stored for the same record.
        Dim iMaxValue As Integer

        'Read the Max Value to fit in the number of defined bits
        iMaxValue = GetMaxValue(tier.CurrentProvider, uiid, recordNr)

        If value > iMaxValue Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheValueOf_Tk0_CannotBeGreaterThan_Tk1_,
                                  MsgBoxStyle.Exclamation,
                                  tier.Messenger.GetFieldLabel(uiid), iMaxValue.ToString)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Validate if the Home Zone value entered does not exceed the maximum value.
    ''' </summary>
    ''' <param name="tier"></param>
    ''' <param name="value"></param>
    ''' <param name="uiid"></param>
    ''' <returns></returns>
    Public Function ValidateHomeZone(tier As Itier, value As Integer, uiid As String) As Boolean
        ' The home zone limit is 2^LZ - 1, so with LZ = 0 only 0 is accepted.
        Dim lMaxValue As Integer

        ' read the Max Value to fit in the number of defined bits
        lMaxValue = GetMaxValue(tier.CurrentProvider, uiid, 1)

        If value > lMaxValue Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheValueOf_Tk0_CannotBeGreaterThan_Tk1_,
                                  MsgBoxStyle.Exclamation,
                                  tier.Messenger.GetFieldLabel(uiid), lMaxValue.ToString)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Function to reset the acquisition data ( Acquisition Authorisation Code,Home Zone, Preferred NDD
    ''' </summary>
    ''' <param name="tier"></param>
    ''' <param name="displayMsg"></param>
    ''' <param name="uiid"></param>
    ''' <param name="value"></param>
    Public Function ResetAcquisitionData(tier As Itier, displayMsg As Boolean, uiid As String, value As Integer) As Boolean
        ' The uiid and value parameters are the pending edit and are passed on to GetMaxValue.
        ' Every limit in this function is therefore checked as if that edit were already stored.
        Dim lAcqAuthCode As Integer
        Dim lMaxValue As Integer
        Dim mptNicId As Integer
        Dim response As MsgBoxResult = MsgBoxResult.No
        Dim lPartition As Iprovider
        Dim sMsg As String
        Dim i As Integer

        ' add the partition reader interface pointer
        lPartition = tier.CurrentProvider

        sMsg = TerminalSupportSoftwareResources.Properties.Resources.AllAcquisitionDataValuesWhichAreNoLongerValidWillBeResetToTheirDefaultValuesDoYouWishToProceed

        ' validate Method of Acquisition type corresponds to the Trunked Network Area length values ( LA, LZ, and BV)

        ' Due to compatibility issues with older terminal firmware versions, additional bits are not 
        ' introduced into this field for each additional area that is defined by the 'Network LA' 
        ' or the 'Network LZ' parameters.
        ' Instead, the maximum permissible value for this field allows for all current and future GARTENO
        ' trunked systems to be programmed in to the terminal without updating the terminal firmware.
        ' Therefore the number of reservations in this value has to adjust to the number of bits defined
        ' by the LA and or LZ 

        For i = 1 To lPartition.Field("DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE").RecordCount
            ' read the value entered for this field, which has previously been validated for the method of acquisition
            ' stored on the parameter before the user has modified it
            lAcqAuthCode = lPartition.Field("DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE").ValueLong(i)
            ' get the max value supported by the new acquisition method
            lMaxValue = GetMaxValue(lPartition, "DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE", i, uiid, value)

            ' check if the current value is less than the new max value
            ' if greater then the current value has to be reset back it's default value
            If lAcqAuthCode > lMaxValue Then
                ' The response is shared by all three checks in this function, so the user is
                ' asked at most once. After a Yes, every later invalid value is reset without
                ' asking. The prompt comes before the first reset, so answering No returns False
                ' with nothing changed. With displayMsg False, nothing is asked and every invalid
                ' value is reset.
                If response <> MsgBoxResult.Yes Then
                    If displayMsg Then
                        response = tier.Messenger.MsgBox(sMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information)

                        ' If the MP decides to leave, then do not continue
                        If response <> MsgBoxResult.Yes Then
                            Return False
                        End If
                    End If
                End If

                ' The code and its method are reset together, since the code's limit depends on
                ' the method.
                lPartition.Field("DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE").ResetToDefault(i)
                lPartition.Field("DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE").ResetToDefault(i)
            End If
        Next

        ' The field length limit is 4 when the network type, or the pending type, is 1, and 9
        ' otherwise. A length stored under one type can therefore fall out of range when the type
        ' changes.
        For i = 1 To lPartition.Field("DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH").RecordCount
            lAcqAuthCode = lPartition.Field("DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH").ValueLong(i)
            lMaxValue = GetMaxValue(lPartition, "DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH", i, uiid, value)

            If lAcqAuthCode > lMaxValue Then
                If response <> MsgBoxResult.Yes Then
                    If displayMsg Then
                        response = tier.Messenger.MsgBox(sMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information)

                        If response <> MsgBoxResult.Yes Then
                            Return False
                        End If
                    End If
                End If

                ' The preferred value is reset with its length, because its range of 2^length - 1
                ' is derived from the length.
                lPartition.Field("DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH").ResetToDefault(i)
                lPartition.Field("DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE").ResetToDefault(i)
            End If
        Next

        mptNicId = lPartition.Items(eDsdbmItem.DSDBM_INDEX_ItemId).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)

        lAcqAuthCode = lPartition.Items(eDsdbmItem.DSDBM_MPT_HOME_ZONE_ItemId).Fields("DSDBM_MPT_HOME_ZONE").ValueLong(mptNicId)
        ' The home zone holds one value per network and is read at the current network's record.
        ' Its limit is computed with record 1, which GetMaxValue does not use for this uiid.
        lMaxValue = GetMaxValue(lPartition, "DSDBM_MPT_HOME_ZONE", 1, uiid, value)

        If lAcqAuthCode > lMaxValue Then
            If response <> MsgBoxResult.Yes Then
                If displayMsg Then
                    response = tier.Messenger.MsgBox(sMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information)

                    ' If the MP decides to leave, then do not continue
                    If response <> MsgBoxResult.Yes Then
                        Return False
                    End If
                End If
            End If

            lPartition.Field("DSDBM_MPT_HOME_ZONE").ResetToDefault(mptNicId)

        End If

        ' True means no prompt was declined. It is also returned when nothing needed resetting.
        Return True

    End Function
#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Function that evaluates the Max allowed value according to the number of defined bits of the item.
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <param name="uiid"></param>
    ''' <param name="recordNr"></param>
    ''' <param name="newUiid"></param>
    ''' <param name="newValue"></param>
    ''' <returns></returns>
    Private Function GetMaxValue(provider As Iprovider, ByVal uiid As String, ByVal recordNr As Integer, _
                                 Optional ByVal newUiid As String = "", Optional ByVal newValue As Integer = -1) As Integer

        Dim lAcquisitionMethod As Integer       'Method of Acquisition
        Dim lMPTrunkedLA As Integer
        Dim lMPTrunkedLZ As Integer
        Dim lPrefNddFieldLength As Integer
        Dim iIndex As Integer
        Dim lMPTType As Integer

        ' Record 1 of the index item holds the current MPT network id. LA, LZ and the network type
        ' are read from the trunked item at that record, not at recordNr.
        iIndex = provider.Items(eDsdbmItem.DSDBM_INDEX_ItemId).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)

        ' newUiid and newValue stand for an edit that is not yet stored. When newUiid names one of
        ' these inputs, newValue replaces the stored value, so the limit is computed as it will be
        ' after the change. With the defaults "" and -1, nothing is replaced.
        If newUiid = "DSDBM_MPT_NETWORK_TYPE" Then
            lMPTType = newValue
        Else
            lMPTType = provider.Items(eDsdbmItem.DSDBM_MOT_PROPERI_TRUNKED_ItemId).Fields( _
                           "DSDBM_MPT_NETWORK_TYPE").ValueLong(iIndex)
        End If

        If newUiid = "DSDBM_MPT_LA" Then
            lMPTrunkedLA = newValue
        Else
            lMPTrunkedLA = provider.Items(eDsdbmItem.DSDBM_MOT_PROPERI_TRUNKED_ItemId).Fields( _
                                "DSDBM_MPT_LA").ValueLong(iIndex)
        End If

        If newUiid = "DSDBM_MPT_LZ" Then
            lMPTrunkedLZ = newValue
        Else
            lMPTrunkedLZ = provider.Items(eDsdbmItem.DSDBM_MOT_PROPERI_TRUNKED_ItemId).Fields( _
                                    "DSDBM_MPT_LZ").ValueLong(iIndex)
        End If

        ' A uiid not listed here, or an acquisition method not listed below, reaches End Function
        ' and returns the Integer default of 0.
        Select Case uiid

                Case "DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE"
                    ' get the value entered (could have been set to either a personal Homezone, personal LA, LZ or non-trunked methods)

                    If newUiid = "DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE" Then
                        lAcquisitionMethod = newValue
                    Else
                        lAcquisitionMethod = provider.Field("DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE").ValueLong(recordNr)
                    End If


                    Select Case lAcquisitionMethod

                        Case dsdbm_acquisitionAuthorisationType_t.DSDBM_ACQUISITION_AUTHORISATION_FULL
                            ' The network type is the pending value when newUiid is
                            ' DSDBM_MPT_NETWORK_TYPE, and otherwise the type stored for the
                            ' current network.
                            If lMPTType = 1 Then
                                'n < 2040 where n = 0 to 7
                                Return 15
                            Else
                                'n < 2040 where n = 0 to 8
                                Return 511
                            End If

                        ' With LA = 3 the limit is 2^3 - 1 = 7. With LA = 0 the limit is 0, and
                        ' ValidateAcqAuthType refuses this method in that case.
                        Case dsdbm_acquisitionAuthorisationType_t.DSDBM_ACQUISITION_AUTHORISATION_AREA
                            ' n < 2LA x 2040 where n = 0 to 8
                            Return CInt(Pow(2, lMPTrunkedLA) - 1)
                        ' With LZ = 4 the limit is 2^4 - 1 = 15.
                        Case dsdbm_acquisitionAuthorisationType_t.DSDBM_ACQUISITION_AUTHORISATION_ZONE
                            ' n < 2LZ x 2040 where n = 0 to 8 'ignore 2 multiplier
                            Return CInt(Pow(2, lMPTrunkedLZ) - 1)
                    End Select

                ' The field length limit depends only on the network type; the acquisition method
                ' is not read here.
                Case "DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH"
                    ' The number of bits available to these values is limited to what's left over from the Acquisition Type parameter
                    If lMPTType = 1 Then
                        ' We know the Acq type must be non-trunked
                        Return 4
                    Else
                        ' Note: any four bits supplied by this field are considered as
                        ' additional bits to the full number of bits available for the field.
                        ' Support is not available for any value less than the full number of bits.
                        ' This is designed for future network support which will expand the number of bits on a 
                        ' Personal List of LZ field.

                        Return 9

                    End If

                Case "DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE"

                    If newUiid = "DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH" Then
                        lPrefNddFieldLength = newValue
                    Else
                        lPrefNddFieldLength = provider.Field("DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH").ValueLong(recordNr)
                    End If

                    ' A field length of 4 allows values 0 to 15, and a length of 9 allows 0 to
                    ' 511. Pow returns a Double, and CInt converts these exact results without
                    ' rounding.
                    Return CInt(Pow(2, lPrefNddFieldLength) - 1)

                Case "DSDBM_MPT_HOME_ZONE"
                    Return CInt(Pow(2, lMPTrunkedLZ) - 1)
            End Select

    End Function

#End Region


    ' AddAcquisitionAuthorisation --
    '   This function sets the current MPT network id on the last record of the virtual acquisition authorisation item
    '
    ' Parameters:
    '   provider -- <i> Connection to database </i>
    '
    ' Returns: Boolean: True if successful, else and exception is raised
    '
    Public Function AddAcquisitionAuthorisation(ByVal provider As Iprovider) As Boolean
        Dim lItem As IdbItem
        Dim lFld As IdbField
        Dim lNetworkIdTracker As Integer
        Dim lCurrentMptNetworkIdtracker As Integer
        Dim mNetworkIdTracker As Integer

        lItem = provider.Items(eDsdbmItem.DSDBM_VIRTUAL_ACQUISITION_AUTHORISATION_ItemId)

        ' add the partition reader interface pointer
        lNetworkIdTracker = provider.Items(eDsdbmItem.DSDBM_INDEX_ItemId).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)

        ' The current network index is mapped through the tracker item to the id that each row
        ' stores.
        lCurrentMptNetworkIdtracker = provider.Items(eDsdbmItem.DSDBM_MPT_NETWORK_ID_TRACKER_ItemId).Fields( _
                                      "DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lNetworkIdTracker)

        mNetworkIdTracker = lCurrentMptNetworkIdtracker

        lFld = lItem.Fields("DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID")
        ' Only the last record is set, so this must run right after a row is appended and before
        ' another row is added.
        lFld.ValueLong(lFld.RecordCount) = mNetworkIdTracker

        Return True

    End Function

    ' AddNddPreferenceData --
    '   This function sets the current MPT network id on the last record of the virtual NDD preference item
    '
    ' Parameters:
    '   provider -- <i> Connection to database </i>
    '
    ' Returns: Boolean: True if successful, else and exception is raised
    '
    Public Function AddNddPreferenceData(ByVal provider As Iprovider) As Boolean
        Dim lItem As IdbItem
        Dim lFld As IdbField
        Dim lNetworkIdTracker As Integer
        Dim lCurrentMptNetworkIdtracker As Integer
        Dim mNetworkIdTracker As Integer

        lItem = provider.Items(eDsdbmItem.DSDBM_VIRTUAL_NDD_PREFERENCE_DATA_ItemId)

        ' add the partition reader interface pointer
        lNetworkIdTracker = provider.Items(eDsdbmItem.DSDBM_INDEX_ItemId).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)

        lCurrentMptNetworkIdtracker = provider.Items(eDsdbmItem.DSDBM_MPT_NETWORK_ID_TRACKER_ItemId).Fields( _
                                      "DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lNetworkIdTracker)

        mNetworkIdTracker = lCurrentMptNetworkIdtracker

        lFld = lItem.Fields("DSDBM_MPT_PREF_NDD_NETWORK_ID")
        ' As in AddAcquisitionAuthorisation, only the last record is set, so this must follow the
        ' append of a new NDD preference row.
        lFld.ValueLong(lFld.RecordCount) = mNetworkIdTracker

        Return True
    End Function

    ' IsformValid -- 
    '   Validate the form is ready to persist
    '
    ' Parameters:
    '   tier -- <i> tier </i>
    '
    ' Return: True or False )
    ' The calling code can then put up the appropriate error messages.
    '
    ' Remarks: 
    '   If i note navigate between the two mpt network types after adding data, the copy to 
    '   virtual items happen when the form gets loaded
    '   If i add data for eg in the first mpt network the post init does not gte executed 
    '   untill i move to the second mpt network type,
    '   which is why the form validation is the right place to sync the virtual to real items
    Public Function IsformValid(ByVal tier As Itier) As Boolean
        Dim lNetworkIdTracker As Integer
        Dim lCurrentMptNetworkIdtracker As Integer
        Dim mNetworkIdTracker As Integer
        Dim lItemAddedData As IdbItem
        Dim lItemPreferredData As IdbItem
        Dim lVirtualItemAddedData As IdbItem
        Dim lVirtualItemPreferredData As IdbItem

        lItemAddedData = tier.CurrentProvider.Items(eDsdbmItem.DSDBM_ACQUISITION_AUTHORISATION_ItemId)
        lItemPreferredData = tier.CurrentProvider.Items(eDsdbmItem.DSDBM_NDD_PREFERENCE_DATA_ItemId)
        lVirtualItemAddedData = tier.CurrentProvider.Items(eDsdbmItem.DSDBM_VIRTUAL_ACQUISITION_AUTHORISATION_ItemId)
        lVirtualItemPreferredData = tier.CurrentProvider.Items(eDsdbmItem.DSDBM_VIRTUAL_NDD_PREFERENCE_DATA_ItemId)

        ' add the partition reader interface pointer
        lNetworkIdTracker = tier.CurrentProvider.Items(eDsdbmItem.DSDBM_INDEX_ItemId).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)

        ' The same current-network-to-tracker mapping as in AddAcquisitionAuthorisation, so the
        ' rows removed here carry the id that new rows were given.
        lCurrentMptNetworkIdtracker = tier.CurrentProvider.Items(eDsdbmItem.DSDBM_MPT_NETWORK_ID_TRACKER_ItemId).Fields( _
                                      "DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lNetworkIdTracker)

        mNetworkIdTracker = lCurrentMptNetworkIdtracker

        ' The stored rows of the current network are removed before the virtual rows are copied
        ' back. Reversing the two calls would delete the rows just copied. Skipping the removal
        ' would keep both the old rows and the edited rows.
        lItemAddedData.EmptyItemByFilterLong("DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID", mNetworkIdTracker, True)
        lVirtualItemAddedData.CopyToItem(lItemAddedData)
        lItemPreferredData.EmptyItemByFilterLong("DSDBM_MPT_PREF_NDD_NETWORK_ID", mNetworkIdTracker, True)
        lVirtualItemPreferredData.CopyToItem(lItemPreferredData)

        ' This always returns True; the function only copies the editable rows back.
        Return True

    End Function

    ' OnChangeMPTNetwork -- 
    '    OnChangeMPTNetwork code will be called when the first MPT NetworkId  has changed 
    '
    ' Parameters:
    '    tier -- <i> tier </i>
    '
    ' Return:    void )
    ' The calling code can then put up the appropriate error messages.
    '
    Public Function OnChangeMPTNetwork(ByVal tier As Itier, ByVal newMptNetworkId As Integer) As Boolean
        Dim lItemAddedData As IdbItem
        Dim lItemPreferredData As IdbItem
        Dim lVirtualItemAddedData As IdbItem
        Dim lVirtualItemPreferredData As IdbItem

        lVirtualItemAddedData = tier.CurrentProvider.Items(eDsdbmItem.DSDBM_VIRTUAL_ACQUISITION_AUTHORISATION_ItemId)
        lVirtualItemPreferredData = tier.CurrentProvider.Items(eDsdbmItem.DSDBM_VIRTUAL_NDD_PREFERENCE_DATA_ItemId)
        lItemAddedData = tier.CurrentProvider.Items(eDsdbmItem.DSDBM_ACQUISITION_AUTHORISATION_ItemId)
        lItemPreferredData = tier.CurrentProvider.Items(eDsdbmItem.DSDBM_NDD_PREFERENCE_DATA_ItemId)

        ' The virtual item is emptied first, so only rows of the new network remain in the
        ' editable table.
        lVirtualItemAddedData.EmptyItem(True)
        ' newMptNetworkId is matched directly against the ids held in the stored rows.
        lItemAddedData.CopyToItemByFilterLong(lVirtualItemAddedData, "DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID", newMptNetworkId)
        ' The grids are refreshed after the copy, so they show the rows of the new network.
        tier.Messenger.RefreshGridByUIID("DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE")

        lVirtualItemPreferredData.EmptyItem(True)
        lItemPreferredData.CopyToItemByFilterLong(lVirtualItemPreferredData, "DSDBM_MPT_PREF_NDD_NETWORK_ID", newMptNetworkId)
        tier.Messenger.RefreshGridByUIID("DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH")

        Return True
    End Function

    '
    ' OnPostRead First handler called, this is where we push database fields 
    '  into virtual items that will be bound to the user interface.
    '
    ' Parameters:
    '   tier -- <i> tier </i>
    '
    ' Return:   Void 
    '           
    Public Sub OnPostRead(ByVal tier As Itier)

        ' do not add any record if there is no trunked MPT network  
        If Not gobjLocalTier.MPT.TrunkedNetworkExists(tier.CurrentProvider) Then
            ' Without a trunked MPT network, nothing is copied and the stored ids are not raised
            ' by 1.
            Exit Sub
        End If

        Dim mptNetworkId As Integer
        Dim lItemAddedData As IdbItem
        Dim lItemPreferredData As IdbItem
        Dim lVirtualItemAddedData As IdbItem
        Dim lVirtualItemPreferredData As IdbItem
        Dim lField As IdbField

        lItemAddedData = tier.CurrentProvider.Items(eDsdbmItem.DSDBM_ACQUISITION_AUTHORISATION_ItemId)
        lItemPreferredData = tier.CurrentProvider.Items(eDsdbmItem.DSDBM_NDD_PREFERENCE_DATA_ItemId)
        lVirtualItemAddedData = tier.CurrentProvider.Items(eDsdbmItem.DSDBM_VIRTUAL_ACQUISITION_AUTHORISATION_ItemId)
        lVirtualItemPreferredData = tier.CurrentProvider.Items(eDsdbmItem.DSDBM_VIRTUAL_NDD_PREFERENCE_DATA_ItemId)

        ' Record 1 of the tracker item selects the network whose rows are shown first.
        mptNetworkId = tier.CurrentProvider.Items(eDsdbmItem.DSDBM_MPT_NETWORK_ID_TRACKER_ItemId).Fields( _
                            "DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(1)
        ' the record array starts at 1
        lField = lItemAddedData.Fields("DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID")

        ' Stored network ids are one lower than the ids used while the form is open: every read
        ' adds 1 here, and OnPreWrite subtracts 1 before writing. The two must stay paired,
        ' because an extra pass of either shifts every row onto another network. For example, a
        ' stored 0 becomes 1 here and is written back as 0.
        For k As Integer = 1 To lField.RecordCount
            lField.ValueLong(k) = lField.ValueLong(k) + 1
        Next k

        lField = lItemPreferredData.Fields("DSDBM_MPT_PREF_NDD_NETWORK_ID")

        For K As Integer = 1 To lField.RecordCount
            lField.ValueLong(K) = lField.ValueLong(K) + 1
        Next K

        ' The virtual items are emptied first, so rows from an earlier load are not kept beside
        ' the new copy. The filter below then compares against ids already raised by 1.
        lVirtualItemAddedData.EmptyItem(True)
        lVirtualItemPreferredData.EmptyItem(True)
        lItemAddedData.CopyToItemByFilterLong(lVirtualItemAddedData, "DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID", mptNetworkId)
        lItemPreferredData.CopyToItemByFilterLong(lVirtualItemPreferredData, "DSDBM_MPT_PREF_NDD_NETWORK_ID", mptNetworkId)


    End Sub


    ' OnPreWrite --
    '   Sort / clean up data before it is written to DB
    '   reset row value to the initial value
    '
    ' parameters:
    '       provider -- <i> Connection to database </i>
    ' Return: void
    '
    '
    Public Sub OnPreWrite(ByVal provider As Iprovider)
        Dim lItemAddedData As IdbItem
        Dim lItemPreferredData As IdbItem

        ' OnPostRead raises no id when there is no trunked MPT network, so none is lowered here.
        If Not gobjLocalTier.MPT.TrunkedNetworkExists(provider) Then
            Exit Sub
        End If

        ' Both the stored item and the virtual item must exist, although only the stored item is
        ' changed.
        If (provider.Items.Exists(eDsdbmItem.DSDBM_ACQUISITION_AUTHORISATION_ItemId) AndAlso provider.Items.Exists(eDsdbmItem.DSDBM_VIRTUAL_ACQUISITION_AUTHORISATION_ItemId)) Then

            ' add the (partition writer) interface pointer
            lItemAddedData = provider.Items(eDsdbmItem.DSDBM_ACQUISITION_AUTHORISATION_ItemId)

            Dim Field As IdbField

            ' search for network id of the current selected network
            Field = lItemAddedData.Fields("DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID")

            ' the record array starts at 1
            For I As Integer = 1 To Field.RecordCount
                ' This undoes the +1 added in OnPostRead, so each row is written with the id it
                ' was read with. It must run exactly once per write.
                Field.ValueLong(I) = Field.ValueLong(I) - 1
            Next I

            ' This groups the rows by network id before they are written.
            lItemAddedData.SortValuesByField("DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID")

        End If

        If (provider.Items.Exists(eDsdbmItem.DSDBM_NDD_PREFERENCE_DATA_ItemId) AndAlso provider.Items.Exists(eDsdbmItem.DSDBM_VIRTUAL_NDD_PREFERENCE_DATA_ItemId)) Then

            ' add the (partition writer) interface pointer
            lItemPreferredData = provider.Items(eDsdbmItem.DSDBM_NDD_PREFERENCE_DATA_ItemId)

            Dim Field As IdbField

            ' search for network id of the current selected network
            Field = lItemPreferredData.Fields("DSDBM_MPT_PREF_NDD_NETWORK_ID")

            ' the record array starts at 1
            For I As Integer = 1 To Field.RecordCount
                Field.ValueLong(I) = Field.ValueLong(I) - 1

            Next I

            lItemPreferredData.SortValuesByField("DSDBM_MPT_PREF_NDD_NETWORK_ID")
        End If

    End Sub

#Region " Persist data from Virtual DSDBM_DMR_ACQUISITION_AUTHORISATION_ItemTableI to Raw ItemTable "

    Public Sub PersistAcquisitionData(ByVal provider As Iprovider)
        Dim lItemIdentityCodes As IdbItem
        Dim lNicID As Integer

        If Not HasDmrAcquisitionItems(provider) Then
            Exit Sub
        End If

        lItemIdentityCodes = provider.Items(eDsdbmItem.DSDBM_VIRTUAL_NETWORKS_ItemId)

        ' With no networks there is no record to map the current NIC index to, so nothing is
        ' written.
        If lItemIdentityCodes.RecordCount = 0 Then
            Exit Sub
        End If

        ' Record 1 of the index item holds the position of the current DMR network. The next line
        ' turns that position into the network's UID, which is the value stored in each row's NIC
        ' UID column.
        lNicID = provider.Items(eDsdbmItem.DSDBM_INDEX_ItemId).Fields("DSDBM_CURRENT_DMR_NIC_ID").ValueLong(1)
        lNicID = lItemIdentityCodes.Fields("DSDBM_DMR_NETWORK_IDENTITY_CODES_UID").ValueLong(lNicID)

        UpdateRawDmrAcquisitionDataFromVirtual(provider, lNicID)
    End Sub

#End Region

#Region " Update acquisition data (from raw item to UI items) "

    Public Sub UpdateAcquisitionDataOnUi(ByVal provider As Iprovider, ByVal messenger As ITransMessage)
        Dim lItemIdentityCodes As IdbItem
        Dim lNicID As Integer

        If Not HasDmrAcquisitionItems(provider) Then
            Exit Sub
        End If

        ' This is the same position-to-UID mapping as in PersistAcquisitionData.
        lNicID = provider.Items(eDsdbmItem.DSDBM_INDEX_ItemId).Fields("DSDBM_CURRENT_DMR_NIC_ID").ValueLong(1)

        lItemIdentityCodes = provider.Items(eDsdbmItem.DSDBM_VIRTUAL_NETWORKS_ItemId)

        ' With no networks there is no record to map the current NIC index to.
        If lItemIdentityCodes.RecordCount = 0 Then
            Exit Sub
        End If

        lNicID = lItemIdentityCodes.Fields("DSDBM_DMR_NETWORK_IDENTITY_CODES_UID").ValueLong(lNicID)

        ' Update the non-persistent, virtual items on the UI
        UpdateVirtualDmrAcquisitionDataFromRaw(provider, lNicID)

        'UPDATE   the GRID DSDBM_DMR_ACQ_AUTH_TYPE 
        messenger.RefreshGridByUIID("DSDBM_DMR_ACQ_AUTH_TYPE")

        'UPDATE the GRID DSDBM_DMR_SITE_PREF_FIELD_LENGTH  
        messenger.RefreshGridByUIID("DSDBM_DMR_SITE_PREF_FIELD_LENGTH")
    End Sub

    Private Sub UpdateVirtualDmrAcquisitionDataFromRaw(ByVal provider As Iprovider, _
        ByVal nicId As Integer)
        Dim lAcqitemItem As IdbItem
        Dim lAcqItemVirtual As IdbItem
        Dim lPrefNddItem As IdbItem
        Dim lPrefNddItemVirtual As IdbItem

        If Not HasDmrAcquisitionItems(provider) Then
            Exit Sub
        End If

        lAcqitemItem = provider.Items(eDsdbmItem.DSDBM_DMR_ACQ_AUTH_DEFINITIONS_ItemId)
        lAcqItemVirtual = provider.Items(eDsdbmItem.DSDBM_VIRTUAL_DMR_ACQ_AUTH_DEFINITIONS_ItemId)
        lPrefNddItem = provider.Items(eDsdbmItem.DSDBM_DMR_SITE_PREF_FIELDS_ItemId)
        lPrefNddItemVirtual = provider.Items(eDsdbmItem.DSDBM_VIRTUAL_DMR_SITE_PREF_FIELDS_ItemId)

        ' empty table, protection if previously loaded
        lPrefNddItemVirtual.EmptyItem(True)

        ' Only rows with the given NIC UID are copied, so the editable tables show one network at
        ' a time.
        lPrefNddItem.CopyToItemByFilter(lPrefNddItemVirtual, _
            New String() {"DSDBM_DMR_SITE_PREFERENCE_NIC_UID"}, New Object() {nicId})

        ' empty table, protection if previously loaded
        lAcqItemVirtual.EmptyItem(True)

        lAcqitemItem.CopyToItemByFilter(lAcqItemVirtual, _
            New String() {"DSDBM_DMR_ACQ_AUTH_NIC_UID"}, New Object() {nicId})
    End Sub

    Private Sub UpdateRawDmrAcquisitionDataFromVirtual(ByVal provider As Iprovider, _
        ByVal nicId As Integer)
        Dim lAcqitemItem As IdbItem
        Dim lAcqItemVirtual As IdbItem
        Dim lPrefNddItem As IdbItem
        Dim lPrefNddItemVirtual As IdbItem

        If Not HasDmrAcquisitionItems(provider) Then
            Exit Sub
        End If

        lAcqitemItem = provider.Items(eDsdbmItem.DSDBM_DMR_ACQ_AUTH_DEFINITIONS_ItemId)
        lAcqItemVirtual = provider.Items(eDsdbmItem.DSDBM_VIRTUAL_DMR_ACQ_AUTH_DEFINITIONS_ItemId)
        lPrefNddItem = provider.Items(eDsdbmItem.DSDBM_DMR_SITE_PREF_FIELDS_ItemId)
        lPrefNddItemVirtual = provider.Items(eDsdbmItem.DSDBM_VIRTUAL_DMR_SITE_PREF_FIELDS_ItemId)

        ' empty table corresponding to nicId
        lAcqitemItem.EmptyItemByFilterLong("DSDBM_DMR_ACQ_AUTH_NIC_UID", nicId, True)

        ' Rows of this network were removed from the stored table just before, so the copy
        ' replaces them rather than adding duplicates. Rows of other networks are untouched.
        lAcqItemVirtual.CopyToItemByFilter(lAcqitemItem, _
            New String() {"DSDBM_DMR_ACQ_AUTH_NIC_UID"}, New Object() {nicId})

        ' empty table corresponding to nicId
        lPrefNddItem.EmptyItemByFilterLong("DSDBM_DMR_SITE_PREFERENCE_NIC_UID", nicId, True)

        ' As above, the earlier removal makes this copy a replacement of this network's rows.
        lPrefNddItemVirtual.CopyToItemByFilter(lPrefNddItem, _
            New String() {"DSDBM_DMR_SITE_PREFERENCE_NIC_UID"}, New Object() {nicId})
    End Sub
#End Region

    ''' <summary>
    ''' Only the stored DMR items are checked; the virtual items are fetched without this check.
    ''' </summary>
    Private Function HasDmrAcquisitionItems(ByVal provider As Iprovider) As Boolean
        ' Check all items exist 
        If provider.Items.Exists(eDsdbmItem.DSDBM_DMR_ACQ_AUTH_DEFINITIONS_ItemId) _
            AndAlso provider.Items.Exists(eDsdbmItem.DSDBM_DMR_SITE_PREF_FIELDS_ItemId) Then
            Return True
        End If

        Return False
    End Function
End Class
