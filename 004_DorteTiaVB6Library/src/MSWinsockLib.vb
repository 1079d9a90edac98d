Public Class MSWinsockLib

#Region "Enumerations"

    ''' <summary>
    ''' There are two ranges, control codes 40006 to 40026 and socket codes 10004 to 11004, plus
    ''' the shared 380, 394, 383 and 7.
    ''' </summary>
    Public Enum ErrorConstants
        sckInvalidPropertyValue = 380
        sckGetNotSupported = 394
        sckSetNotSupported = 383
        sckOutOfMemory = 7
        sckBadState = 40006
        ''' <summary>
        ''' sckInvalidArg (40014) and sckInvalidArgument (10014) are different codes, so the
        ''' spelling picks the value.
        ''' </summary>
        sckInvalidArg = 40014
        ''' <summary>
        ''' This is nonzero despite its name, so comparing a code with 0 does not match it.
        ''' </summary>
        sckSuccess = 40017
        sckUnsupported = 40018
        sckInvalidOp = 40020
        sckOutOfRange = 40021
        sckWrongProtocol = 40026
        sckOpCanceled = 10004
        sckInvalidArgument = 10014
        sckWouldBlock = 10035
        sckInProgress = 10036
        sckAlreadyComplete = 10037
        sckNotSocket = 10038
        sckMsgTooBig = 10040
        sckPortNotSupported = 10043
        sckAddressInUse = 10048
        sckAddressNotAvailable = 10049
        sckNetworkSubsystemFailed = 10050
        sckNetworkUnreachable = 10051
        sckNetReset = 10052
        sckConnectAborted = 10053
        sckConnectionReset = 10054
        sckNoBufferSpace = 10055
        sckAlreadyConnected = 10056
        sckNotConnected = 10057
        sckSocketShutdown = 10058
        sckTimedout = 10060
        sckConnectionRefused = 10061
        sckNotInitialized = 10093
        sckHostNotFound = 11001
        sckHostNotFoundTryAgain = 11002
        sckNonRecoverableError = 11003
        sckNoData = 11004
    End Enum

    Public Enum ProtocolConstants
        sckTCPProtocol = 0
        sckUDPProtocol = 1
    End Enum

    Public Enum StateConstants
        ''' <summary>
        ''' This is zero, so an unset state field reads sckClosed.
        ''' </summary>
        sckClosed = 0
        sckOpen = 1
        sckListening = 2
        sckConnectionPending = 3
        sckResolvingHost = 4
        sckHostResolved = 5
        sckConnecting = 6
        sckConnected = 7
        sckClosing = 8
        sckError = 9
    End Enum

#End Region

End Class
