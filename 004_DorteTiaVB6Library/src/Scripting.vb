Option Strict Off
Option Explicit On

Imports DorteTia.VB6Library.Scripting

'Microsoft Scripting Runtime (scrrun.dll) Include, Version 1.0
Public Class Scripting
  Inherits System.Object

    Public Enum CompareMethod
        BinaryCompare = 0
        DatabaseCompare = 2
        TextCompare = 1
    End Enum

    Public Enum DriveTypeConst
        CDRom = 4
        Fixed = 2
        RamDisk = 5
        Remote = 3
        Removable = 1
        UnknownType = 0
    End Enum

    ''' <summary>
    ''' Nonzero values are single bits combined with Or; Normal is 0, so testing it with And always
    ''' fails.
    ''' </summary>
    Public Enum FileAttribute
        [Alias] = 1024
        Archive = 32
        Compressed = 2048
        Directory = 16
        Hidden = 2
        Normal = 0
        [ReadOnly] = 1
        System = 4
        Volume = 8
    End Enum

    Public Enum IOMode
        ForAppending = 8
        ForReading = 1
        ForWriting = 2
    End Enum

    Public Enum SpecialFolderConst
        SystemFolder = 1
        TemporaryFolder = 2
        WindowsFolder = 0
    End Enum

    Public Enum StandardStreamTypes
        StdErr = 2
        StdIn = 0
        StdOut = 1
    End Enum

    ''' <summary>
    ''' TristateMixed and TristateUseDefault are both -2 and cannot be told apart; TristateTrue is
    ''' -1, the integer value of True.
    ''' </summary>
    Public Enum Tristate
        TristateFalse = 0
        TristateMixed = -2
        TristateTrue = -1
        TristateUseDefault = -2
    End Enum
End Class
