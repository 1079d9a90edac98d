#Region " Option Statements "

Option Explicit On
Option Strict On
Option Infer Off

#End Region

#Region " Imports Statements "

Imports System.Collections.Specialized
Imports System.IO
Imports XpaCore.CommonGlobals

#End Region

Namespace UI
''' <summary>
''' Keeps the recent file list in user settings, newest first and capped at ten entries.
''' </summary>
Friend Module RecentUsedFilePath
#Region " Methods "

    Public Sub AddFilePath(ByVal filePath As String)
        ' Paths that do not exist on disk are ignored and never enter the list.
        If Not File.Exists(filePath) Then Exit Sub

        If My.Settings.RecentFilePaths Is Nothing Then
            My.Settings.RecentFilePaths = New Collections.Specialized.StringCollection
        ElseIf My.Settings.RecentFilePaths.Contains(filePath) Then
            My.Settings.RecentFilePaths.Remove(filePath)
        End If

        ' Trims from the oldest end down to nine, so after the insert there are at most ten.
        Do While (My.Settings.RecentFilePaths.Count >= 10 AndAlso My.Settings.RecentFilePaths.Count > 0)
            My.Settings.RecentFilePaths.RemoveAt(My.Settings.RecentFilePaths.Count - 1)
        Loop

        My.Settings.RecentFilePaths.Insert(0, filePath)
        SaveWithRetry(My.Settings)
    End Sub

    Public Function GetMostRecentUsedFilePaths() As StringCollection
        ' Returns Nothing until the first path has been added.
        Return My.Settings.RecentFilePaths
    End Function

#End Region
End Module
End Namespace
