Option Strict Off
Option Explicit On

Imports Types

Module modSpecifications


' ***********************************************************************************************
' Description:  Gets the Band
'
' Parameters:   
'      Direction:  <-> In, ->out, <-> in/out
'      Name        Direction          Type  Description
'      provider     ->               Partition Provider
'      DerivedFieldID   ->                String    String Constant Derived Field ID
'      
'      RecordNr  ->            Integer   Instance for object
' ***********************************************************************************************
Public Sub GetBand(ByRef provider As Iprovider, _
    ByRef DerivedFieldID As String, _
    ByRef RecordNr As Integer)
    ' The band is a single value, always record 1; RecordNr is not used.
    provider.Field(DerivedFieldID).ValueLong(1) = provider.Field("34.Band").ValueLong(1)
End Sub

' ***********************************************************************************************
' Description:  Sets the Band
'
' Parameters:   
'      Direction:  <-> In, ->out, <-> in/out
'      Name        Direction          Type  Description
'      provider     ->               Partition Provider
'      DerivedFieldID   ->                String    String Constant Derived Field ID
'      
'      RecordNr  ->            Integer   Instance for object
' ***********************************************************************************************
Public Sub SetBand(ByRef provider As Iprovider, _
    ByRef DerivedFieldID As String, _
    ByRef RecordNr As Integer)
    ' Mirrors GetBand: always record 1, whatever RecordNr is.
    provider.Field("34.Band").ValueLong(1) = provider.Field(DerivedFieldID).ValueLong(1)
End Sub

End Module
