Option Explicit On

''' <summary>
''' Members get implicit values from zero upward in declaration order.
''' </summary>
Public Enum LocalPresetType
	elptChannelSelcall
	elptChannelDTMF
	elptNetworkSelcall
	elptNetworkDTMF
	elptNetworkPatchCall
End Enum

''' <summary>
''' ecpcsValid is zero, so an unassigned variable reads as valid.
''' </summary>
Public Enum eChannelPresetCallState
	ecpcsValid
	ecpcsEmpty
	ecpcsNoTxCall
	ecpcsInvalid
End Enum
