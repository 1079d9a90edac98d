Option Strict Off
Option Explicit On

Public Class StdFormat
    Inherits System.Object

    ''' <summary>
    ''' 0 defers to the system setting; 1 through 7 run Sunday to Saturday, so fmtMonday is 2.
    ''' </summary>
    Public Enum FirstDayOfWeek
        fmtDayUseSystem = 0
        fmtSunday = 1
        fmtMonday = 2
        fmtTuesday = 3
        fmtWednesday = 4
        fmtThursday = 5
        fmtFriday = 6
        fmtSaturday = 7
    End Enum

    Public Enum FirstWeekOfYear
        fmtWeekUseSystem = 0
        fmtFirstJan1 = 1
        fmtFirstFourDays = 2
        fmtFirstFullWeek = 3
    End Enum

    Public Enum FormatType
        fmtGeneral = 0
        fmtCustom = 1
        fmtPicture = 2
        fmtObject = 3
        fmtCheckbox = 4
        fmtBoolean = 5
        fmtBytes = 6
    End Enum
End Class
