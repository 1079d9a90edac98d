Namespace Types
    Public Enum rpiCaps As Integer
        rpicapWriteSelected = 1
        rpicapIndividualWriteCommands = 2
        rpicapTM8100_BinaryRpi = 4
        ''' <summary>
        ''' Same bit as the binary flag, so testing one always tests both.
        ''' </summary>
        rpicapTM8200_BinaryRpi255BytePacket = rpicapTM8100_BinaryRpi
        rpicapTM8200_28800Baud = 8
        rpicapTM8200_38400Baud = 16
        rpicapTM8200_115200Baud = 32
        rpicapTM8200_460800Baud = 128
    End Enum

End Namespace
