Imports Microsoft.VisualBasic

''' <summary>
''' Holds one sub-band's frequency limits and the tolerance allowed at each end.
''' </summary>
Public Structure ChanSubBands
    Dim SubBandMinFreq As Double
    Dim SubBandMaxFreq As Double
    Dim SubBandMinTolerance As Double
    Dim SubBandMaxTolerance As Double
End Structure

#Region "enumERROR & enum eAnnunciatorMode"

Public Enum eFixedFormatBurstCount

    effbRepeaterCount = 5
    effbCallerIDCount = 2
    effbTxCallCount = 10
    effbStatusCount = 24
    effbRepeaterAccessTonesCount = 5
    effbLeadInTonesCount = 5

End Enum

''' <summary>
''' Offsets are cumulative from 1, each block starting where the previous one ends: 1, 6, 8, 18,
''' 42, 47, with the end at 52. Changing any count shifts every later offset.
''' </summary>
Public Enum eFixedFormatBurstOffset

    effbRepeaterOffset = 1
    effbCallerIDOffset = effbRepeaterOffset + eFixedFormatBurstCount.effbRepeaterCount
    effbTxCallOffset = effbCallerIDOffset + eFixedFormatBurstCount.effbCallerIDCount
    effbStatusOffset = effbTxCallOffset + eFixedFormatBurstCount.effbTxCallCount
    effbRepeaterAccessTonesOffset = effbStatusOffset + eFixedFormatBurstCount.effbStatusCount
    effbLeadInTonesOffset = effbRepeaterAccessTonesOffset + eFixedFormatBurstCount.effbRepeaterAccessTonesCount
    effbEndOfBurstOffsets = effbLeadInTonesOffset + eFixedFormatBurstCount.effbLeadInTonesCount

End Enum

''' <summary>
''' Same order as the offsets; effbtEndOfBurstTypes is the number of types.
''' </summary>
Public Enum eFixedFormatBurstType

    effbtRepeater = 0
    effbtCallerID = 1
    effbtTxCall = 2
    effbtStatus = 3
    effbtRepeaterAccessTones = 4
    effbtLeadInTones = 5

    effbtEndOfBurstTypes = 6

End Enum

''' <summary>
''' eCount sizes arrays indexed by these members. eType99MOTDuration repeats the first eight
''' without eFrequency, so the shared members keep the same values.
''' </summary>
Public Enum eType99Duration

    eFirstToneMin
    eFirstToneMax
    eGapMin
    eGapMax
    eSecondToneMin
    eSecondToneMax
    eAllCallToneMin
    eAllCallToneMax
    eFrequency

    eCount

End Enum

Public Enum eType99Constraint

    eMin
    eMax
    eDefaultValue
    eStep
    eExcluded

    eCount
End Enum

Public Enum eType99Format

    eMotorola
    eCNE

    eCount

End Enum

Public Enum eType99MOTDuration

    eFirstToneMin
    eFirstToneMax
    eGapMin
    eGapMax
    eSecondToneMin
    eSecondToneMax
    eAllCallToneMin
    eAllCallToneMax

    eCount

End Enum


#End Region
