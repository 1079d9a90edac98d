''' <summary>
''' Specifications user control for the Tri-Mode radio series 
''' </summary>
''' <remarks></remarks>

Namespace UI
''' <summary>
''' All fields and layout come from the designer partial; this half adds no behavior.
''' </summary>
Friend Class usrctlSpecificationsTriMode
    Inherits XPAUserControlBase

End Class
End Namespace
