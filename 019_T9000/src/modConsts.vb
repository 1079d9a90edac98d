Public Enum eAutoAckType
    eAutoAckNone
    eAutoAckBeep
    eAutoAckSequence
End Enum

'{{** AnalogSignalling constants **
Public Enum eNetworkSignallingTypes
    enstNone
    enstSelcall
    enstDtmf
    enstType99
    enstMDC1200
    enstTwoTone = enstType99
    enstAutoCall = enstNone
    enstMFSK = 5
    enstSelcallRspOnly = 6
End Enum

''' <summary>
''' Values are 0 to 6 by position, with the four network presets at 0 to 3.
''' </summary>
Public Enum eDTMFSequenceTypes

edtDTMFNetworkPreset1
edtDTMFNetworkPreset2
edtDTMFNetworkPreset3
edtDTMFNetworkPreset4
edtDTMFANISequence
edtDTMFAcknowledge
edtDTMFEmergencySequence

End Enum

Public Enum eMonitorOverrides
    eMOCallMutes
    eMOAllMutes
End Enum

'** audio constants **
Public Enum eAudibleIndicatorFrequencies
    '{{07.11.00 MR#L3-1295  Change Call Progress Tone Definitions
    
    eaifZero            '0
    ''' <summary>
    ''' Values run 0 to 6 by position; the numbers beside them are not the enum values.
    ''' </summary>
    eaifVeryLow         '391
    eaifLow             '440
    eaifMediumWarble    '587
    eaifMedium          '659
    eaifHigh            '783
    eaifVeryHigh        '987
    
    '}}07.11.00
End Enum

'**Hookswitch Operation constants **


Public Enum eHookswitchMonitor
    eHMCallMutes
    eHMAllMutes
End Enum

Public Enum eFrontPanelLEDs
    eLEDRed
    eLEDGreen
    eLEDYellow
    eLEDFK1
    eLEDFK2
    eLEDFK3
    eLEDFK4
    ''' <summary>
    ''' None is 8, leaving 7 unused, the same as eAnnunciatorMode.eAMNone.
    ''' </summary>
    eLEDNone = 8
End Enum

Public Enum eIndicatorsIndex
    eIIValue
    eIIEnabledFlag
    eIIProgIndex
    eIIRepeatFlag
    eIIPriority
    eIIAppearsInUI
End Enum

''' <summary>
''' Values are positional. eFKNone is 0, eFKPresetChannel is 10 and eFKChannelPresetCall is 16, the
''' two that ValidateFuncKey looks for and resets to eFKNone.
''' </summary>
Public Enum eFunctionKeyMapping

    eFKNone

    eFKSilentOperation
    eFKQuietOperation
    eFKAudibleIndicatorsVolume
    eFKBacklightOnOff
    eFKEncryption
    eFKKeypressTonesOnOff
    eFKKeypressTonesVolume
    eFKLowPowerTransmit
    eFKMonitor
    eFKPresetChannel
    eFKPublicAddress
    eFKRepeaterTalkAround
    ''' <summary>
    ''' Kept so that the entries after it keep their values.
    ''' </summary>
    eFKGroupActivity    ' Not supported for T9000. Causes invalid handle on startup.
    eFKNuisanceDelete
    eFKNetworkFreeFormPresetCalls
    eFKChannelPresetCall
    eFKSquelchOverride
    eFKEmergencyCall
    eFKBacklightTimer
    eFKResetMonitor
    eFKActionDigitalOutputLine
    eFKExternalAlert
    eFKPinEntry
    eFKRepeaterAccessToneTx
    eFKCallCleardown
    eFKActionDigitalOutputCode
    eFKType99Decoding
    eFKDTMFPatchCallRequest
    eFKDTMFPatchCallRelease
    eFKSIBT
    eFKVOXActivation

End Enum
