Option Strict On

Imports CalibrationParameters
Imports Garteno.Utilities
Imports Types
Imports TerminalSupportSoftwareResources

''' <summary>
''' Cal tier that works only as a delegate of another tier. Initialize throws when it is not a
''' delegate, and the primary tier then wires it up through InitializeAsDelegate.
''' </summary>
Public Class clsCalBaseTier
    Implements ICalTier

#Region "Disposal"

    ''' <summary>
    ''' The tier holds nothing to release, so this only records that disposal has happened.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    Private disposedValue As Boolean

#End Region

    Private _provOwner As IproviderOwner 'Tier specific provider owner object
    Private _userInterface As ItierUserInterface 'UI
    Private _tierValidator As ItierValidator 'tier specific validator object
    Private _tierName As String = String.Empty 'Tier name
    Private _msg As ITransMessage
    Private _tierInfo As ItierInfo
    Private _validator As Ivalidator
    Private _calibrationParameters As IcalParameters
    Private _bandLimits As IBandLimits

    ''' <summary>
    ''' The owner must set this before GetParameterForConnectedRadio is called.
    ''' </summary>
    Property CalParameters() As IcalParameters Implements IcalParamOwner.CalParameters
        Set(value As IcalParameters)
            Me._calibrationParameters = value
        End Set

        Get
            Return _calibrationParameters

        End Get
    End Property

    Public Property BandLimits() As IBandLimits Implements IcalParamOwner.BandLimits
        Get
            Return _bandLimits
        End Get

        Set(value As IBandLimits)
            _bandLimits = value
        End Set
    End Property

    ''' <summary>
    ''' Picks the table that matches the connected radio's hardware ID and revision. The Dictionary
    ''' indexer throws KeyNotFoundException when parameterName is not in that table.
    ''' </summary>
    Public Function GetParameterForConnectedRadio(tableName As String, parameterName As String) As String
        Dim table = _calibrationParameters.GetTableForConnectedRadio(Me, tableName)
        Return table(parameterName)
    End Function

    ''' <summary>
    ''' Needs _tierValidator and _provOwner, which Initialize creates first.
    ''' </summary>
    Private Function Itier_Activate() As Boolean Implements Itier.Activate

        Dim blnResult As Boolean = False

        Me._tierValidator.Initialize(Me, nothing, Me._validator) 'Initialize validator object
        Me._provOwner.Initialize(Me,nothing) 'Initialize provider owner object


        Return True
    End Function

    Private Property Itier_CurrentTierInfo() As ItierInfo Implements Itier.CurrentTierInfo
        Get
            Return Me._tierInfo
        End Get
        Set(ByVal objTierInfo As ItierInfo)
            Me._tierInfo = objTierInfo
        End Set
    End Property

    Public ReadOnly Property CurrentProvider() As Iprovider Implements Itier.CurrentProvider
        Get
            ' Needs CurrentTierInfo to be set and to have a current version.
            Return Me.Itier_CurrentTierInfo.CurrentVersion.Provider
        End Get
    End Property

    ''' <summary>
    ''' Must run before InitializeAsDelegate, which uses the validator and provider owner objects
    ''' created here.
    ''' </summary>
    Private Function Itier_Initialize(ByVal strTierName As String, _
                                    ByVal objValidator As Ivalidator, _
                                    ByVal objMsg As ITransMessage, _
                                    ByVal objTierRepository As ITierRepository, _
                                    ByVal isDelegate As Boolean, _
                                    ByVal primaryTier As String) As Boolean Implements Itier.Initialize

        Me._tierName = strTierName
        Me._msg = objMsg
        'Create tier specific provider owner object
        Me._provOwner = New clsCalBaseProvOwn
        ' A non-delegate call throws here, before the UI or validator is created.
        If Not isDelegate Then
            Throw New NotSupportedException(NotTranslated.Exception_TierNotSupportedAsPrimary)
        End If
      
        'Set up the UI object for non DSP tiers
        Me._userInterface = New XpaCore.TierUI(objTierRepository.SourceDatPath)
        If Not isDelegate AndAlso Not _userInterface.InitialiseUserInterface(Me) Then Return False

        'Create tier specific validator object
        Me._tierValidator = New clsCalBaseTierValidator
        Me._validator = objValidator

        Return isDelegate OrElse Itier_Activate() 'Perform tier specific processing
    End Function

    Public ReadOnly Property UserInterfaceDatFiles As String() Implements Itier.UserInterfaceDatFiles
        Get
            ' Returns a new array on each call.
            Return New String() {"C9000_UI_U.dat"}
        End Get
    End Property

''' <summary>
''' Wires the validator and provider owner to the primary tier objTier rather than to this tier. The
''' provider owner casts objTier to ICalTier, so any other tier type throws InvalidCastException.
''' </summary>
Private Sub Itier_InitializeAsDelegate(ByVal objTier As Itier, ByVal objValidator As Ivalidator) _
Implements Itier.InitializeAsDelegate

        Me._tierValidator.Initialize(objTier, nothing, objValidator)
        Me._provOwner.Initialize(objTier,nothing)


    End Sub

    ReadOnly Property Itier_Messenger() As ITransMessage Implements Itier.Messenger
        Get
            Return Me._msg
        End Get
    End Property

    ReadOnly Property Itier_progIODefinitions() As clsProgIODefs Implements Itier.ProgIODefinitions
        Get
            ' This tier defines no programming I/O, so callers get Nothing.
            Return Nothing
        End Get
    End Property

    ReadOnly Property Itier_ProviderOwner() As IproviderOwner Implements Itier.ProviderOwner
        Get
            Return Me._provOwner
        End Get
    End Property

    Private Property Itier_TierName() As String Implements Itier.TierName
        Get
            Itier_TierName = Me._tierName
        End Get
        Set(ByVal strTierName As String)
            Me._tierName = strTierName
        End Set
    End Property

    Public Sub PreparePostTransferProcessing(sourceTierInfo As ItierInfo, destTierInfo As ItierInfo)
    End Sub

    Private Function Itier_PostTransferProcessing(ByVal objSrcTier As ItierInfo, ByVal objDestTier As ItierInfo) As Boolean _
    Implements Itier.PostTransferProcessing
        ' Nothing is carried over on transfer, so this always reports success.
        Return True
    End Function

    ReadOnly Property Itier_UserInterface() As ItierUserInterface Implements Itier.UserInterface
        Get
            Return Me._userInterface
        End Get
    End Property

    ReadOnly Property Itier_Validator() As ItierValidator Implements Itier.Validator
        Get
            Return Me._tierValidator
        End Get
    End Property

#Region " ITier Support Functions"
    Public Function GenerateQuickRefCard(ByVal strPath As String, _
                            Optional ByVal lngTierDeviceID As Integer = 0) As Boolean Implements ICalTier.GenerateQuickRefCard

        ' No quick reference card is produced, so this always returns False.
        Return False
    End Function

    Public Function TierByMappingID(ByVal lngDataType As Integer) As Itier _
        Implements ICalTier.TierByMappingID
        'Given a datatype, it returns the tier that contains that datatype

        Dim TierByMappingID_ImpRet As Itier

        TierByMappingID_ImpRet = Nothing
        ' Only data types 800 to 899 map to this tier. Any other value returns Nothing.
        Select Case (lngDataType)
            Case 800 To 899 'GA3 and GA5
                TierByMappingID_ImpRet = Me
        End Select
        Return TierByMappingID_ImpRet
    End Function

#End Region

End Class
