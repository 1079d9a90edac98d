Imports XPAGrid
Imports System.IO.Path
Imports XpaCore
Imports XpaCore.IniPath

Namespace UI
Partial Class FormToXml
End Class
End Namespace
