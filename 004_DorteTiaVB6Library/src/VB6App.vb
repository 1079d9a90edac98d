Imports System.Threading

''' <summary>
''' Stands in for the VB6 App object: assembly and version details, single-instance detection
''' through a named semaphore, and logging to the system event log or to a file.
''' </summary>
<VB6Object("VB.App")> _
Public Class VB6App

    Private Const VB6LOGNAME As String = "vbevents.log"
    Private Const NETSOURCENAME As String = ""

    Dim Info As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo = VB6SpecialMethods.ClientInfo
    Dim semaphore As System.Threading.Semaphore

    Const MAXCOUNT As Integer = 10000
    Private Shared m_PrevInstance As Boolean


    Public Sub New()
        Dim created As Boolean = False
        ' The semaphore name is built from the install path and the executable name. Colons and
        ' backslashes are removed so the name has no path separators. For example, "C:\Apps\Demo"
        ' with "Demo" gives "VB6App_AppsDemoDemo" after "C" and ":" are joined, as in
        ' "VB6App_CAppsDemoDemo".
        Dim semaphoreName As String = $"VB6App_{Path}\{EXEName}".Replace(":", "").Replace("\", "")

        ' Only the process that first creates this named semaphore gets created = True. Every
        ' instance takes one of MAXCOUNT slots, so WaitOne blocks only after 10000 instances hold
        ' a slot.
        semaphore = New Semaphore(MAXCOUNT, MAXCOUNT, semaphoreName, created)
        semaphore.WaitOne()
        ' m_PrevInstance is Shared, so the App object constructed most recently sets PrevInstance
        ' for every instance in the process.
        m_PrevInstance = Not created
    End Sub

    Protected Overrides Sub Finalize()
        ' Gives back the slot taken in New, so later instances can still acquire one.
        If semaphore IsNot Nothing Then semaphore.Release()

        MyBase.Finalize()
    End Sub

    Public ReadOnly Property EXEName() As String
        Get
            If Info Is Nothing Then
                Return ""
            Else
                Return Info.AssemblyName
            End If
        End Get
    End Property

    Public ReadOnly Property Path() As String
        Get
            If Info Is Nothing Then
                Return ""
            Else
                Return Info.DirectoryPath
            End If
        End Get
    End Property

    Public ReadOnly Property hInstance() As Integer
        Get
            ' This is the process ID, not a module handle.
            Return VB6SpecialMethods.ClientProcess.Id
        End Get
    End Property

    Public ReadOnly Property PrevInstance() As Boolean
        Get
            Return m_PrevInstance
        End Get
    End Property

    Public ReadOnly Property ThreadID() As Integer
        Get
            ' This is the native OS thread ID, not the managed thread ID.
            Return AppDomain.GetCurrentThreadId()
        End Get
    End Property

    Public Property HelpFile() As String
        Get
            Return VB6SpecialMethods.ClientHelpFile
        End Get
        Set(ByVal value As String)
            VB6SpecialMethods.ClientHelpFile = value
        End Set
    End Property

    Public ReadOnly Property StartMode() As VBRUN.ApplicationStartConstants
        Get
            Dim fileExtension As String = System.IO.Path.GetExtension(VB6SpecialMethods.ClientAssembly.Location)
            ' The comparison ignores case. Any other extension, such as ".dll", is reported as
            ' automation start.
            If fileExtension.ToLower = ".exe" Then
                Return VBRUN.ApplicationStartConstants.vbSModeStandalone
            Else
                Return VBRUN.ApplicationStartConstants.vbSModeAutomation
            End If
        End Get
    End Property

    <Obsolete("The UnattendedApp property isn't supported. This replacement property always returns False.")> _
    <VB6Annotation(WarningID:=VB6WarningID.App_UnattendedApp)> _
    Public ReadOnly Property UnattendedApp() As Boolean
        Get
            Return False
        End Get
    End Property


#Region "Logging support"

    Public ReadOnly Property LogMode() As Integer
        Get
            Return m_LogMode
        End Get
    End Property
    Dim m_LogMode As Integer = 0    ' *** default is 1 in VB6, under NT/2000, but our default is 0 ***

    'path to the log file
    Private m_LogPath As String = ""
    Public ReadOnly Property LogPath() As String
        Get
            Return m_LogPath
        End Get
    End Property

    Public Sub StartLogging(logTarget As String, logModes As Integer)
        m_LogMode = logModes
        ' Bit 2 selects file logging. With no target, the name vbevents.log is stored, and
        ' LogToFile places it in the parent of the system folder.
        If (LogMode And 2) <> 0 AndAlso String.IsNullOrEmpty(logTarget) Then
            m_LogPath = VB6LOGNAME
        Else
            m_LogPath = logTarget
        End If
    End Sub

    <VB6Annotation(WarningID:=VB6WarningID.App_LogEvent)> _
    Public Sub LogEvent(ByVal logBuffer As String, Optional ByVal eventType As Integer = EventLogEntryType.Information)
        ' Mode 0 picks the target by platform: the event log on NT-family systems, a file
        ' otherwise.
        If LogMode = 0 Then
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                LogToEventLog(logBuffer, eventType)
            Else
                LogToFile(logBuffer, eventType)
            End If
            Return
        End If
        ' Mode 3 selects the event log; otherwise bit 2 selects a file. Bit 16 asks for the file to
        ' be overwritten on the first write in the process.
        If (LogMode And 3) = 3 Then
            LogToEventLog(logBuffer, eventType)
        ElseIf (LogMode And 2) = 2 Then
            LogToFile(logBuffer, eventType, (LogMode And 16) = 16)
        End If
    End Sub

    Private Sub LogToEventLog(ByVal logBuffer As String, Optional ByVal eventType As Integer = EventLogEntryType.Information)
        Try
            Dim logMsg As String = $"The VB Application identified by the event source logged this Application {Info.Title}: Thread ID: {ThreadID.ToString()} ,Logged: {logBuffer}"
            Using eventLogger As New EventLog

            ' Creating an event source needs administrative rights. Any failure here or in
            ' WriteEntry is swallowed, so LogEvent never throws for event-log output.
            If Not EventLog.SourceExists(".NET Application") Then
                EventLog.CreateEventSource(".NET Application", "Application")
            End If
            eventLogger.Source = ".NET Application"
            ' eventType must match an EventLogEntryType value, such as 1 Error, 2 Warning or 4
            ' Information. The event ID is always 1.
            eventLogger.WriteEntry(logMsg, CType(eventType, EventLogEntryType), 1)
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Shared across instances, so only the first overwrite-mode write in the process deletes the
    ''' file. Every later write appends.
    ''' </summary>
    Shared m_FirstLog As Boolean = True
    Private Sub LogToFile(ByVal logBuffer As String, Optional ByVal eventType As Integer = EventLogEntryType.Information, Optional ByVal overwrite As Boolean = False)
        Dim logname As String = LogPath

        ' *** special cases (the same of Service.LogTo) ***
        If logname = VB6LOGNAME Then
            ' For example, a system folder of "C:\Windows\System32" puts the log at
            ' "C:\Windows\vbevents.log".
            Dim parentDir As String = My.Computer.FileSystem.GetParentPath(Environment.GetFolderPath(Environment.SpecialFolder.System))
            logname = System.IO.Path.Combine(parentDir, logname)
        End If

        ' *** delete file ***
        If m_FirstLog AndAlso overwrite Then
            If My.Computer.FileSystem.FileExists(logname) Then
                My.Computer.FileSystem.DeleteFile(logname, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            End If

            m_FirstLog = False
        End If

        Dim msg As String = String.Format("{0} Application {1}: Thread ID: {2} ,Logged: {3}",
            CType(eventType, EventLogEntryType).ToString().PadRight(11), Info.Title, ThreadID.ToString(), logBuffer)

        ' The file opens in append mode and is created if it does not exist.
        Using w As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(logname, True)
            w.Write(msg & Environment.NewLine)
        End Using

    End Sub

#End Region

#Region "App file information"

    Public ReadOnly Property Comments() As String
        Get
            Return Info.Description
        End Get
    End Property

    Public ReadOnly Property CompanyName() As String
        Get
            Return Info.CompanyName
        End Get
    End Property

    Public ReadOnly Property FileDescription() As String
        Get
            Return Info.Title
        End Get
    End Property

    Public ReadOnly Property LegalCopyright() As String
        Get
            Return Info.Copyright
        End Get
    End Property

    Public ReadOnly Property LegalTrademarks() As String
        Get
            Return Info.Trademark
        End Get
    End Property

    Public ReadOnly Property Major() As Short
        Get
            ' CShort throws OverflowException for version components above 32767.
            Return CShort(Info.Version.Major)
        End Get
    End Property

    Public ReadOnly Property Minor() As Short
        Get
            Return CShort(Info.Version.Minor)
        End Get
    End Property

    Public ReadOnly Property Revision() As Short
        Get
            ' VB6 Revision is taken from the assembly's Build number, not its Revision number.
            Return CShort(Info.Version.Build)
        End Get
    End Property

    Public ReadOnly Property ProductName() As String
        Get
            Return Info.ProductName
        End Get
    End Property

#End Region

#Region "Other App properties"

    <Obsolete("The Title property isn't fully supported. Reading this property returns the value of My.Application.Info.Title property. Assignments throws an exception. You can change the text displayed in Windows Task Manager by assigning a new value to the main form's Text property.")> _
    <VB6Annotation(WarningID:=VB6WarningID.App_Title)> _
    Public Property Title() As String
        Get
            Return Info.Title
        End Get
        Set(ByVal value As String)
            ' The assigned value is discarded. Every assignment goes to UnsupportedMember.
            VB6Errors.UnsupportedMember(Me, "The Title property isn't fully supported. Reading this property returns the value of My.Application.Info.Title property. Assignments throws an exception. You can change the text displayed in Windows Task Manager by assigning a new value to the main form's Text property.")
        End Set
    End Property

    <Obsolete("The NonModalAllowed property isn't supported and always returns True.")> _
    <VB6Annotation(WarningID:=VB6WarningID.App_NonModalAllowed)> _
    Public ReadOnly Property NonModalAllowed() As Boolean
        Get
            Return True
        End Get
    End Property

    <Obsolete("The TaskVisible property isn't supported. This replacement property always returns True. Assigning False to it throws an exception.")> _
    <VB6Annotation(WarningID:=VB6WarningID.App_TaskVisible)> _
    Public Property TaskVisible() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Only False is passed to UnsupportedMember. Assigning True does nothing.
            If Not value Then VB6Errors.UnsupportedMember(Me, "The TaskVisible property isn't supported. This replacement property always returns True. Assigning False to it throws an exception.")
        End Set
    End Property

    <Obsolete("The RetainedProject property isn't supported and always returns False.")> _
    <VB6Annotation(WarningID:=VB6WarningID.App_RetainedProject)> _
    Public ReadOnly Property RetainedProject() As Boolean
        Get
            Return False
        End Get
    End Property

    <Obsolete("The OleRequestPendingMsgText property isn't supported. It always returns an empty string. Assigning a non-empty string throws an exception.")> _
    <VB6Annotation(WarningID:=VB6WarningID.App_OleRequestPendingMsgText)> _
    Public Property OleRequestPendingMsgText() As String
        Get
            Return ""
        End Get
        Set(ByVal value As String)
            ' Nothing and the empty string are accepted silently, matching what the getter
            ' returns.
            If Not String.IsNullOrEmpty(value) Then VB6Errors.UnsupportedMember(Me, "The OleRequestPendingMsgText property isn't supported. It always returns an empty string. Assigning a non-empty string throws an exception.")
        End Set
    End Property

    <Obsolete("The OleRequestPendingMsgTitle property isn't supported. It always returns an empty string. Assigning a non-empty string throws an exception.")> _
    <VB6Annotation(WarningID:=VB6WarningID.App_OleRequestPendingMsgTitle)> _
    Public Property OleRequestPendingMsgTitle() As String
        Get
            Return ""
        End Get
        Set(ByVal value As String)
            If Not String.IsNullOrEmpty(value) Then VB6Errors.UnsupportedMember(Me, "The OleRequestPendingMsgTitle property isn't supported. It always returns an empty string. Assigning a non-empty string throws an exception.")
        End Set
    End Property

    <Obsolete("The OleRequestPendingTimeout property isn't supported. It always returns zero. Assigning a non-zero value throws an exception.")> _
    <VB6Annotation(WarningID:=VB6WarningID.App_OleRequestPendingTimeout)> _
    Public Property OleRequestPendingTimeout() As Integer
        Get
            Return 0
        End Get
        Set(ByVal value As Integer)
            If value <> 0 Then VB6Errors.UnsupportedMember(Me, "The OleRequestPendingTimeout property isn't supported. It always returns zero. Assigning a non-zero value throws an exception.")
        End Set
    End Property

    <Obsolete("The OleServerBusyMsgText property isn't supported. It always returns an empty string. Assigning a non-empty string throws an exception.")> _
    <VB6Annotation(WarningID:=VB6WarningID.App_OleServerBusyMsgText)> _
    Public Property OleServerBusyMsgText() As String
        Get
            Return ""
        End Get
        Set(ByVal value As String)
            If Not String.IsNullOrEmpty(value) Then VB6Errors.UnsupportedMember(Me, "The OleServerBusyMsgText property isn't supported. It always returns an empty string. Assigning a non-empty string throws an exception.")
        End Set
    End Property

    <Obsolete("The OleServerBusyMsgTitle property isn't supported. It always returns an empty string. Assigning a non-empty string throws an exception.")> _
    <VB6Annotation(WarningID:=VB6WarningID.App_OleServerBusyMsgTitle)> _
    Public Property OleServerBusyMsgTitle() As String
        Get
            Return ""
        End Get
        Set(ByVal value As String)
            If Not String.IsNullOrEmpty(value) Then VB6Errors.UnsupportedMember(Me, "The OleServerBusyMsgTitle property isn't supported. It always returns an empty string. Assigning a non-empty string throws an exception.")
        End Set
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.App_OleServerBusyRaiseError)> _
    <Obsolete("The OleServerBusyRaiseError property isn't supported. It always returns False. Assigning a True value throws an exception.")> _
    Public Property OleServerBusyRaiseError() As Boolean
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            If value Then VB6Errors.UnsupportedMember(Me, "The OleServerBusyRaiseError property isn't supported. It always returns False. Assigning a True value throws an exception.")
        End Set
    End Property

    <Obsolete("The OleServerBusyTimeout property isn't supported. It always returns zero. Assigning a non-zero value throws an exception.")> _
    <VB6Annotation(WarningID:=VB6WarningID.App_OleServerBusyTimeout)> _
    Public Property OleServerBusyTimeout() As Integer
        Get
            Return 0
        End Get
        Set(ByVal value As Integer)
            If value <> 0 Then VB6Errors.UnsupportedMember(Me, "The OleServerBusyTimeout property isn't supported. It always returns zero. Assigning a non-zero value throws an exception.")
        End Set
    End Property

#End Region

End Class
