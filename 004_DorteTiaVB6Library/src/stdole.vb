Option Strict Off
Option Explicit On

Imports DorteTia.VB6Library.stdole

Public Class stdole

    ''' <summary>
    ''' Values skip 3; Color is 4, not the next number.
    ''' </summary>
    Public Enum LoadPictureConstants
        [Default] = 0
        Monochrome = 1
        VgaColor = 2
        Color = 4
    End Enum

    Public Enum OLE_TRISTATE
        Unchecked = 0
        Checked = 1
    End Enum

End Class
