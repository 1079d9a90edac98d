' Keep this class for compatibility with VB6

<VB6Object("StdFormat.DataFormat")>
<VB6Translate("VB6StdDataFormat", VB6WarningID.None)>
Public Class VB6DataFormat : Inherits VB6StdDataFormat
End Class

' *******************************************************************************************
' * VB6DataFormats
' *-----------------------------------------------------------------------------------------
' * Collection of VB6DataFormat objects; it resembles that one of VB6, but consider it
' * as a read-only collection.
' *-----------------------------------------------------------------------------------------
' * Conversion errors: 1
' *   - SubFormatType property (see StdFormat.dll for details)
' *******************************************************************************************

' Keep this class for compatibility with VB6

<VB6Object("StdFormat.DataFormats")>
<VB6Translate("VB6StdDataFormats", VB6WarningID.None)>
Public Class VB6DataFormats : Inherits VB6StdDataFormats
End Class

' *******************************************************************************************
' * VB6IDataFormatDisp
' *-----------------------------------------------------------------------------------------
' * Alias for VB6StdDataFormat to support invocation of hidden method IDataFormatDisp.*
' *
' *-----------------------------------------------------------------------------------------
' * Conversion errors: 5
' *   - FormatEvent6
' *******************************************************************************************

<VB6Object("StdFormat.IDataFormatDisp")>
<VB6Translate("VB6StdDataFormat", VB6WarningID.None)>
Public Class VB6IDataFormatDisp : Inherits VB6StdDataFormat
End Class
