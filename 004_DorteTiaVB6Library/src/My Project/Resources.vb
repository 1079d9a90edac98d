Namespace My.Resources

    ''' <summary>
    ''' The resources that the library's code reads.
    ''' </summary>
    Friend Module Resources

        ''' <summary>
        ''' The icon shown while a control is dragged: a blank placeholder.
        ''' </summary>
        Friend ReadOnly Property DefaultDragIcon() As Bitmap
            Get
                Return New Bitmap(32, 32)
            End Get
        End Property

    End Module

End Namespace
