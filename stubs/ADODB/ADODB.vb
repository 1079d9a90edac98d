' Stand-in for the ADODB interop assembly (Microsoft ActiveX Data Objects 2.x), which no registry
' serves. It holds only the members that 004_DorteTiaVB6Library names: Recordset.ActiveConnection
' and Source with their Let_ accessors, and the Field type. No data access is done.
Namespace ADODB

    Public Class Recordset
        Public Property ActiveConnection As Object
        Public Property Source As Object

        ''' <summary>Assigns a connection string, as ADO's property Let does.</summary>
        Public Sub Let_ActiveConnection(ByVal connectionString As String)
            ActiveConnection = connectionString
        End Sub

        ''' <summary>Assigns a command text, as ADO's property Let does.</summary>
        Public Sub Let_Source(ByVal commandText As String)
            Source = commandText
        End Sub
    End Class

    Public Class Field
    End Class

End Namespace
