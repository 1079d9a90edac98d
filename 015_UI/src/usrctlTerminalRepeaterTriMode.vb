Option Explicit On
Option Strict On

Namespace UI
''' <summary>
''' Behaviour comes from XPAUserControlBase and the designer-generated controls.
''' </summary>
Friend Class usrctlTerminalRepeaterTriMode
End Class
End Namespace
