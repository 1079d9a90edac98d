Module modProjectConstants
    ''' <summary>
    ''' Pipe-delimited list of thirteen band codes, not in alphabetical order.
    ''' </summary>
    Public Const gcstrBandList As String = "A4|B1|C0|D1|G2|H5|H6|H7|K5|H4|L3|C2|HB"

End Module
