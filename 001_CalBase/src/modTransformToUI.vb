Option Explicit On
Option Strict On

Imports Types.Extensions

Friend Module modTransformToUI

    ''' <summary>
    ''' Counterpart of TransformFromUI for values read from the radio. It returns False only for
    ''' IDs not listed. The two ID lists differ, so adding an ID to one does not add it to the
    ''' other.
    ''' </summary>
    Public Function TransformToUI(ByVal tier As Types.ICalTier, ByVal provider As Types.Iprovider, ByVal field As Types.IdbField, ByVal recordNumber As Integer) As Boolean
        ' This call-back sub is called by the product when it wants to transform a value that it has read
        ' out of the radio before the UI sees it.

        Dim mappingID As Integer = field.MappingID
        Dim uiid As String = CStr(field.ItemID) & "." & field.FieldName

        Select Case mappingID

            Case 800
                modCal.GetTxPowerControlVsFreq(provider, recordNumber)
            Case 801
                modCal.GetFinalBias1(provider, recordNumber)
            Case 802
                modCal.GetFinalBias2(provider, recordNumber)
            Case 803
                modCal.GetFreqCalPts(provider, recordNumber)
            Case 804
                modCal.GetFwdPwrCalPts(provider, recordNumber)
            ' Here 805 and 840 return True with no action, but TransformFromUI returns False
            ' for them.
            Case 805

            Case 807
                modCal.GetMuteNoiseCalPts(provider, recordNumber)
            Case 808
                modCal.GetSquelchThresholds(provider, recordNumber)
            Case 809
                modCal.GetBusyOpeningPoints(provider, recordNumber)
            Case 810
                modCal.GetBusyHysteresis(provider, recordNumber)
            Case 811
                modCal.GetVCXOOffsetCalPts(provider, recordNumber)
            Case 813
                modCal.GetVCOFreqCalPts(provider, recordNumber)
            Case 814
                modCal.GetKVCXOSanityCheckVals(provider, recordNumber)
            Case 815
                modCal.GetKVCOSanityCheckVals(provider, recordNumber)

            ' Calls to these functions are now DISABLED
            Case 827
            Case 828
            Case 829
            Case 830
                'disabled

            Case 831
                ' Here 831 reads band limits from the tier. In TransformFromUI, 831 is one of
                ' the disabled IDs.
                modCal.GetBandFromFrequencyLimits(tier)
            Case 832
                modvalCalRawData.GetTempThresholds(tier, provider, recordNumber)
            Case 833
                modCal.GetTxDriverBias(provider, recordNumber)
            Case 835

            Case 837
                modCal.GetTxDriverBiasArrayValues(provider, recordNumber)
            Case 838
            Case 840
            Case 850
            Case 851
                modCal.GetFFSKSyncWord(provider)

            Case 852
                modCal.GetRSSIPinSwitchGainFactor(provider)
            Case 860
                modCal.GetTxDeviation9130(provider, uiid, recordNumber)
            Case 861
                modCal.GetTxDeviation18260(provider, uiid, recordNumber)

            Case 887
                modCal.GetAD6521VoltageRef(provider)
            Case 888
                modCal.GetRSSIReceiverGainFactor(provider)
            Case 889
                ' This getter for 889 has no counterpart in TransformFromUI, where 889 does
                ' nothing.
                modCal.GetDeviationDefaults(tier)
            Case 890
                modCal.GetRXFETuneCalFreqPts(provider)
            Case 891
                ' Only this getter for 891 receives recordNumber. The matching setter does
                ' not.
                modCal.GetRXFETuneBPFSettings(provider, recordNumber)
            Case 892
                modCal.GetRSSICalFreqPts(provider)
            Case 893
                modCal.GetRSSIDeltaGainVals(provider)
            Case 894
                modCal.GetAGCDeltaGainVals(provider)
            Case 895
                modCal.GetMuteNoiseReadings(provider)
            Case 896
                modCal.GetTxTCXO(provider)
            Case 897
                modCal.GetRxTCXO(provider)
            Case 898
                modCal.GetAGCVoltageCalPts(provider)
            Case Else
                Return False
        End Select

        Return True
    End Function

End Module
