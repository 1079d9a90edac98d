Friend Module modTierSupport

  Private _localTier As clsLocalTierSupport
  ''' <summary>
  ''' This instance (Singleton): 
  ''' 1) will be only instance of object to exist
  ''' 2) Is NOT the only means of access (per DCG guidelines)
  ''' 3) Will be 'Nothing' until the object is called (created as needed)
  ''' 4) Should be 'Nothing-ed' out when the library is disposed of/finished.
  '''    NOTE - this is a multi-dll object, so clean up needs to be managed
  '''           manually. (Each dll exists with a 'Singleton'.)
  ''' </summary>
  Public ReadOnly Property gobjLocalTier As clsLocalTierSupport
    Get
      ' The instance is created on first read, so a read after ResetLocalTierSupport builds a new
      ' one instead of returning Nothing.
      If _localTier Is Nothing Then
        _localTier = New clsLocalTierSupport
      End If

      Return _localTier

    End Get
  End Property

  ''' <summary>
  ''' Releases references held to the Singleton
  ''' </summary>
  Friend Sub ResetLocalTierSupport()

    ' Only this module's reference is dropped. References already handed out still point at the
    ' old instance.
    _localTier = Nothing

  End Sub


End Module
