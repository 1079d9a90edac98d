Imports System.IO
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' Shared helpers that turn Scripting-style arguments into .NET file system calls and map failures
''' to classic error numbers.
''' </summary>
Friend Class FsoHelpers

    ''' <summary>
    ''' Example: "C:\tmp\*.txt" gives sourceFolder "C:\tmp\" and wildcards "*.txt". When False is
    ''' returned both ByRef arguments stay unchanged.
    ''' </summary>
    Public Shared Function ContainsWildcards(ByVal source As String, ByRef sourceFolder As String, ByRef wildcards As String) As Boolean
        If source.Contains("*") OrElse source.Contains("?") Then
            ExtractPathAndFileName(source, sourceFolder, wildcards)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Only the six listed flags are carried over; any other attribute is dropped. The result
    ''' starts from Normal.
    ''' </summary>
    Public Shared Function FromNetFileAttributes(ByVal value As FileAttributes) As Scripting.FileAttribute
        Dim ret As Scripting.FileAttribute = Scripting.FileAttribute.Normal
        If ((value And FileAttributes.Archive) = FileAttributes.Archive) Then ret = ret Or Scripting.FileAttribute.Archive
        If ((value And FileAttributes.Compressed) = FileAttributes.Compressed) Then ret = ret Or Scripting.FileAttribute.Compressed
        If ((value And FileAttributes.Directory) = FileAttributes.Directory) Then ret = ret Or Scripting.FileAttribute.Directory
        If ((value And FileAttributes.Hidden) = FileAttributes.Hidden) Then ret = ret Or Scripting.FileAttribute.Hidden
        If ((value And FileAttributes.ReadOnly) = FileAttributes.ReadOnly) Then ret = ret Or Scripting.FileAttribute.ReadOnly
        If ((value And FileAttributes.System) = FileAttributes.System) Then ret = ret Or Scripting.FileAttribute.System
        Return CType(ret, Scripting.FileAttribute)
    End Function

    Public Shared Function ToNetFileAttributes(ByVal value As Scripting.FileAttribute) As FileAttributes
        Dim ret As FileAttributes = FileAttributes.Normal
        If ((value And Scripting.FileAttribute.Archive) = Scripting.FileAttribute.Archive) Then ret = ret Or FileAttributes.Archive
        If ((value And Scripting.FileAttribute.Compressed) = Scripting.FileAttribute.Compressed) Then ret = ret Or FileAttributes.Compressed
        If ((value And Scripting.FileAttribute.Directory) = Scripting.FileAttribute.Directory) Then ret = ret Or FileAttributes.Directory
        If ((value And Scripting.FileAttribute.Hidden) = Scripting.FileAttribute.Hidden) Then ret = ret Or FileAttributes.Hidden
        If ((value And Scripting.FileAttribute.ReadOnly) = Scripting.FileAttribute.ReadOnly) Then ret = ret Or FileAttributes.ReadOnly
        If ((value And Scripting.FileAttribute.System) = Scripting.FileAttribute.System) Then ret = ret Or FileAttributes.System
        Return CType(ret, FileAttributes)
    End Function

    Public Shared Function GetFileDescription(ByVal path As String) As String
        Dim extension = System.IO.Path.GetExtension(path)
        ' Two-step lookup: the default value of the extension key names a file type key, and that
        ' key's default value is the description. "" is returned if either key or value is
        ' missing.
        Using rkClassKey As RegistryKey = My.Computer.Registry.ClassesRoot.OpenSubKey(extension, False)
            If Not rkClassKey Is Nothing Then
                Dim sWait As String = rkClassKey.GetValue("", "").ToString()
                If sWait.Length > 0 Then
                    Using rkFileTypeKey As RegistryKey = My.Computer.Registry.ClassesRoot.OpenSubKey(sWait, False)
                        If Not rkFileTypeKey Is Nothing Then
                            Return rkFileTypeKey.GetValue("", "").ToString()
                        End If
                    End Using
                End If
            End If
        End Using
        Return ""
    End Function

    ''' <summary>
    ''' Recursive total of file lengths in all subfolders. A missing path throws from GetFiles.
    ''' </summary>
    Public Shared Function GetFolderSize(ByVal path As String) As Long
        GetFolderSize = 0
        Dim parentFolder As New DirectoryInfo(path)
        For Each file As System.IO.FileInfo In parentFolder.GetFiles
            GetFolderSize += file.Length
        Next
        For Each folder As System.IO.DirectoryInfo In parentFolder.GetDirectories
            GetFolderSize += GetFolderSize(folder.FullName)
        Next
    End Function

    Public Shared Sub ExtractPathAndFileName(ByVal source As String, ByRef path As String, ByRef fileName As String)
        ' With no backslash pos is -1, so path becomes "" and fileName is the whole source.
        Dim pos = source.LastIndexOf("\")
        path = source.Substring(0, pos + 1)
        fileName = source.Substring(pos + 1)
    End Sub

    Public Shared Sub DeleteFile(ByVal filePath As String, ByVal force As Boolean)
        If force Then
            My.Computer.FileSystem.DeleteFile(filePath, UIOption.OnlyErrorDialogs, RecycleOption.DeletePermanently)
        Else
            'file attribute handling
            Dim fi = My.Computer.FileSystem.GetFileInfo(filePath)
            If (fi.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                ' Without force a read-only file is refused with error 70, "Permission denied".
                Err.Raise(70)
            Else
                'delete file
                My.Computer.FileSystem.DeleteFile(filePath)
            End If
        End If
    End Sub

    Public Shared Sub DeleteFolder(ByVal folderPath As String, ByVal force As Boolean)
        If force Then
            ' Deletes permanently, not to the Recycle Bin, and shows only error dialogs.
            My.Computer.FileSystem.DeleteDirectory(folderPath, UIOption.OnlyErrorDialogs, RecycleOption.DeletePermanently)
        Else
            Try
                'delete folder (and all files\subfolders)
                My.Computer.FileSystem.DeleteDirectory(folderPath, DeleteDirectoryOption.DeleteAllContents)
            Catch ex As UnauthorizedAccessException
                Err.Raise(70)
            End Try

        End If
    End Sub

    Public Shared Function IsFolder(ByVal path As String) As Boolean
        'get attributes (using My.Computer.FileSystem object)
        If path.EndsWith("\") Then path = path.Substring(0, path.Length - 1)
        If My.Computer.FileSystem.GetFileInfo(path).Attributes = -1 OrElse Not (My.Computer.FileSystem.GetFileInfo(path).Attributes And FileAttributes.Directory) = FileAttributes.Directory Then
            Return False
        Else
            Return True
        End If
    End Function

End Class
