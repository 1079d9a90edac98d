' Opening a page: the tier may refuse it, or put the radio in the state the page needs first (a
' calibration page takes the radio into test mode and starts the page's test).
Partial Public Class clsTransformer

    ''' <summary>
    ''' Whether the page userControlName (shown as formName) may open; the validator tells the user
    ''' why not. Any page may open without a tier.
    ''' </summary>
    Private Function PermissionToOpenFormByFormName(userControlName As String, Optional formName As String = "") As Boolean Implements Itransformer.PermissionToOpenFormByFormName
        Return mobjValidator Is Nothing OrElse mobjValidator.PermissionToOpenFormByFormName(userControlName, formName)
    End Function

End Class
