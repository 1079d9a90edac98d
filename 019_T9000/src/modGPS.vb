Imports Types
Imports ComVectorLib1
Imports XpaCore
Imports System.Math

Imports Garteno.XpaPublicInterface

Module modGPS


    ''' <summary>
    ''' This sets the GPS Position On PTT in GUI for single
    ''' or 2 EPTT events.
    ''' </summary>
    ''' <param name="provider">Provider Object to access data on one or more instances</param>
    ''' <param name="derivedFieldID">Field name of the field being set</param>
    ''' <param name="recordNumber">Record Number of changed field being set</param>
    Public Sub SetGPSPosOnPTT(provider As Types.Iprovider,
                                     derivedFieldID As String,
                                     recordNumber As Integer)
        Dim networksItem As Types.IdbItem
        Dim gpsItem As Types.IdbItem
        Dim intNumOfNetworks As Integer

        networksItem = provider.Items(21)
        gpsItem = provider.Items(69)

        ' The vector gets one entry per network record of item 21.
        intNumOfNetworks = networksItem.RecordCount

        ' derivedFieldID and recordNumber are ignored, so all four vectors are rebuilt on each
        ' call. The first name is the item 69 field and the second the item 21 field.
        Call PopulateGpsField("GPSNetworkSendPosOnPTT", "cboGPSNetworkSendPosOnPTT",
                              intNumOfNetworks, networksItem, gpsItem)
        Call PopulateGpsField("GPSNetworkSendPosOnEPTT1", "cboGPSNetworkSendPosOnEPTT1",
                             intNumOfNetworks, networksItem, gpsItem)
        Call PopulateGpsField("GPSNetworkSendPosOnEPTT2", "cboGPSNetworkSendPosOnEPTT2",
                              intNumOfNetworks, networksItem, gpsItem)
        Call PopulateGpsField("PttGPSSuppressionTime", "PttGPSSuppressionTime",
                              intNumOfNetworks, networksItem, gpsItem)
    End Sub

    Private Sub PopulateGpsField(uiid As String, fieldName As String, numberOfNetworks As Integer,
                                 networksItem As Types.IdbItem, gpsItem As Types.IdbItem)
        ' --------------------------------------------------------------------
        ' Purpose   :   Copies gps config  in item 21 to config in item 69
        ' Output    :   Field is kept in sync in the GUI
        ' -------------------------------------------------------------------

        Dim numListVector As New VLong
        ' Capacity only reserves space. Entries are added one per network below.
        Dim networksField As Types.IdbField

        'Pre-allocate memory
        numListVector.Capacity = numberOfNetworks

        'Set field object access
        networksField = networksItem.Fields(fieldName)

        For networkCounter = 1 To numberOfNetworks
            'Load collection
            Call numListVector.Add(networksField.ValueLong(networkCounter))
        Next

        ' The whole list is stored on record 1 of item 69. Entry i-1 holds network record i.
        gpsItem.Fields(uiid).ValueNumList(1) = numListVector


    End Sub
    ''' <summary>
    ''' This gets from the list to the dropdownlist
    ''' </summary>
    ''' <param name="provider"> Provider Object</param>
    ''' <param name="derivedFieldID">Field Being Set</param>
    ''' <param name="recordNumber">Changed Record Number</param>
    Public Sub GetGPSPosOnPTT(provider As Types.Iprovider,
                                     derivedFieldID As String,
                                     recordNumber As Integer)
        Dim networksItem As Types.IdbItem
        Dim gpsItem As Types.IdbItem

        networksItem = provider.Items(21)
        gpsItem = provider.Items(69)

        Call PopulateNetworkField("GPSNetworkSendPosOnPTT", "cboGPSNetworkSendPosOnPTT",
                              networksItem, gpsItem)
        Call PopulateNetworkField("GPSNetworkSendPosOnEPTT1", "cboGPSNetworkSendPosOnEPTT1",
                             networksItem, gpsItem)
        Call PopulateNetworkField("GPSNetworkSendPosOnEPTT2", "cboGPSNetworkSendPosOnEPTT2",
                              networksItem, gpsItem)
        Call PopulateNetworkField("PttGPSSuppressionTime", "PttGPSSuppressionTime",
                              networksItem, gpsItem)
    End Sub

    Private Sub PopulateNetworkField(uiid As String, fieldName As String,
                                 networkItem As Types.IdbItem, gpsItem As Types.IdbItem)
        ' --------------------------------------------------------------------
        ' Purpose   :   Populate field from Number List ( Network ) with info from ( gps )
        ' Output    :   Field is kept in sync in the GUI
        ' -------------------------------------------------------------------

        Dim gpsField As Types.IdbField

        Dim networksField As VLong
        Dim intNumberOfNetworks As Integer

        'Set Gui General Field Access
        networksField = gpsItem.Fields(uiid).ValueNumList(1)
        'Set GPS Item Field
        intNumberOfNetworks = networksField.Count
        ' gpsField is the item 21 field. It receives one value per vector entry, and the count
        ' comes from the vector, not from item 21's RecordCount.
        gpsField = networkItem.Fields(fieldName)
        'Loop records
        For networkCounter As Integer = 1 To intNumberOfNetworks
            ' The vector is 0-based and records are 1-based, so entry 0 goes to network record 1.
            gpsField.ValueLong(networkCounter) = networksField.Item(networkCounter - 1)
        Next

    End Sub


End Module
