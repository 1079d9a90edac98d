''' <summary>
''' Explicit values leave 5, 6 and 12 unused. The rest count up by position, ending with
''' epdSupergroupCallReceivedBeep at 39.
''' </summary>
Public Enum eProgDataPointers

    epdNoIndicator                  '0
    epdAcknowledgement
    epdDTMFCallFailed
    epdDTMFCallReceived
    epdEmergencyActivated
    ''' <summary>
    ''' The explicit 7 restarts numbering from here, so FunctionDeactivated is 8 and
    ''' HighTemperatureWarning is 9.
    ''' </summary>
    epdFunctionActivated = 7
    epdFunctionDeactivated
    epdHighTemperatureWarning
    epdVeryHighTemperatureWarning       '10
    epdImpendingTransmitTimeout   '11
    ''' <summary>
    ''' Restarting at 13 makes OutOfLock 14 and PowerUp 15, and inserting a member below would
    ''' renumber every later pointer.
    ''' </summary>
    epdInvalidKeypress = 13
    epdOutOfLock                    '
    epdPowerUp                      '
    epdProgrammingMode              '16
    epdRadioStunned
    epdSDMReceived
    epdSelcallIndiv1CallReceived
    epdSelcallIndiv2CallReceived
    epdSelcallEmergencyCallReceived
    epdSelcallGroupCallReceived
    epdSelcallPriorityCallReceived
    epdSleepModeActivated
    epdSystemError
    epdT99CallReceived
    epdT99GroupCallReceived
    epdT99SupergroupCallReceived
    epdTransmitInhibit
    epdChannelFreed
    epdValidKeypress        '31
    epdRadioLocked
    epdDigitalOutputActivated
    ''' <summary>
    ''' The beep members, 34 to 39, keep the same Indiv1, Indiv2, Emergency, Group, Priority order
    ''' as the Selcall members at 19 to 23.
    ''' </summary>
    epdIndiv1CallReceivedBeep
    epdIndiv2CallReceivedBeep
    epdEmergencyCallReceivedBeep
    epdGroupCallReceivedBeep
    epdPriorityCallReceivedBeep
    epdSupergroupCallReceivedBeep

End Enum

''' <summary>
''' Positional, so ePTTReleaseNone is 0.
''' </summary>
Public Enum ePTTReleaseValues

    ePTTReleaseNone
    ''' <summary>
    ''' ANI is 1 and BEEP is 2 only because of their order.
    ''' </summary>
    ePTTReleaseANI
    ePTTReleaseBEEP

End Enum
