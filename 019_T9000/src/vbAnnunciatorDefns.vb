''' <summary>
''' Slow to Fast are 1 to 3. None is fixed at 8, leaving 4 to 7 unused.
''' </summary>
Public Enum eAnnunciatorMode

    eAMContinuous
    eAMSlow '1
    eAMMedium  '2
    eAMFast '3
    eAMNone = 8

End Enum

''' <summary>
''' Values are implicit from 0, so inserting or reordering an entry moves every record after it.
''' The trailing numbers show the values expected.
''' </summary>
Public Enum eAnnunciatorRecord

    eARTestOverride         '0
    eARTestMoment           '
    eARTestFast             '
    eARTestMedium           '
    eARTestSlow             '
    eARTestContinuous       '

    eARCallReceived         '6
    eARHiTempWarning        '7
    eARVeryHiTempWarning    '8
    eARImpendingTxTimeout   '9

    eARMonitor              '10

    eARPowerUp1             '11-13
    eARPowerUp2             '
    eARPowerUp3             '

    eARReceiver             '14
    eARScanning             '15
    eARScanChanCaptured     '16

    eARTransmit             '17
    eARTxLowPower           '18
    eARTxTimingOut          '19

    eARAux1                 '20-23
    eARAux2                 '
    eARAux3                 '
    eARAux4                 '

    eARPreset1              '24-27
    eARPreset2              '
    eARPreset3              '
    eARPreset4              '

    ''' <summary>
    ''' Pinned at 30, so 28 and 29 are unused.
    ''' </summary>
    eARSilentModeOn = 30
    eARQuietModeOn          '31

    eARAudibleIndicatorsHigh    '32
    eARAudibleIndicatorsLow     '33

    eARContinuousBacklightOn    '34
    eARBacklightActivated       '35

    eAREncryptionOn             '36

    eARConfidenceTonesOn        '37
    eARConfidenceToneLevel      '38
    eARLowPowerTransmit         '39

    eARMonitorKey           '40
    eARPublicAddressOn           '41
    eARRepeaterTalkAroundOn    '42
    eARSquelchOverrideOn       '43

    ''' <summary>
    ''' These eight take 44 to 51, which puts eARFnKey1 at 52.
    ''' </summary>
    eARNuisanceDeleteConfirmation
    eARSelcallInitiatedConfirmation
    eARRepeaterAccessTXConfirmation
    eAREmergencyFunctionConfirmation
    eARStunned
    eARRevived
    eARIndv1NonRingCallRxAlert
    eARIndv2NonRingCallRxAlert

    eARFnKey1               '52-55
    eARFnKey2               '
    eARFnKey3               '
    eARFnKey4               '
    eARGPIOFnKey1               '56-59
    eARGPIOFnKey2               '
    eARGPIOFnKey3               '
    eARGPIOFnKey4               '
    eARScanningFnKey        '60
    eARTwoToneFnKey         '61

    ''' <summary>
    ''' Last entry, value 62.
    ''' </summary>
    eARUndefined            '62 - dummy value to ensure continuous numbering

End Enum
