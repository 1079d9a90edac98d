Imports System.Windows.Forms

Namespace UI
Partial Public Class GridFindHelper
End Class
End Namespace
