Namespace UI
''' <summary>
''' The tree view of fldTreeField: a check-box tree of records.
''' </summary>
Friend Class CustomTreeView
    Inherits TreeView

End Class
End Namespace
