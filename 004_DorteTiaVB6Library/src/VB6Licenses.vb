''' <summary>
''' Plain list of key and ProgID pairs; Add and Remove shadow the List members to give the classic
''' signatures.
''' </summary>
<VB6Object("VBRUN.Licenses")> _
Public Class VB6Licenses
    Inherits System.Collections.Generic.List(Of VB6LicenseInfo)

    'add(string) as string 
    Public Shadows Function Add(ByVal licenseKey As String, _
                                       Optional ByVal progID As String = "") As String
        ' The key is neither checked nor deduplicated, and is returned unchanged.
        MyBase.Add(New VB6LicenseInfo(licenseKey, progID))
        Return licenseKey
    End Function

    'remove(int) 
    Public Shadows Sub Remove(ByVal index As Integer)
        ' The index is zero-based; an index out of range throws.
        RemoveAt(index)
    End Sub

    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6Licenses
        Return VB6Variant.ConvertToType(Of VB6Licenses)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6Licenses) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6Licenses)(obj)
    End Operator

End Class
