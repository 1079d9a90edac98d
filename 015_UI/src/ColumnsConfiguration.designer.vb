Imports System.Windows.Forms
Imports Types

Namespace UI
Partial Public Class ColumnsConfiguration
    Inherits System.Windows.Forms.TableLayoutPanel

End Class
End Namespace
