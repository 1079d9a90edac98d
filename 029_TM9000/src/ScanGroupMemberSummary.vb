Option Strict On
Option Explicit On

Imports XpaCore.CommonTier
Imports XpaCore

''' <summary>Container class for a summary of the scan group</summary>
Public Class ScanGroupMemberSummary

    ''' <summary>
    ''' Plain data holder. Nothing here checks the counts against MaximumConventionalChannels.
    ''' </summary>
    Public Property ConventionalChannelCount As Integer
    Public Property TrunkedChannelCount As Integer
    Public Property MaximumConventionalChannels As Integer

End Class
