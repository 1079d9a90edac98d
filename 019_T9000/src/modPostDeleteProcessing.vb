Imports Types

Module modPostDeleteProcessing
    ''' <summary>
    ''' Carries out specific tasks for a given UIID about a record that has just been deleted
    ''' </summary>
    ''' <param name="objTier">Business layer object</param>
    ''' <param name="objProvider">VertiGrid domain provider being edited</param>
    ''' <param name="strGridID">Original grid ID string</param>
    ''' <param name="strUIID">specific UIID whose record has been deleted</param>
    ''' <param name="lngDeletedRecordNr">Record # of record that has just been deleted</param>
    ''' <returns>Boolean indicating success or failure</returns>
    ''' <remarks>No specific action is required for this product</remarks>
    Public Function RecordDeleted(ByRef objTier As Itier, ByRef objProvider As Iprovider, _
                                  ByVal strGridID As String, ByVal strUIID As String, _
                                  ByVal lngDeletedRecordNr As Integer) As Boolean

        RecordDeleted = False

        ' No UIID needs follow-up work after a delete, so every case falls through.
        Select Case strUIID

            Case Else

        End Select

        ' True is returned for any grid or UIID. False is only the value in place before the empty
        ' Select runs.
        RecordDeleted = True

    End Function
End Module
