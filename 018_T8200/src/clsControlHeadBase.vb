Imports Types
Imports XpaCore

''' <summary>
''' Copies whole items between the head partition and the torso partition of one or two providers.
''' Nothing is copied when the head-side provider has no head partition.
''' </summary>
Public Class clsControlHeadBase

    ''' <summary>
    ''' Allows the Voice Transmit Backlight to be turned on when an OCC call or individual call is being made or received.
    ''' (If Backlight with Incoming Calls is disabled the Voice Transmit Backlight will only be turned on during OCC calls.)
    ''' </summary>
    ''' <param name="headPartition">The control head untruncated device as IdbPartition</param>
    Public Sub ResetBacklightWithIncomingCalls(ByVal headPartition As IdbPartition)

        headPartition.Items(DSDBM_GUI_PREFERENCES).Fields("DSDBM_BACKLIGHT_WITH_INCOMING_CALLS").ResetToDefault(1)
    End Sub

    ''' <summary>
    ''' Torso preferences overwrite the head item, so the head ends up matching the torso.
    ''' </summary>
    Public Sub MapUIPrefsToControlHead(ByVal provider As Iprovider)

        MapItemToControlHead(provider, dsdbm_items_main.DSDBM_GUI_PREFERENCES)
    End Sub

    ''' <summary>
    ''' Only values the head holds away from their defaults are carried into the torso.
    ''' </summary>
    Public Sub MapUIPrefsFromControlHead(ByVal provider As Iprovider)

        MapItemFromControlHead(provider, DSDBM_GUI_PREFERENCES)
    End Sub

    Public Overridable Sub MapItemFromControlHead(ByVal provider As Iprovider, ByVal headItemNumber As Integer, Optional ByVal torsoItemNumber As Integer = 0, Optional ByVal emptyItem As Boolean = False)

        MapItemFromControlHead(provider, provider, headItemNumber, torsoItemNumber, emptyItem)
    End Sub

    Public Overridable Sub MapItemFromControlHead(ByVal sourceProvider As Iprovider, ByVal destProvider As Iprovider, ByVal headItemNumber As Integer, Optional ByVal torsoItemNumber As Integer = 0, Optional ByVal emptyItem As Boolean = False)

        Dim torsoItem As IdbItem
        Dim headItem As IdbItem
        Dim destPartition As IdbPartition = destProvider.TorsoPartition
        Dim sourcePartition As IdbPartition = sourceProvider.HeadPartition

        ' Zero means "same item number on both sides", so item 0 can never be named as a distinct
        ' torso item.
        If torsoItemNumber = 0 Then
            torsoItemNumber = headItemNumber
        End If

        ' A provider with no head partition is skipped without error; the torso partition is used
        ' without a check.
        If sourcePartition IsNot Nothing Then
            headItem = sourcePartition.Items(headItemNumber)
            torsoItem = destPartition.Items(torsoItemNumber)

            ' Emptying has to come before the copy; reversing the order would wipe what was just
            ' copied.
            If emptyItem Then
                torsoItem.EmptyItem(True)
            End If

            headItem.CopyNonDefaultsToItem(torsoItem)
        End If
    End Sub

    ''' <summary>
    ''' Nothing for an enum parameter is 0, so leaving it out maps the head item to the same number
    ''' as the torso item.
    ''' </summary>
    Public Overridable Sub MapItemToControlHead(ByVal provider As Iprovider, ByVal torsoItemNumber As dsdbm_items_main, Optional ByVal headItemNumber As dsdbm_items_head = Nothing, Optional ByVal emptyItem As Boolean = False)

        MapItemToControlHead(provider, provider, torsoItemNumber, headItemNumber, emptyItem)
    End Sub

    Public Overridable Sub MapItemToControlHead(ByVal sourceProvider As Iprovider, ByVal destProvider As Iprovider, ByVal torsoItemNumber As dsdbm_items_main, Optional ByVal headItemNumber As dsdbm_items_head = Nothing, Optional ByVal emptyItem As Boolean = False)

        Dim torsoItem As IdbItem
        Dim headItem As IdbItem
        Dim destPartition As IdbPartition = sourceProvider.TorsoPartition
        Dim sourcePartition As IdbPartition = destProvider.HeadPartition

        ' For an enum this compares with 0, so an explicit 0 is treated as not given.
        If headItemNumber = Nothing Then
            headItemNumber = torsoItemNumber
        End If

        If sourcePartition IsNot Nothing Then
            torsoItem = destPartition.Items(torsoItemNumber)
            headItem = sourcePartition.Items(headItemNumber)

            If emptyItem Then
                headItem.EmptyItem(True)
            End If

            torsoItem.CopyToItemOverwrite(headItem)
        End If
    End Sub
End Class
