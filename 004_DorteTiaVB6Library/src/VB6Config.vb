Imports System.Drawing

''' <summary>
''' Shared settings for the whole library; each keeps the default shown here until the host program
''' assigns a new value.
''' </summary>
Public Class VB6Config

    ' ----- Library Settings -----

    Public Shared Property ParseAssembliesAtStartup As Boolean = True

    Public Shared Property ThrowOnUnsupportedMembers As Boolean = False

    Public Shared Property LogFatalErrors As Boolean = False

    Public Shared Property FocusEventSupport As Boolean = False

    ' ----- System.Windows.Forms Settings -----

    Public Shared Property ReturnedNullValue As Object = Null6

    ''' <summary>
    ''' The default bitmap is loaded from the library's resources when this class is first used.
    ''' </summary>
    Public Shared Property DragIcon As Bitmap = My.Resources.DefaultDragIcon

    ' ----- Microsoft.VB.DDE Settings -----

    Public Shared Property DDEAppTitle As String = My.Application.Info.Title

    Public Shared Property DDEAllowLinkSend As Boolean

    ' ----- General Settings -----

    Public Shared Property IgnoreExceptionsInFinalizers As Boolean

End Class
