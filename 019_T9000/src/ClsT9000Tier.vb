Imports Garteno.XpaPublicInterface
Imports Types
Imports XpaCore


''' <summary>
''' The tier for this radio family. It owns the provider owner, the user interface and the tier
''' validator, and it creates all three in Itier_Initialize.
''' </summary>
Public Class clsT9000Tier
    Implements Itier, IDisposable

    Private mobjProvOwner As IproviderOwner
    Private mobjUserInterface As ItierUserInterface
    Private mobjTierValidator As ItierValidator
    Private mstrTierName As String = String.Empty
    Private mobjMsg As ITransMessage
    Private mobjTierInfo As ItierInfo

    Private mobjValidator As Ivalidator

    Private mobjCurrentProgIO As clsProgIODefs


#Region " Itier Interface "

    Private Function ITier_Activate() As Boolean Implements Itier.Activate
        Dim flgOK As Boolean = False

        ' Activate needs Itier_Initialize to have created these objects first. The provider owner
        ' is set up before the user interface and the validator.
        Call mobjProvOwner.Initialize(Me, Nothing)
        flgOK = mobjUserInterface.InitialiseUserInterface(Me)
        If Not flgOK Then Return False
        Call mobjTierValidator.Initialize(Me, Nothing, mobjValidator)
        Return flgOK
    End Function


    Private ReadOnly Property ITier_CurrentProvider() As Iprovider Implements Itier.CurrentProvider
        Get
            ' mobjTierInfo is only set by Itier_Initialize when the tier is not a delegate, or
            ' later through CurrentTierInfo. Until then this property has no tier info to read
            ' from.
            Return Me.CurrentTierInfo.CurrentVersion.Provider
        End Get
    End Property

    Private Property CurrentTierInfo() As ItierInfo Implements Itier.CurrentTierInfo
        Get
            Return mobjTierInfo
        End Get
        Set(ByVal value As ItierInfo)
            mobjTierInfo = value
        End Set
    End Property

    Private Function Itier_Initialize(ByVal tierName As String,
                              ByVal validator As Ivalidator,
                              ByVal messenger As ITransMessage,
                              ByVal tierRepository As ITierRepository,
                              ByVal isDelegate As Boolean,
                              ByVal primaryTier As String) As Boolean Implements Itier.Initialize

        mstrTierName = tierName
        mobjMsg = messenger

        'Initialise all the Band limit objects
        InitBandLimits()

        'Instantiate any tier classes
        mobjProvOwner = New clsT9000ProvOwn

        ' If the providers cannot be read, this returns False before the user interface, validator
        ' and IO definitions are created.
        If Not isDelegate Then
            'Read the data for all providers into a memory blob
            If Not tierRepository.ReadProviders() Then Return False

            mobjTierInfo = tierRepository.TierInfo(mstrTierName)

        End If

        ' The user interface is created for both primary and delegate tiers. Only a primary tier
        ' initialises it, through Activate below.
        mobjUserInterface = New TierUI(tierRepository.SourceDatPath)

        mobjTierValidator = New cT9000TierValidator

        mobjCurrentProgIO = New clsProgIODefs

        mobjValidator = validator

        ' OrElse short-circuits, so a delegate returns True without Activate. A delegate is wired
        ' up later through InitializeAsDelegate.
        Return isDelegate OrElse ITier_Activate()
    End Function

    Private ReadOnly Property UserInterfaceDatFiles As String() Implements Itier.UserInterfaceDatFiles
        Get
            Return {"T9000_UI_U.dat"}
        End Get
    End Property

    Private Sub Itier_InitializeAsDelegate(ByVal objTier As Itier, ByVal objValidator As Ivalidator) Implements Itier.InitializeAsDelegate
        ' This points the provider owner and the validator at the other tier. It depends on
        ' Itier_Initialize having already created both objects.
        mobjProvOwner.Initialize(objTier, Nothing)
        mobjTierValidator.Initialize(objTier, Nothing, objValidator)
    End Sub


    Private ReadOnly Property Messenger() As ITransMessage Implements Itier.Messenger
        Get
            Return mobjMsg
        End Get
    End Property

    Private ReadOnly Property ITier_ProgIODefinitions() As clsProgIODefs _
            Implements Itier.ProgIODefinitions
        Get
            Return mobjCurrentProgIO
        End Get
    End Property


    Private ReadOnly Property ITier_ProviderOwner() As IproviderOwner Implements Itier.ProviderOwner
        Get
            Return mobjProvOwner
        End Get
    End Property


    Public Sub PreparePostTransferProcessing(sourceTierInfo As ItierInfo, destTierInfo As ItierInfo) Implements Itier.PreparePostTransferProcessing
        ' This method is kept for backward compatibility
    End Sub

    Private Function ITier_PostTransferProcessing(ByVal objSrcTier As ItierInfo, ByVal objDestTier As ItierInfo) As Boolean Implements Itier.PostTransferProcessing
        Return True
    End Function

    Private ReadOnly Property ITier_UserInterface() As ItierUserInterface Implements Itier.UserInterface
        Get
            Return mobjUserInterface
        End Get
    End Property

    Private ReadOnly Property ITier_Validator() As ItierValidator Implements Itier.Validator
        Get
            Return mobjTierValidator
        End Get
    End Property

    Private Property ITier_TierName() As String Implements Itier.TierName
        Get
            Return mstrTierName
        End Get
        Set(ByVal Value As String)
            mstrTierName = Value
        End Set
    End Property


    Public Function GenerateQuickRefCard(ByVal strPath As String, Optional ByVal lngTierDeviceID As Integer = 0) As Boolean Implements Itier.GenerateQuickRefCard
        Return False
    End Function

    Public Function TierByMappingID(lngDataType As Integer) As Itier Implements Itier.TierByMappingID
        Dim objTier As Itier = Nothing

        Select Case lngDataType
            ' Only data types 500 to 599 map to this tier. Any other value returns Nothing.
            Case 500 To 599
                Return Me
        End Select
        Return objTier
    End Function

    '*****************************************************************************
    '* End Itier Interface
    '*****************************************************************************

#End Region

#Region "IDisposable Implementation"

    Private disposedValue As Boolean        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' disposedValue keeps DisposeBandLimits from running more than once.
        If Not Me.disposedValue Then
            If disposing Then
                DisposeBandLimits()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
