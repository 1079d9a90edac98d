Friend Class VB6ControlArray
  Inherits System.ComponentModel.Component

  'NOTA: per il Progettazione componenti è richiesto quanto segue
  Private components As System.ComponentModel.IContainer

  <System.Diagnostics.DebuggerNonUserCode()> _
  Public Sub New(ByVal Container As System.ComponentModel.IContainer)
    MyClass.New()
    Container.Add(Me)
  End Sub

  <System.Diagnostics.DebuggerNonUserCode()> _
  Public Sub New()
    MyBase.New()

    'Chiamata richiesta da Progettazione componenti.
    InitializeComponent()

    'Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent
  End Sub

  'Component esegue l'override del metodo Dispose per ripulire l'elenco dei componenti.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'È richiesta da Progettazione componenti.
  'Può essere modificata in Progettazione componenti.
  'Non modificarla mediante l'editor del codice.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
  End Sub

End Class
