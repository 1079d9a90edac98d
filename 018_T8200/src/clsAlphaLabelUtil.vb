Imports System.Collections.Generic
Imports System.Linq
Imports DorteTia.VB6Library
Imports Garteno.XpaPublicInterface
Imports Types
Imports XpaCore
Imports XpaCore.CommonTier
Imports Garteno.DataSchema.dsdbm_alphaLabelType_t

Public Class clsAlphaLabelUtil
    Inherits LabelUtil

    ''' <summary>
    ''' Pads item 79 to MaxRecords first so that every global list pointer slot exists before it is
    ''' zeroed.
    ''' </summary>
    Public Function ResetGlobalListPointers(ByVal tier As Itier) As Boolean

        Dim itemAlphaLabelValues As IdbItem

        itemAlphaLabelValues = tier.CurrentProvider.Items(79)

        While itemAlphaLabelValues.RecordCount < itemAlphaLabelValues.MaxRecords
            itemAlphaLabelValues.AddRecord()
        End While

        For ixRecord = 1 To itemAlphaLabelValues.RecordCount
            itemAlphaLabelValues.Fields("DSDBM_GLOBAL_LIST_POINTER").ValueLong(ixRecord) = 0
        Next

        itemAlphaLabelValues = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Makes the record count equal MaxRecords exactly. The first loop adds records and the second
    ''' removes them, always from the end.
    ''' </summary>
    Public Overloads Sub SyncroniseGlobalListPointerCount(ByVal provider As Iprovider)

        Dim itemAlphaLabelValues As IdbItem

        itemAlphaLabelValues = provider.Items(79)

        While itemAlphaLabelValues.RecordCount < itemAlphaLabelValues.MaxRecords
            itemAlphaLabelValues.AddRecord()
        End While

        While itemAlphaLabelValues.RecordCount > itemAlphaLabelValues.MaxRecords
            itemAlphaLabelValues.DeleteRecord(itemAlphaLabelValues.RecordCount)
        End While

        itemAlphaLabelValues = Nothing

    End Sub

    ''' <summary>
    ''' Walks backwards from the end, dropping letters until the length fits while keeping every
    ''' digit met on the way. For example, "Channel12" with lngLen 6 gives "Chan12". If every
    ''' character is a digit and the string is too long, it comes back unchanged. An empty string
    ''' gives an empty result.
    ''' </summary>
    Public Overloads Function ShortenString(ByVal strString As String, ByVal lngLen As Integer) As String

        Dim lngStringLength As Integer
        Dim lngIndex As Integer
        Dim strChar As String

        Dim strNumbers As String = String.Empty

        strChar = String.Empty

        lngStringLength = Len6(strString)

        If lngStringLength <= lngLen Then Return strString

        For lngIndex = Len6(strString) To 1 Step -1

            strChar = Mid(strString, lngIndex, 1)

            Select Case Asc(strChar)

                Case Asc("0") To Asc("9")
                    strNumbers = strChar & strNumbers

                Case Else
                    lngStringLength = lngStringLength - 1

            End Select

            If lngStringLength <= lngLen Then

                ' The character at lngIndex is already in strNumbers if it is a digit, and dropped
                ' if not, so only the part before it is kept.
                strNumbers = Left(strString, lngIndex - 1) & strNumbers

                Exit For

            End If

        Next

        Return strNumbers

    End Function

    Public Function ValidateRadioName(ByVal tier As Itier, ByVal value As String) As Boolean

        Dim lngNewLabelLength As Integer
        Dim lngRadioNameLength As Integer
        Dim lngMaxLabelLength As Integer
        Dim lngRecord As Integer
        Dim activeItems(3) As Tuple(Of Integer, String)

        Dim message As String = String.Empty

        Dim isValid As Boolean
        Dim providerAlphalabel As Iprovider

        lngRadioNameLength = Len6(value)

        isValid = True

        providerAlphalabel = tier.CurrentProvider

        lngMaxLabelLength = CInt(providerAlphalabel.Items(73).Fields("DSDBM_ALPHA_LABEL_LABEL").Max)

        activeItems(0) = New Tuple(Of Integer, String)(5, "ChannelLabel")
        activeItems(1) = New Tuple(Of Integer, String)(16, "GroupLabel")
        activeItems(2) = New Tuple(Of Integer, String)(1123, "ChannelLabel")
        activeItems(3) = New Tuple(Of Integer, String)(1016, "GroupLabel")

        ' Checks channel and group labels in items 5, 16, 1123 and 1016, and stops at the first
        ' label that is too long.
        For ixItem = 0 To 3

            If isValid Then

                With providerAlphalabel.Items(activeItems(ixItem).Item1).Fields(activeItems(ixItem).Item2)

                    For lngRecord = 1 To .RecordCount

                        lngNewLabelLength = Len6(.ValueString(lngRecord))

                        ' Uses >= so the combined length must be strictly less than the field
                        ' maximum, as the message states.
                        If (lngNewLabelLength + lngRadioNameLength) >= lngMaxLabelLength Then
                            isValid = False
                            Exit For
                        End If

                    Next

                End With

            End If

            If Not isValid Then Exit For

        Next ixItem

        providerAlphalabel = Nothing

        If Not isValid Then

            message = TerminalSupportSoftwareResources.Properties.Resources.TheCombinedLengthOfTheRadioNameAndAnyChannelOrGroupLabelMustBeLessThan_Tk0_CharactersOneOrMoreLabels

            tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, CStr(lngMaxLabelLength))

        End If

        Return isValid

    End Function

    ''' <summary>
    ''' Adds one alpha label record for each distinct non-empty label, in order of first appearance.
    ''' It links them into a circular, doubly linked list and points every source record at its
    ''' label. All stored links are 0-based, so they hold the record number minus 1.
    ''' </summary>
    Public Sub CopyUniqueWorkgroupAssignmentLabelsToAlphaLabelItem(ByVal provider As Iprovider, ByVal item As IdbItem, ByVal virtualLabelFieldName As String,
                                                                   ByVal referenceFieldName As String, ByVal labelType As dsdbm_alphaLabelType_t)

        Dim lngProviderAlphalabel As Integer = -1
        Dim lngPrevRecord As Integer = -1
        Dim itemAlphalabel As IdbItem
        Dim virtualIndexFieldDefinition As IdbField
        Dim referenceFieldDefinition As IdbField

        itemAlphalabel = provider.Items(73)

        virtualIndexFieldDefinition = item.Fields(virtualLabelFieldName)
        referenceFieldDefinition = item.Fields(referenceFieldName)

        ' Deferred query: Count, First, Last and For Each each run it again over the current
        ' values.
        Dim groups As IEnumerable(Of Tuple(Of String, IEnumerable(Of Integer))) =
            From record In item.RecordNumbers
            Select record, name = virtualIndexFieldDefinition.ValueString(record)
            Where Not String.IsNullOrEmpty(name)
            Group record By name Into Group
            Select New Tuple(Of String, IEnumerable(Of Integer))(name, Group)

        Dim lastLabel As String, firstLabel As String

        If groups.Count <> 0 Then

            lastLabel = groups.Last.Item1
            firstLabel = groups.First.Item1

            For Each group In groups

                Dim ixNewItemAlphalabel As Integer
                Dim labelRecord As String

                Dim ixRecordNumber As Integer
                Dim referenceFieldValueToUpdate As IEnumerable(Of Integer)

                ixNewItemAlphalabel = itemAlphalabel.AddRecord()

                labelRecord = group.Item1
                referenceFieldValueToUpdate = group.Item2

                If lngProviderAlphalabel = -1 Then lngProviderAlphalabel = ixNewItemAlphalabel

                If labelRecord = firstLabel Then
                    ' The pointer slot for a label type is at record labelType + 1. It holds the
                    ' 0-based index of the first new label.
                    provider.Items(79).Fields("DSDBM_GLOBAL_LIST_POINTER").ValueLong(labelType + 1) = ixNewItemAlphalabel - 1
                End If

                ' This is the fix for that hideous bug ID 2272
                ixRecordNumber = referenceFieldValueToUpdate.First

                ' The reference points at the first source record that uses this label.
                itemAlphalabel.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(ixNewItemAlphalabel) = labelRecord
                itemAlphalabel.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(ixNewItemAlphalabel) = ixRecordNumber - 1
                itemAlphalabel.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(ixNewItemAlphalabel) = labelType

                If lngPrevRecord <> -1 Then

                    itemAlphalabel.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(ixNewItemAlphalabel) = lngPrevRecord - 1
                    itemAlphalabel.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngPrevRecord) = ixNewItemAlphalabel - 1

                End If

                ' Closes the ring from the last label back to the first. With a single label, both
                ' links point to that label itself.
                If labelRecord = lastLabel Then

                    itemAlphalabel.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngProviderAlphalabel) = ixNewItemAlphalabel - 1
                    itemAlphalabel.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(ixNewItemAlphalabel) = lngProviderAlphalabel - 1

                End If

                lngPrevRecord = ixNewItemAlphalabel

                For Each recordNumber As Integer In group.Item2
                    referenceFieldDefinition.ValueLong(recordNumber) = ixNewItemAlphalabel - 1
                Next

            Next

        End If

    End Sub

    ''' <summary>
    ''' Returns True only when no list member label exceeds 12 characters. Message lists are checked
    ''' only when item 206 exists. Both checks run before anything is shown, so one prompt lists
    ''' every problem.
    ''' </summary>
    Public Overridable Function BackwardsCompatibilityCheckForInvalidStatusAndMessageListMemberLabels(ByVal provider As Iprovider, ByVal messenger As ITransMessage) As Boolean

        Dim errorMessages As List(Of String) = New List(Of String)
        Dim invalidLabels As IEnumerable(Of String)

        If provider.Items.Exists(206) Then

            Const maxSupportedListLabelSizeThreshold As Integer = 12

            Dim invalidMessageListLabels As IEnumerable(Of String)
            invalidMessageListLabels = gobjLocalTier.MessageLists.BackwardsCompatibilityGetInvalidMemberLabels(provider, maxSupportedListLabelSizeThreshold)
            AddErrorMessageIfInvalidLabelsExist(invalidMessageListLabels, TerminalSupportSoftwareResources.Properties.Resources.MessageListMembers,
                                                errorMessages)

        End If

        invalidLabels = gobjLocalTier.StatusLists.BackwardsCompatibilityGetInvalidMemberLabels(provider, 12)
        AddErrorMessageIfInvalidLabelsExist(invalidLabels, TerminalSupportSoftwareResources.Properties.Resources.StatusListMembers, errorMessages)

        If Not errorMessages.Any Then Return True

        messenger.ShowTodoList(TerminalSupportSoftwareResources.Properties.Resources.BackwardsCompatibilityListMemberLabelTooLongPrompt, errorMessages)

        messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.BackwardsCompatibilityListMemberLabelTooLongPrompt,
                         MsgBoxStyle.Exclamation)

        Return False

    End Function

    Private Sub AddErrorMessageIfInvalidLabelsExist(ByVal invalidLabels As IEnumerable(Of String), ByVal type As String, ByVal errors As List(Of String))

        If Not invalidLabels.Any Then Return

        errors.Add(
            String.Format(TerminalSupportSoftwareResources.Properties.Resources.TheFollowing_HaveLabelsThatAreTooLong, type, System.Environment.NewLine,
                          String.Join(System.Environment.NewLine, invalidLabels)))

    End Sub

End Class
