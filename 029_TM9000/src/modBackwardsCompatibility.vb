Imports Types

Partial Friend Module modBackwardsCompatibility

#Region "Constants"
    ''' <summary>
    ''' These two values tell the torso part from the head part, so they must stay different.
    ''' </summary>
    Const cTORSO_PART As Short = 0
    Const cHEAD_PART As Short = 1
#End Region

#Region "Variables"
    ''' <summary>
    ''' Starts False, so labels are generated only once this is set.
    ''' </summary>
    Dim _generateCrossbandControlChannelLabels As Boolean
    ''' <summary>
    ''' Nullable, so Nothing can mean no filter value is held, which stays distinct from a stored
    ''' zero.
    ''' </summary>
    Dim _DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER As Integer?
    ' Trunked databases from the TM8000 versions up to 1.26.0.17 require a preamble
    ' length different to that required for TM8000 databases from version 1.26.0.18
    ' (0.18 "fixed the bug" by introducing the "setting of preamble lengths independently of
    ' transmit leader tone time" feature), or TM9000 databases. The preamble length required
    ' for older practical reasons, not related to actual preamble timing at all: to be *roughly*
    ' compatible with ACC systems the DB needed a particular length that did provide the correct
    ' *practical* timing, but was not the correct actual preamble length by a long way.
    Dim _trunkedPreambleLengths As New Queue(Of Integer)
    ' Data the upgrade steps of one conversion chain hand on to a later step: the source provider
    ' and its 2-tone item, the programmed unit IDs and the custom labels.
    Dim er As Iprovider
    Dim es As IdbItem
    Dim et As IdbItem
    Dim eu As IdbItem
#End Region

End Module
