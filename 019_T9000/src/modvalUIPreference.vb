Imports T9000.eProgDataPointers

Imports Types
Imports XpaCore
Imports TSSResources = TerminalSupportSoftwareResources


Module modvalUIPreference

    ''' <summary>
    ''' Returns False only when the user answers No. If no key is mapped to Preset Channel or
    ''' Channel Preset Call, nothing is asked and True is returned.
    ''' </summary>
    Public Function ValidateFuncKey(ByRef objTier As Itier) As Boolean

        Dim funcKey As Short
        Dim fldFuncKeyN As IdbField
        Dim c As Collection
        Dim fldName As String
        Dim objprovider As Iprovider
        Dim strCurrentFKeys As String = String.Empty
        Dim funcKeyName As String = String.Empty
        Dim funcKeyDesc As String = String.Empty
        Dim response As MsgBoxResult

        '* Set 'ValidateFuncKey' to True (Assume user elects to proceed).
        ValidateFuncKey = True
        c = New Collection
        objprovider = objTier.CurrentProvider

        '* Determine which Function Key(s) are currently enabled.
        For funcKey = 1 To objprovider.Items(ePartitionNumbers.DSDBM_FUNCTION_KEY_PART).RecordCount
            ' Fields are named FunctionKey1 up to the record count of the function key partition.
            fldName = "FunctionKey" & funcKey
            fldFuncKeyN = objprovider.Field(fldName)

            '* Build-up list of enabled Function Key(s).
            If (fldFuncKeyN.ValueLong(1) = eFunctionKeyMapping.eFKChannelPresetCall) Or _
                (fldFuncKeyN.ValueLong(1) = eFunctionKeyMapping.eFKPresetChannel) Then

                funcKeyDesc = objTier.Messenger.GetFieldLabel(fldName)

                '* Add Operating Mode ([Conventional], [MPT], or null), if applicable, to Function Key description. 
                Dim fldKeyOpMode As IdbField = objprovider.Items(ePartitionNumbers.DSDBM_FUNCTION_KEY_PART).Fields(eDatabaseFields.DSDBM_FN_KEY_OP_MODE)

                ' The operating mode is read at the key's number, while each key's own field is
                ' read at index 1.
                If fldKeyOpMode.ValueLong(funcKey) = eFunctionKeyOperatingMode.eFKConventionalMode Then
                    funcKeyDesc = "[Conventional] " & "Function " & funcKeyDesc
                ElseIf fldKeyOpMode.ValueLong(funcKey) = eFunctionKeyOperatingMode.eFKMPTMode Then
                    funcKeyDesc = "[MPT] " & "Function " & funcKeyDesc
                Else
                    funcKeyDesc = "Function " & funcKeyDesc
                End If

                ' Every entry starts with " and ", so the list is " and Function A and Function B"
                ' before it is shown.
                strCurrentFKeys = strCurrentFKeys & " and " & funcKeyDesc

                fldKeyOpMode = Nothing

                ' Only the names gathered here are reset after a Yes, so the reset matches the
                ' list shown.
                c.Add(fldName)

            End If

        Next
        '* Does user wish to proceed?
        If c.Count <> 0 Then

            funcKeyName = TSSResources.Properties.Resources.ChangingThisValueWillSet_Tk0_BackToNone_Tk1_DoYouStillWantToContinue
            ' Mid from character 5 drops the leading " and" of the first entry, giving " Function
            ' A and Function B".
            response = objTier.Messenger.MsgBox( _
                                                funcKeyName, _
                                                MsgBoxStyle.YesNo Or MsgBoxStyle.Information, _
                                                Mid(strCurrentFKeys, 5), vbCr)

            '* YES --> Set all enabled Function Key(s) to "None" (0), 
            If response = MsgBoxResult.Yes Then
                '* Turn-off current Function Key(s).
                For funcKey = 1 To c.Count
                    ' Collection indexes start at 1, hence 1 To c.Count.
                    fldFuncKeyN = objprovider.Field(c(funcKey))
                    fldFuncKeyN.ValueLong(1) = eFunctionKeyMapping.eFKNone
                Next
            Else
                '* NO --> Do NOT proceed.
                ValidateFuncKey = False
            End If

        End If

        fldFuncKeyN = Nothing
        objprovider = Nothing

        Return ValidateFuncKey

    End Function

End Module
