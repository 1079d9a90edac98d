''' <summary>
''' Default MDC1200 sequence numbers for ANI, emergency, stun and revive.
''' </summary>
Public Enum EMDC1200SequenceDefaults
    ANI = 32769
    Emergency = 1
    Stun = 54272
    Revive = 54320
End Enum
