Namespace UI
''' <summary>
''' Base class and all controls are declared in the designer-generated partial.
''' </summary>
Class usrctlKeySettingsTriModeMobile

End Class
End Namespace
