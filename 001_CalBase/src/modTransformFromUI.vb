Option Explicit On
Option Strict On

Imports Types.Extensions

Friend Module modTransformFromUI

    ''' <summary>
    ''' Runs post-update processing for a field, picked by its mapping ID. It returns False only
    ''' for IDs not listed here. An ID with an empty Case still returns True, so the caller
    ''' treats it as handled.
    ''' </summary>
    Public Function TransformFromUI(ByVal tier As Types.Itier, ByVal provider As Types.Iprovider, ByVal field As Types.IdbField, ByVal recordNumber As Integer) As Boolean
        ' This call-back sub is called by the UI after it has updated the database. The UI tells the database's file-list which files
        ' it has been updated and the file-list then raises a TransformFromUI event. The core copies the data from the database to
        ' the data transfer object and then it calls this function to perform any postprocessing that may be needed.

        Dim mappingID As Integer = field.MappingID
        ' Joins the item ID and field name with a dot, so item 70 with field X gives "70.X".
        ' Only the two deviation setters use it.
        Dim uiid As String = CStr(field.ItemID) & "." & field.FieldName

        Select Case mappingID

            Case 800
                modCal.SetTxPowerControlVsFreq(provider, recordNumber)
            Case 801
                modCal.SetFinalBias1(provider, recordNumber)
            Case 802
                modCal.SetFinalBias2(provider, recordNumber)
            Case 803
                modCal.SetFreqCalPts(provider, recordNumber)
            Case 804
                modCal.SetFwdPwrCalPts(provider, recordNumber)
            Case 807
                modCal.SetMuteNoiseCalPts(provider, recordNumber)
            Case 808
                modCal.SetSquelchThresholds(provider, recordNumber)
            Case 809
                modCal.SetBusyOpeningPoints(provider, recordNumber)
            Case 810
                modCal.SetBusyHysteresis(provider, recordNumber)
            Case 811
                modCal.SetVCXOOffsetCalPts(provider, recordNumber)
            Case 813
                modCal.SetVCOFreqCalPts(provider, recordNumber)
            Case 814
                modCal.SetKVCXOSanityCheckVals(provider, recordNumber)
            Case 815
                modCal.SetKVCOSanityCheckVals(provider, recordNumber)

            ' Calls to these functions are now DISABLED
            Case 827
            Case 828
            Case 829
            Case 830
            Case 831
                'disabled

            Case 832
                ' This setter lives in a different module from the modCal setters and is the
                ' only one here that takes the tier.
                modvalCalRawData.SetTempThresholds(tier, provider, recordNumber)
            Case 833
                modCal.SetTxDriverBias(provider, recordNumber)
            Case 835

            Case 837
                modCal.SetTxDriverBiasArrayValues(provider, recordNumber)
            Case 838

            Case 850

            Case 851
                ' From here on, only the deviation setters are passed recordNumber.
                modCal.SetFFSKSyncWord(provider)
            Case 852
                modCal.SetRSSIPinSwitchGainFactor(provider)
            Case 860
                modCal.SetTxDeviation9130(provider, uiid, recordNumber)
            Case 861
                modCal.SetTxDeviation18260(provider, uiid, recordNumber)
            Case 887
                modCal.SetAD6521VoltageRef(provider)
            Case 888
                modCal.SetRSSIReceiverGainFactor(provider)
            Case 889
            Case 890
                modCal.SetRXFETuneCalFreqPts(provider)
            Case 891
                modCal.SetRXFETuneBPFSettings(provider)
            Case 892
                modCal.SetRSSICalFreqPts(provider)
            Case 893
                modCal.SetRSSIDeltaGainValues(provider)
            Case 894
                modCal.SetAGCDeltaGainValues(provider)
            Case 895
                modCal.SetMuteNoiseValues(provider)
            Case 896
                modCal.SetTxTCXO(provider)
            Case 897
                modCal.SetRxTCXO(provider)
            Case 898
                modCal.SetAGCVoltageCalPts(provider)
            Case Else
                Return False
        End Select

        Return True
    End Function
End Module
