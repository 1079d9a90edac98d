Namespace UI
Partial Friend Class usrctlAddressBook
    Inherits UI.XPAUserControlBase

    Private Sub usrctlAddressBook_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SuspendLayout()
        ' All four P25 group boxes share one position. LayoutCorrectGroupBox shows at most one, so
        ' they stack in a single slot.
        Me.grpTalkgroup.Location = Me.grpChannelOrGroup.Location
        Me.grpCallList.Location = Me.grpChannelOrGroup.Location
        Me.grpPhoneCallList.Location = Me.grpChannelOrGroup.Location
        Call LayoutCorrectGroupBox()
        Me.ResumeLayout()
    End Sub

    Private Sub LayoutCorrectGroupBox()
        Dim displayEntryType As XpaCore.dsdbm_p25AddressBookEntry_t
        ' An entry type matching none of the listed values hides all four group boxes.
        displayEntryType = CType(CInt(Me.FldComboField1.Ifield_GetValue), XpaCore.dsdbm_p25AddressBookEntry_t)
        Me.SuspendLayout()
        Me.grpChannelOrGroup.Visible = (displayEntryType = XpaCore.dsdbm_p25AddressBookEntry_t.ETSI_P25_CHANNEL OrElse displayEntryType = XpaCore.dsdbm_p25AddressBookEntry_t.ETSI_P25_GROUP)
        Me.grpTalkgroup.Visible = (displayEntryType = XpaCore.dsdbm_p25AddressBookEntry_t.ETSI_P25_TALKGROUP)
        Me.grpCallList.Visible = (displayEntryType = XpaCore.dsdbm_p25AddressBookEntry_t.ETSI_P25_CALL_LIST)
        Me.grpPhoneCallList.Visible = displayEntryType = XpaCore.dsdbm_p25AddressBookEntry_t.ETSI_P25_PHONE_CALL_LIST
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Re-run on every type change so the visible group box follows the selected type.
    ''' </summary>
    Private Sub FldComboField1_Change(ByVal sender As Object, ByVal e As EventArgs) Handles FldComboField1.Change
        LayoutCorrectGroupBox()
    End Sub

    Private Sub ImportButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _importButton.Click
        Dim openFileDialog = New OpenFileDialog()
        openFileDialog.Filter = TerminalSupportSoftwareResources.Properties.Resources.ExtFilterForXmlFiles
        ' Cancelling stores no filename and runs no import.
        If openFileDialog.ShowDialog() = DialogResult.OK Then
            TransformerInterface.SetValueByUIID("DSDBM_ADDRESS_BOOK_IMPORT_FILENAME", openFileDialog.FileName, 1, True, False, True)
            TransformerInterface.ExecuteTrigger("DSDBM_ADDRESS_BOOK_IMPORT", 1)
        End If
    End Sub

End Class
End Namespace
