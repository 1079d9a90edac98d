''' <summary>
''' Each support object is created once here. The properties return that same instance every time,
''' so clamp power state such as the current slider and the receive flag persists between calls made
''' through ClampPower.
''' </summary>
Friend Class clsLocalTierSupport
  Private _receiver As clsCalReceiver
  Private _clampPower As clsClampPower
  Private _powerControl As clsPowerControl
  Private _rampProfiles As clsRampProfiles
  Private _tcxoCalibration As clsTCXOCalibration
  Private _adc As clsCalADC
  Private _finalBias As clsCalFinalBias
  Private _txDriverBiasLimit As clsTxDriverBiasLimit

  Public Sub New()
    _receiver = New clsCalReceiver()
    _clampPower = New clsClampPower()
    _powerControl = New clsPowerControl()
    _rampProfiles = New clsRampProfiles()
    _tcxoCalibration = New clsTCXOCalibration()
    _adc = New clsCalADC()
    _finalBias = New clsCalFinalBias()
    _txDriverBiasLimit = New clsTxDriverBiasLimit()
  End Sub

#Region "Access to support classes"

  Public ReadOnly Property ReceiverCalibration() As clsCalReceiver
    Get
      Return _receiver
    End Get
  End Property

  Public ReadOnly Property ClampPower() As clsClampPower
    Get
      Return _clampPower
    End Get
  End Property

  Public ReadOnly Property PowerControl() As clsPowerControl
    Get
      Return _powerControl
    End Get
  End Property

  Public ReadOnly Property RampProfiles() As clsRampProfiles
    Get
      Return _rampProfiles
    End Get
  End Property

  Public ReadOnly Property TCXOCalibration() As clsTCXOCalibration
    Get
      Return _tcxoCalibration
    End Get
  End Property

  Public ReadOnly Property ADCCalibration() As clsCalADC
    Get
      Return _adc
    End Get
  End Property

  Public ReadOnly Property CalFinalBias() As clsCalFinalBias
    Get
      Return _finalBias
    End Get
  End Property

  Public ReadOnly Property TxDriverBiasLimit() As clsTxDriverBiasLimit
    Get
      Return _txDriverBiasLimit
    End Get
  End Property

#End Region

End Class
