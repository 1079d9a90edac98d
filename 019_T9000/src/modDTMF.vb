Imports XpaCore

Module modDTMF

    ''' <summary>
    ''' <para>
    ''' Sets the DTMFChannelPresetSequence field from the xxxUI field of item 65. The former is 
    ''' a numeric vector bound to the dialogue. The latter is a string field presented to the 
    ''' user on the service string grid.
    ''' </para>
    ''' </summary>
    ''' <param name="provider">the XPA interface object used to access dialogue data. It 
    ''' implements the IProvider interface
    ''' </param>
    ''' <param name="derivedFieldID">the name of the accessor field
    ''' </param>
    ''' <param name="recordNumber">the number of the row of that field
    ''' </param>
    Public Sub SetChannelPreset(ByVal provider As Types.Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)

        Dim itmDtmfSequence As Types.IdbItem
        Dim intDtmfItem As Integer
        Dim strDtmf As String
        Dim objValue As ComVectorLib1.VLong

        itmDtmfSequence = provider.Items(65)

        ' Every record of item 65 is converted, whatever recordNumber is passed.
        For intDtmfItem = 1 To itmDtmfSequence.RecordCount
            strDtmf = itmDtmfSequence.Fields("DTMFChannelPresetSequenceUI").ValueString(intDtmfItem)
            ' "*" and "#" become "F" and "E" before numeric conversion. Example: "12*#" is stored
            ' from "12FE". GetChannelPreset maps them back, so a typed "E" or "F" is shown again
            ' as "#" or "*".
            strDtmf = Replace(strDtmf, "*", "F")
            strDtmf = Replace(strDtmf, "#", "E")
            objValue = StringToNumarray(strDtmf)
            itmDtmfSequence.Fields("DTMFChannelPresetSequence").ValueNumList(intDtmfItem) = objValue

        Next

    End Sub

    ''' <summary>
    ''' <para>
    ''' Sets the DTMFChannelPresetSequenceUI field of item 65 from the DTMFChannelPresetSequence 
    ''' field. The former is a string field presented to the user on the service string grid. 
    ''' The latter is a numeric vector bound to the dialogue.
    ''' </para>
    ''' </summary>
    ''' <param name="provider">the XPA interface object used to access dialogue data. It 
    ''' implements the IProvider interface
    ''' </param>
    ''' <param name="derivedFieldID">the name of the accessor field
    ''' </param>
    ''' <param name="recordNumber">the number of the row of that field
    ''' </param>
    Public Sub GetChannelPreset(ByVal provider As Types.Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)

        Dim itmDtmfSequence As Types.IdbItem
        Dim intDtmfItem As Integer
        Dim strDtmf As String
        Dim objValue As ComVectorLib1.VLong

        itmDtmfSequence = provider.Items(65)


        'Loop thru each DTMF sequence.
        For intDtmfItem = 1 To itmDtmfSequence.RecordCount

            ' Every record is rebuilt from its numeric vector, and its SortOrder is reset to its
            ' record position.
            objValue = itmDtmfSequence.Fields("DTMFChannelPresetSequence").ValueNumList(intDtmfItem)
            strDtmf = NumarrayToString(objValue)
            strDtmf = Replace(strDtmf, "F", "*")
            strDtmf = Replace(strDtmf, "E", "#")
            itmDtmfSequence.Fields("DTMFChannelPresetSequenceUI").ValueString(intDtmfItem) = strDtmf

            ' Make the Sort Order = Record ID 
            itmDtmfSequence.Fields("SortOrder").ValueLong(intDtmfItem) = intDtmfItem

        Next


    End Sub

End Module
