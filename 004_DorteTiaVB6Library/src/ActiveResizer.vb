''' <summary>
''' Counted from 0, so ssSiblings is 0 and ssAllChildren is 1.
''' </summary>
Public Class ActiveResizer
    Public Enum Constants_ResizeStyle
        ssSiblings
        ssAllChildren
    End Enum
End Class
