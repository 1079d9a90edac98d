Option Explicit On
Friend Module modProjectConstants

    ''' <summary>
    ''' Band codes are separated by "|". A new band is appended as "|" followed by its code.
    ''' </summary>
    Public Const gcstrBandList As String = "A4|B1|C0|D1|G2|H5|H6|H7|K5|H4|L3|C2|HB" ' added HB band - 3/2/2014
End Module
