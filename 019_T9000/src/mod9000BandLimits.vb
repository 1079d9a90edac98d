Option Strict On
Option Explicit On

Imports DorteTia.VB6Library.VB6Methods

Public Structure ChanBandLimits

    Dim BandType As XpaCore.pcapps_radiobands_t
    ''' <summary>
    ''' Hertz in an Integer. The highest value in the table, 941,000,000, is below the Int32 limit
    ''' of 2,147,483,647.
    ''' </summary>
    Dim FreqMax      As Integer      ' freq in Hertz
    Dim FreqMin      As Integer      ' freq in Hertz
    Dim Display      As String
    ''' <summary>
    ''' Pipe-separated list, the same "6250|5000|3125|2500" for every band.
    ''' </summary>
    Dim Divisor      As String       'Frequency divisor options for the band
    ''' <summary>
    ''' Used as a step in MHz by IsBirdieChannel9000, unlike the Hertz fields above.
    ''' </summary>
    Dim BaseProcessFreqA As Double
    Dim BaseProcessFreqB As Double
    'This is based off of BaseProcessFreqB minimum is the best case

    Dim lngRxNumberSubBands As Integer
    Dim RxSubBands() As ChanSubBands
    ''' <summary>
    ''' Count of entries in TxSubBands. It is kept by hand like the receive count.
    ''' </summary>
    Dim lngTxNumberSubBands As Integer
    Dim TxSubBands() As ChanSubBands

    ''' <summary>
    ''' Assigning Me copies the value fields, but the two arrays would still be shared. ToArray
    ''' gives the copy its own arrays, so replacing sub-band elements on a returned copy does not
    ''' alter the shared table. Both arrays must be non-empty references for ToArray.
    ''' </summary>
    Public Function Clone() As ChanBandLimits
        Clone = Me
        Clone.RxSubBands = Me.RxSubBands.ToArray()
        Clone.TxSubBands = Me.TxSubBands.ToArray()
    End Function
End Structure
Public Module mod9000BandLimits
    Public Const cA4_DESC As String = "A4 (66-88 MHz)"
    Public Const cB1_DESC As String = "B1 (136-174 MHz)"
    Public Const cC0_DESC As String = "C0 (174-225 MHz)"
    Public Const cC2_DESC As String = "C2 (193-225 MHz)"
    Public Const cD1_DESC As String = "D1 (216-266 MHz)"
    Public Const cG2_DESC As String = "G2 (350-400 MHz)"
    Public Const cH4_DESC As String = "H4 (380-420 MHz)"
    Public Const cH5_DESC As String = "H5 (400-470 MHz)"
    Public Const cH6_DESC As String = "H6 (450-530 MHz)"
    Public Const cH7_DESC As String = "H7 (450-520 MHz)"
    Public Const cHB_DESC As String = "HB (380-470 MHz)"
    Public Const cK5_DESC As String = "K5 (762-870 MHz)"
    Public Const cL3_DESC As String = "L3 (896-941 MHz)"


    ''' <summary>
    ''' Must match the number of entries InitBandLimits fills, because the lookup scans indexes 0 to
    ''' cNumBands - 1.
    ''' </summary>
    Public Const cNumBands As Integer = 13

    Private m_BandLimits() As ChanBandLimits

    ''' <summary>
    ''' Lazily builds the table on first access. Callers get the live array, not a copy.
    ''' </summary>
    Private Function GetBandLimits() As ChanBandLimits()

        If m_BandLimits Is Nothing Then
            InitBandLimits()
        End If

        GetBandLimits = m_BandLimits

    End Function

    ''' <summary>
    ''' Returns a copy of the first entry whose BandType matches, so callers can change the result
    ''' without touching the table. Builds the table on first use.
    ''' </summary>
    Public Function GetBandLimitsByBandEnum(ByVal lngEnum As Integer) As ChanBandLimits
        'Description : Gets the Channel Bank Limits of a specific band type.
        'Parameters : Band type
        'Returns    : ChanBandLimits
        'Exceptions : error if invalid band

        Dim i As Integer
        Dim Limits() As ChanBandLimits = GetBandLimits()

        For i = 0 To cNumBands - 1
            If Limits(i).BandType = lngEnum Then
                GetBandLimitsByBandEnum = Limits(i).Clone()
                Exit Function
            End If
        Next i

        ' Reached only when no entry matches. There is no default band.
        Throw New ArgumentException(TerminalSupportSoftwareResources.Properties.Resources.cal_TheSelectedBandIsNotSupported)

    End Function
    ''' <summary>
    ''' Only the B1 entry (index 1) is changed, and any tier other than "TP9000" gets 0.048. The
    ''' table is indexed directly, so it must already be built. Clones taken earlier keep the old
    ''' value. InitBandLimits or DisposeBandLimits puts 0.048 back, so the tier must be applied
    ''' again afterwards.
    ''' </summary>
    Public Sub UpdateBandLimits(ByVal strTierName As String)
        If strTierName = "TP9000" Then
            m_BandLimits(1).BaseProcessFreqB = 0.256
        Else
            m_BandLimits(1).BaseProcessFreqB = 0.048
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds all 13 entries from scratch, discarding any tier change made by UpdateBandLimits.
    ''' Entries are not in frequency order. Index 1 must stay B1 because UpdateBandLimits writes it
    ''' by position. For each entry, lngRxNumberSubBands and lngTxNumberSubBands must equal the
    ''' length of the array allocated just above them.
    ''' </summary>
    Public Sub InitBandLimits()
        'Description :This is a work in progress as there are subband minimum and maximum tolerances.
        '         When these are designated as either of the below , then term minimum or maximum
        '         is used to designate in which direction the exception band tolerance is directed.
        '         <Maximum MinES> or <Maximum MaxES> --> sets the minimum and maximum bank limit for this
        '       specific subband.
        'Parameters : none
        'Returns    : none
        'Exceptions : none

        ReDim m_BandLimits(cNumBands - 1)

        m_BandLimits(0).BandType = XpaCore.pcapps_radiobands_t.PCAPPS_A4
        m_BandLimits(0).FreqMax = 88000000
        m_BandLimits(0).FreqMin = 66000000
        m_BandLimits(0).Display = cA4_DESC
        m_BandLimits(0).Divisor = "6250|5000|3125|2500"
        m_BandLimits(0).BaseProcessFreqA = 0.256
        m_BandLimits(0).BaseProcessFreqB = 0.256

        'Sub band rx
        ReDim m_BandLimits(0).RxSubBands(0)
        m_BandLimits(0).lngRxNumberSubBands = 1
        ' Sub-band limits and tolerances are Doubles in Hertz, the same unit as FreqMin and
        ' FreqMax. A4 is the only band here with 5 MHz tolerances on both sides.
        m_BandLimits(0).RxSubBands(0).SubBandMinFreq = 66000000#
        m_BandLimits(0).RxSubBands(0).SubBandMaxFreq = 88000000#
        m_BandLimits(0).RxSubBands(0).SubBandMinTolerance = 5000000#
        m_BandLimits(0).RxSubBands(0).SubBandMaxTolerance = 5000000#

        'Sub band tx
        ReDim m_BandLimits(0).TxSubBands(0)
        m_BandLimits(0).lngTxNumberSubBands = 1
        m_BandLimits(0).TxSubBands(0).SubBandMinFreq = 66000000#
        m_BandLimits(0).TxSubBands(0).SubBandMaxFreq = 88000000#
        m_BandLimits(0).TxSubBands(0).SubBandMinTolerance = 5000000#
        m_BandLimits(0).TxSubBands(0).SubBandMaxTolerance = 5000000#

        m_BandLimits(1).BandType = XpaCore.pcapps_radiobands_t.PCAPPS_B1
        m_BandLimits(1).FreqMax = 174000000
        m_BandLimits(1).FreqMin = 136000000
        m_BandLimits(1).Display = cB1_DESC
        m_BandLimits(1).Divisor = "6250|5000|3125|2500"
        m_BandLimits(1).BaseProcessFreqA = 0.256
        ' Default for B1; UpdateBandLimits may later set 0.256 or 0.048 depending on tier.
        m_BandLimits(1).BaseProcessFreqB = 0.048


        'Sub band rx
        ReDim m_BandLimits(1).RxSubBands(0)
        m_BandLimits(1).lngRxNumberSubBands = 1
        m_BandLimits(1).RxSubBands(0).SubBandMinFreq = 136000000#
        m_BandLimits(1).RxSubBands(0).SubBandMaxFreq = 174000000#
        m_BandLimits(1).RxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(1).RxSubBands(0).SubBandMaxTolerance = 10000000#

        'Sub band tx
        ReDim m_BandLimits(1).TxSubBands(0)
        m_BandLimits(1).lngTxNumberSubBands = 1
        m_BandLimits(1).TxSubBands(0).SubBandMinFreq = 136000000#
        m_BandLimits(1).TxSubBands(0).SubBandMaxFreq = 174000000#
        m_BandLimits(1).TxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(1).TxSubBands(0).SubBandMaxTolerance = 10000000#

        m_BandLimits(2).BandType = XpaCore.pcapps_radiobands_t.PCAPPS_C0
        m_BandLimits(2).FreqMax = 225000000
        m_BandLimits(2).FreqMin = 174000000
        m_BandLimits(2).Display = cC0_DESC
        m_BandLimits(2).Divisor = "6250|5000|3125|2500"
        m_BandLimits(2).BaseProcessFreqA = 0.256
        m_BandLimits(2).BaseProcessFreqB = 0.256

        'Sub band rx
        ReDim m_BandLimits(2).RxSubBands(0)
        m_BandLimits(2).lngRxNumberSubBands = 1
        m_BandLimits(2).RxSubBands(0).SubBandMinFreq = 174000000#
        m_BandLimits(2).RxSubBands(0).SubBandMaxFreq = 225000000#
        m_BandLimits(2).RxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(2).RxSubBands(0).SubBandMaxTolerance = 10000000#

        'Sub band tx
        ReDim m_BandLimits(2).TxSubBands(0)
        m_BandLimits(2).lngTxNumberSubBands = 1
        m_BandLimits(2).TxSubBands(0).SubBandMinFreq = 174000000#
        m_BandLimits(2).TxSubBands(0).SubBandMaxFreq = 225000000#
        m_BandLimits(2).TxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(2).TxSubBands(0).SubBandMaxTolerance = 10000000#

        m_BandLimits(3).BandType = XpaCore.pcapps_radiobands_t.PCAPPS_D1
        m_BandLimits(3).FreqMax = 266000000
        m_BandLimits(3).FreqMin = 216000000
        m_BandLimits(3).Display = cD1_DESC
        m_BandLimits(3).Divisor = "6250|5000|3125|2500"
        m_BandLimits(3).BaseProcessFreqA = 0.256
        m_BandLimits(3).BaseProcessFreqB = 0.256

        'Sub band rx
        ReDim m_BandLimits(3).RxSubBands(0)
        m_BandLimits(3).lngRxNumberSubBands = 1
        m_BandLimits(3).RxSubBands(0).SubBandMinFreq = 216000000#
        m_BandLimits(3).RxSubBands(0).SubBandMaxFreq = 266000000#
        m_BandLimits(3).RxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(3).RxSubBands(0).SubBandMaxTolerance = 10000000#

        'Sub band tx
        ReDim m_BandLimits(3).TxSubBands(0)
        m_BandLimits(3).lngTxNumberSubBands = 1
        m_BandLimits(3).TxSubBands(0).SubBandMinFreq = 216000000#
        m_BandLimits(3).TxSubBands(0).SubBandMaxFreq = 266000000#
        m_BandLimits(3).TxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(3).TxSubBands(0).SubBandMaxTolerance = 10000000#

        m_BandLimits(4).BandType = XpaCore.pcapps_radiobands_t.PCAPPS_G2
        m_BandLimits(4).FreqMax = 400000000
        m_BandLimits(4).FreqMin = 350000000
        m_BandLimits(4).Display = cG2_DESC
        m_BandLimits(4).Divisor = "6250|5000|3125|2500"
        m_BandLimits(4).BaseProcessFreqA = 0.256
        m_BandLimits(4).BaseProcessFreqB = 0.256

        'Sub band rx
        ReDim m_BandLimits(4).RxSubBands(0)
        m_BandLimits(4).lngRxNumberSubBands = 1
        m_BandLimits(4).RxSubBands(0).SubBandMinFreq = 350000000#
        m_BandLimits(4).RxSubBands(0).SubBandMaxFreq = 400000000#
        m_BandLimits(4).RxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(4).RxSubBands(0).SubBandMaxTolerance = 10000000#

        'Sub band tx
        ReDim m_BandLimits(4).TxSubBands(0)
        m_BandLimits(4).lngTxNumberSubBands = 1
        m_BandLimits(4).TxSubBands(0).SubBandMinFreq = 350000000#
        m_BandLimits(4).TxSubBands(0).SubBandMaxFreq = 400000000#
        m_BandLimits(4).TxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(4).TxSubBands(0).SubBandMaxTolerance = 10000000#

        m_BandLimits(5).BandType = XpaCore.pcapps_radiobands_t.PCAPPS_H5
        m_BandLimits(5).FreqMax = 470000000
        m_BandLimits(5).FreqMin = 400000000
        m_BandLimits(5).Display = cH5_DESC
        m_BandLimits(5).Divisor = "6250|5000|3125|2500"
        m_BandLimits(5).BaseProcessFreqA = 0.256
        m_BandLimits(5).BaseProcessFreqB = 0.256

        'Sub band rx
        ReDim m_BandLimits(5).RxSubBands(0)
        m_BandLimits(5).lngRxNumberSubBands = 1
        m_BandLimits(5).RxSubBands(0).SubBandMinFreq = 400000000#
        m_BandLimits(5).RxSubBands(0).SubBandMaxFreq = 470000000#
        m_BandLimits(5).RxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(5).RxSubBands(0).SubBandMaxTolerance = 10000000#

        'Sub band tx
        ReDim m_BandLimits(5).TxSubBands(0)
        m_BandLimits(5).lngTxNumberSubBands = 1
        m_BandLimits(5).TxSubBands(0).SubBandMinFreq = 400000000#
        m_BandLimits(5).TxSubBands(0).SubBandMaxFreq = 470000000#
        m_BandLimits(5).TxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(5).TxSubBands(0).SubBandMaxTolerance = 10000000#

        m_BandLimits(6).BandType = XpaCore.pcapps_radiobands_t.PCAPPS_H6
        m_BandLimits(6).FreqMax = 530000000
        m_BandLimits(6).FreqMin = 450000000
        m_BandLimits(6).Display = cH6_DESC
        m_BandLimits(6).Divisor = "6250|5000|3125|2500"
        m_BandLimits(6).BaseProcessFreqA = 0.256
        m_BandLimits(6).BaseProcessFreqB = 0.256

        'Sub band rx
        ReDim m_BandLimits(6).RxSubBands(0)
        m_BandLimits(6).lngRxNumberSubBands = 1
        m_BandLimits(6).RxSubBands(0).SubBandMinFreq = 450000000#
        m_BandLimits(6).RxSubBands(0).SubBandMaxFreq = 530000000#
        m_BandLimits(6).RxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(6).RxSubBands(0).SubBandMaxTolerance = 10000000#

        'Sub band tx
        ReDim m_BandLimits(6).TxSubBands(0)
        m_BandLimits(6).lngTxNumberSubBands = 1
        m_BandLimits(6).TxSubBands(0).SubBandMinFreq = 450000000#
        m_BandLimits(6).TxSubBands(0).SubBandMaxFreq = 530000000#
        m_BandLimits(6).TxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(6).TxSubBands(0).SubBandMaxTolerance = 10000000#


        m_BandLimits(7).BandType = XpaCore.pcapps_radiobands_t.PCAPPS_H7
        m_BandLimits(7).FreqMax = 520000000
        m_BandLimits(7).FreqMin = 450000000
        m_BandLimits(7).Display = cH7_DESC
        m_BandLimits(7).Divisor = "6250|5000|3125|2500"
        m_BandLimits(7).BaseProcessFreqA = 0.256
        m_BandLimits(7).BaseProcessFreqB = 0.256

        'Sub band rx
        ReDim m_BandLimits(7).RxSubBands(0)
        m_BandLimits(7).lngRxNumberSubBands = 1
        m_BandLimits(7).RxSubBands(0).SubBandMinFreq = 450000000#
        m_BandLimits(7).RxSubBands(0).SubBandMaxFreq = 520000000#
        m_BandLimits(7).RxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(7).RxSubBands(0).SubBandMaxTolerance = 10000000#

        'Sub band tx
        ReDim m_BandLimits(7).TxSubBands(0)
        m_BandLimits(7).lngTxNumberSubBands = 1
        m_BandLimits(7).TxSubBands(0).SubBandMinFreq = 450000000#
        m_BandLimits(7).TxSubBands(0).SubBandMaxFreq = 520000000#
        m_BandLimits(7).TxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(7).TxSubBands(0).SubBandMaxTolerance = 10000000#

        m_BandLimits(8).BandType = XpaCore.pcapps_radiobands_t.PCAPPS_K5
        m_BandLimits(8).FreqMax = 870000000
        m_BandLimits(8).FreqMin = 762000000
        m_BandLimits(8).Display = cK5_DESC
        'Old values of J = 0.01 K = 0.0025
        m_BandLimits(8).Divisor = "6250|5000|3125|2500"
        m_BandLimits(8).BaseProcessFreqA = 0.256
        m_BandLimits(8).BaseProcessFreqB = 0.256

        'Sub band rx
        ReDim m_BandLimits(8).RxSubBands(1)
        ' K5 receive covers two separate ranges with a gap from 776 to 850 MHz. Each sub-band's 5
        ' MHz tolerance sits on the edge facing that gap, and 10 MHz on its outer edge.
        m_BandLimits(8).lngRxNumberSubBands = 2
        m_BandLimits(8).RxSubBands(0).SubBandMinFreq = 762000000#
        m_BandLimits(8).RxSubBands(0).SubBandMaxFreq = 776000000#
        m_BandLimits(8).RxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(8).RxSubBands(0).SubBandMaxTolerance = 5000000#

        m_BandLimits(8).RxSubBands(1).SubBandMinFreq = 850000000#
        m_BandLimits(8).RxSubBands(1).SubBandMaxFreq = 870000000#
        m_BandLimits(8).RxSubBands(1).SubBandMinTolerance = 5000000#
        m_BandLimits(8).RxSubBands(1).SubBandMaxTolerance = 10000000#


        'Sub band tx
        ReDim m_BandLimits(8).TxSubBands(2)
        ' K5 transmit has three sub-bands, adding 792 to 825 MHz, which is absent from receive.
        m_BandLimits(8).lngTxNumberSubBands = 3
        m_BandLimits(8).TxSubBands(0).SubBandMinFreq = 762000000#
        m_BandLimits(8).TxSubBands(0).SubBandMaxFreq = 776000000#
        m_BandLimits(8).TxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(8).TxSubBands(0).SubBandMaxTolerance = 10000000#

        m_BandLimits(8).TxSubBands(1).SubBandMinFreq = 792000000#
        m_BandLimits(8).TxSubBands(1).SubBandMaxFreq = 825000000#
        m_BandLimits(8).TxSubBands(1).SubBandMinTolerance = 10000000#
        m_BandLimits(8).TxSubBands(1).SubBandMaxTolerance = 10000000#

        m_BandLimits(8).TxSubBands(2).SubBandMinFreq = 850000000#
        m_BandLimits(8).TxSubBands(2).SubBandMaxFreq = 870000000#
        m_BandLimits(8).TxSubBands(2).SubBandMinTolerance = 10000000#
        m_BandLimits(8).TxSubBands(2).SubBandMaxTolerance = 10000000#


        m_BandLimits(9).BandType = XpaCore.pcapps_radiobands_t.PCAPPS_H4
        m_BandLimits(9).FreqMax = 420000000
        m_BandLimits(9).FreqMin = 380000000
        m_BandLimits(9).Display = cH4_DESC
        m_BandLimits(9).Divisor = "6250|5000|3125|2500"
        m_BandLimits(9).BaseProcessFreqA = 0.256
        m_BandLimits(9).BaseProcessFreqB = 0.256

        'Sub band rx
        ReDim m_BandLimits(9).RxSubBands(0)
        m_BandLimits(9).lngRxNumberSubBands = 1
        m_BandLimits(9).RxSubBands(0).SubBandMinFreq = 380000000#
        m_BandLimits(9).RxSubBands(0).SubBandMaxFreq = 420000000#
        m_BandLimits(9).RxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(9).RxSubBands(0).SubBandMaxTolerance = 10000000#

        'Sub band tx
        ReDim m_BandLimits(9).TxSubBands(0)
        m_BandLimits(9).lngTxNumberSubBands = 1
        m_BandLimits(9).TxSubBands(0).SubBandMinFreq = 380000000#
        m_BandLimits(9).TxSubBands(0).SubBandMaxFreq = 420000000#
        m_BandLimits(9).TxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(9).TxSubBands(0).SubBandMaxTolerance = 10000000#


        m_BandLimits(10).BandType = XpaCore.pcapps_radiobands_t.PCAPPS_L3
        m_BandLimits(10).FreqMax = 941000000
        m_BandLimits(10).FreqMin = 896000000
        m_BandLimits(10).Display = cL3_DESC
        m_BandLimits(10).Divisor = "6250|5000|3125|2500"
        m_BandLimits(10).BaseProcessFreqA = 0.256
        m_BandLimits(10).BaseProcessFreqB = 0.256

        'Sub band rx
        ReDim m_BandLimits(10).RxSubBands(0)
        m_BandLimits(10).lngRxNumberSubBands = 1
        ' L3 receive covers only 935 to 941 MHz, narrower than the 896 to 941 MHz band and its
        ' transmit range. L3 tolerances are 1 MHz.
        m_BandLimits(10).RxSubBands(0).SubBandMinFreq = 935000000#
        m_BandLimits(10).RxSubBands(0).SubBandMaxFreq = 941000000#
        m_BandLimits(10).RxSubBands(0).SubBandMinTolerance = 1000000#
        m_BandLimits(10).RxSubBands(0).SubBandMaxTolerance = 1000000#

        'Sub band tx
        ReDim m_BandLimits(10).TxSubBands(0)
        m_BandLimits(10).lngTxNumberSubBands = 1
        m_BandLimits(10).TxSubBands(0).SubBandMinFreq = 896000000#
        m_BandLimits(10).TxSubBands(0).SubBandMaxFreq = 941000000#
        m_BandLimits(10).TxSubBands(0).SubBandMinTolerance = 1000000#
        m_BandLimits(10).TxSubBands(0).SubBandMaxTolerance = 1000000#

        m_BandLimits(11).BandType = XpaCore.pcapps_radiobands_t.PCAPPS_C2
        m_BandLimits(11).FreqMax = 225000000
        m_BandLimits(11).FreqMin = 193000000
        m_BandLimits(11).Display = cC2_DESC
        m_BandLimits(11).Divisor = "6250|5000|3125|2500"
        m_BandLimits(11).BaseProcessFreqA = 0.256
        ' C2 and B1 (before a tier update) are the only bands where BaseProcessFreqB differs from
        ' BaseProcessFreqA.
        m_BandLimits(11).BaseProcessFreqB = 0.048

        'Sub band rx
        ReDim m_BandLimits(11).RxSubBands(0)
        m_BandLimits(11).lngRxNumberSubBands = 1
        m_BandLimits(11).RxSubBands(0).SubBandMinFreq = 193000000#
        m_BandLimits(11).RxSubBands(0).SubBandMaxFreq = 225000000#
        m_BandLimits(11).RxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(11).RxSubBands(0).SubBandMaxTolerance = 10000000#

        'Sub band tx
        ReDim m_BandLimits(11).TxSubBands(0)
        m_BandLimits(11).lngTxNumberSubBands = 1
        m_BandLimits(11).TxSubBands(0).SubBandMinFreq = 193000000#
        m_BandLimits(11).TxSubBands(0).SubBandMaxFreq = 225000000#
        m_BandLimits(11).TxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(11).TxSubBands(0).SubBandMaxTolerance = 10000000#

        m_BandLimits(12).BandType = XpaCore.pcapps_radiobands_t.PCAPPS_HB
        m_BandLimits(12).FreqMax = 470000000
        m_BandLimits(12).FreqMin = 380000000
        m_BandLimits(12).Display = cHB_DESC
        m_BandLimits(12).Divisor = "6250|5000|3125|2500"
        m_BandLimits(12).BaseProcessFreqA = 0.256
        m_BandLimits(12).BaseProcessFreqB = 0.256

        'Sub band rx
        ReDim m_BandLimits(12).RxSubBands(0)
        m_BandLimits(12).lngRxNumberSubBands = 1
        m_BandLimits(12).RxSubBands(0).SubBandMinFreq = 380000000#
        m_BandLimits(12).RxSubBands(0).SubBandMaxFreq = 470000000#
        m_BandLimits(12).RxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(12).RxSubBands(0).SubBandMaxTolerance = 10000000#

        'Sub band tx
        ReDim m_BandLimits(12).TxSubBands(0)
        m_BandLimits(12).lngTxNumberSubBands = 1
        m_BandLimits(12).TxSubBands(0).SubBandMinFreq = 380000000#
        m_BandLimits(12).TxSubBands(0).SubBandMaxFreq = 470000000#
        m_BandLimits(12).TxSubBands(0).SubBandMinTolerance = 10000000#
        m_BandLimits(12).TxSubBands(0).SubBandMaxTolerance = 10000000#

    End Sub

    ''' <summary>
    ''' Flags a receive frequency lying within 75 ppm of a whole multiple of either BaseProcessFreqA
    ''' or BaseProcessFreqB, both taken in MHz like rxFreqInMHz. Example: 150.010 MHz with 0.256
    ''' gives 586 * 0.256 = 150.016, an offset of 0.006 / 150.010 * 1e6 = 40 ppm, so it is flagged.
    ''' At 150 MHz the 75 ppm window is 11.25 kHz either side of each multiple. An unsupported band
    ''' throws ArgumentException from the lookup.
    ''' </summary>
    Public Function IsBirdieChannel9000(ByVal rxFreqInMHz As Double, ByVal band As Integer) As Boolean

        Dim strBaseFreqLoop1 As Double
        Dim strBaseFreqLoop2 As Double
        Dim strBaseFreqCalcLoop1 As Double
        Dim strBaseFreqCalcLoop2 As Double
        Dim strBaseFreqDiff1 As Double
        Dim strBaseFreqDiff2 As Double
        Dim objBandLimits As ChanBandLimits

        IsBirdieChannel9000 = False

        ' A zero frequency returns False before the band lookup, so an unknown band does not throw
        ' for it and the ppm division never divides by zero.
        If rxFreqInMHz = 0 Then Exit Function

        objBandLimits = GetBandLimitsByBandEnum(band).Clone()

        strBaseFreqLoop1 = objBandLimits.BaseProcessFreqA
        strBaseFreqLoop2 = objBandLimits.BaseProcessFreqB

        'We only need to calculate the "Round" function once.

        strBaseFreqCalcLoop1 = strBaseFreqLoop1 * modCommonGlobals.Round(rxFreqInMHz / strBaseFreqLoop1, 0)

        ' Offset in parts per million relative to the receive frequency, so the same 75 limit is a
        ' wider absolute window at higher bands.
        strBaseFreqDiff1 = (strBaseFreqCalcLoop1 - rxFreqInMHz) / rxFreqInMHz * 1000000

        strBaseFreqCalcLoop2 = strBaseFreqLoop2 * modCommonGlobals.Round(rxFreqInMHz / strBaseFreqLoop2, 0)
        strBaseFreqDiff2 = (strBaseFreqCalcLoop2 - rxFreqInMHz) / rxFreqInMHz * 1000000

        ' Either reference alone is enough to flag the channel. For bands where A and B are both
        ' 0.256, the two checks give the same result.
        If Abs6(strBaseFreqDiff1) < 75 Or Abs6(strBaseFreqDiff2) < 75 Then
            IsBirdieChannel9000 = True
            Exit Function
        End If

    End Function
    ''' <summary>
    ''' After this the next lookup rebuilds the table with default values. UpdateBandLimits called
    ''' before any lookup then finds no table.
    ''' </summary>
    Public Sub DisposeBandLimits()
        m_BandLimits = Nothing
    End Sub
End Module
