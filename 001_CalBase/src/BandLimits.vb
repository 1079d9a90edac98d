Option Explicit On
Option Strict On

Imports CalibrationParameters
Imports Types
Imports TerminalSupportSoftwareResources
Imports DorteTia.VB6Library
Imports XpaCore

''' <summary>
''' Holds one entry per band code in a fixed order. The combo box position is the index into this
''' order, so the code list repeated in each method below must stay identical and match the combo
''' box.
''' </summary>
Public Class BandLimits
    Implements IBandLimits

    Private _defaultHardwareId As String
    Private m_BandLimits() As ChanBandLimits

    ''' <summary>
    ''' All band tables are looked up under this hardware ID.
    ''' </summary>
    Public Sub New(defaultHardwareId As String)
        _defaultHardwareId = defaultHardwareId
    End Sub

    ''' <summary>
    ''' Must run before any lookup, because m_BandLimits is Nothing until then.
    ''' </summary>
    Public Sub InitBandLimits(ByVal parameters As Types.IcalParameters)


        Dim strBands() As String

        strBands = SplitString("A4|B1|C0|D1|G2|H5|H6|H7|K5|H4|L3|C2|HB", "|")
        ' One slot per band code, indices 0 to 12.
        ReDim m_BandLimits(UBound6(strBands))

        For I As Integer = LBound6(strBands) To UBound6(strBands)
            Me.InitialiseBand(parameters,strBands(I), m_BandLimits(I))

        Next
    End Sub
    
    ''' <summary>
    ''' Index 0 is unused. Each call returns a new array, so callers may change it freely.
    ''' </summary>
    Public Function PSDNormaliser() As Integer()
        Dim iPSDNormaliser(8) As Integer
        iPSDNormaliser(1) = 2500
        iPSDNormaliser(2) = 4000
        iPSDNormaliser(3) = 5000
        iPSDNormaliser(4) = 0
        iPSDNormaliser(5) = 0
        iPSDNormaliser(6) = 0
        iPSDNormaliser(7) = 0
        iPSDNormaliser(8) = 0

        Return iPSDNormaliser
    End Function

    Public Function PSDScaler() As Integer()
        Dim iPSDScaler(8) As Integer
        iPSDScaler(1) = 2500
        iPSDScaler(2) = 4000
        iPSDScaler(3) = 5000
        iPSDScaler(4) = 0
        iPSDScaler(5) = 0
        iPSDScaler(6) = 0
        iPSDScaler(7) = 0
        iPSDScaler(8) = 0

        Return iPSDScaler
    End Function


    Private Sub InitialiseBand(ByVal parameters As Types.IcalParameters, ByVal strBandCode As String, ByRef recBandLimit As ChanBandLimits)

        ' Looks up revision 0 and option "00". For example, a default ID "T9" and band "H5" give
        ' "T9-H500".
        Dim bandLimit As Dictionary(Of String, String) = parameters.GetTable(strBandCode, _defaultHardwareId, 0, "BandLimits", "Default")

        ' A missing table leaves this entry with zero and Nothing fields.
        If bandLimit Is Nothing Then Return

        ' Throws if a key is missing or a numeric value does not convert.
        recBandLimit.BandType = CInt(bandLimit("BandType"))
        recBandLimit.FreqMax = CInt(bandLimit("FreqMax"))
        recBandLimit.FreqMin = CInt(bandLimit("FreqMin"))
        recBandLimit.Display = bandLimit("Display")
        recBandLimit.Code = bandLimit("Code")
        recBandLimit.Divisor = bandLimit("Divisor")

    End Sub


    Public Function GetBandLimitsByBandDesc(ByVal strRadioBandDesc As String) As ChanBandLimits _
    Implements IBandLimits.GetBandLimitsByBandDesc
        Dim i As Integer
        Dim strBands() As String
        strBands = SplitString("A4|B1|C0|D1|G2|H5|H6|H7|K5|H4|L3|C2|HB", "|")

        For i = LBound6(strBands) To UBound6(strBands)
            ' Only the first two characters of the description are compared, and the first
            ' matching code wins.
            If m_BandLimits(i).Code = Left$(strRadioBandDesc, 2) Then

                Return m_BandLimits(i)
            End If
        Next i

        'Band not found
        Throw New ArgumentException(Properties.Resources.cal_TheSelectedBandIsNotSupported)
    End Function

    Public Function GetBandLimitsByFreqRange(ByVal lngMin As Integer, ByVal lngMax As Integer) As ChanBandLimits _
    Implements IBandLimits.GetBandLimitsByFreqRange
        Dim impRetval As ChanBandLimits
        Dim I As Integer
        Dim strBands() As String

        'default to G5/H6 band

        impRetval = m_BandLimits(5)
        strBands = SplitString("A4|B1|C0|D1|G2|H5|H6|H7|K5|H4|L3|C2|HB", "|")

        For I = LBound6(strBands) To UBound6(strBands)
            ' Both limits must match exactly.
            If m_BandLimits(I).FreqMax = lngMax And m_BandLimits(I).FreqMin = lngMin Then

                Return m_BandLimits(I)
            End If
        Next I

        'Band not found
        Return impRetval
    End Function

    Public Function GetBandLimitsByComboBoxPosition(ByVal lngPositionInComboBox As Integer) As ChanBandLimits _
    Implements IBandLimits.GetBandLimitsByComboBoxPosition

        ' There is no range check, so a position outside 0 to 12 throws IndexOutOfRangeException.
        Return m_BandLimits(lngPositionInComboBox)
    End Function

    Public Function GetComboBoxPositionByBandType(ByVal lngBandType As Integer) As Integer _
    Implements IBandLimits.GetComboBoxPositionByBandType
        Dim I As Integer
        Dim strBands() As String


        GetComboBoxPositionByBandType = 5

        strBands = SplitString("A4|B1|C0|D1|G2|H5|H6|H7|K5|H4|L3|C2|HB", "|")

        For I = LBound6(strBands) To UBound6(strBands)
            ' The first entry with a matching band type wins.
            If m_BandLimits(I).BandType = lngBandType Then

                Return I
            End If
        Next I

        'Band not found
        Throw New ArgumentException(Properties.Resources.cal_TheSelectedBandIsNotSupported)
    End Function

End Class
