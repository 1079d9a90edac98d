Option Explicit On

Public Enum LocalPresetType
	elptChannelSelcall
	elptChannelDTMF
	elptNetworkSelcall
	elptNetworkDTMF
	elptNetworkPatchCall
End Enum

Public Structure ChanSubBands
	Dim SubBandMinFreq As Double
	Dim SubBandMaxFreq As Double
	Dim SubBandMinTolerance As Double
	Dim SubBandMaxTolerance As Double
End Structure

Public Enum eChannelPresetCallState
	ecpcsValid
	ecpcsEmpty
	ecpcsNoTxCall
	ecpcsInvalid
End Enum

Public Enum eFixedFormatBurstType
	effbtRepeater
	effbtCallerID
	effbtTxCall
	effbtStatus
	effbtRepeaterAccessTones
	effbtLeadInTones
	effbtEndOfBurstTypes
End Enum

Public Enum eFixedFormatBurstCount
	effbRepeaterCount = 5
	effbCallerIDCount = 2
	effbTxCallCount = 10
	effbStatusCount = 24
	effbRepeaterAccessTonesCount = 5
	effbLeadInTonesCount = 5
End Enum

''' <summary>
''' Each offset is the previous offset plus that block's count, so the blocks sit back to back from
''' 1: 1, 6, 8, 18, 42, 47, ending at 52. Changing any count shifts every later offset.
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
