Option Explicit On
#Region "Imports Directives"
Imports Types.Extensions
Imports System.Collections.Generic

#End Region

Friend Module modComboItems

    ''' <summary>
    ''' The list is cleared and given the single "Undefined" item before the lookup. Callers
    ''' therefore see that item even when the function returns False. Only MappingID -1 is
    ''' accepted.
    ''' </summary>
    Public Function GetComboItemsByUIID(ByVal tier As Types.Itier, ByVal provider As Types.Iprovider, _
        ByVal uiid As String, ByVal recordNumber As Integer, ByVal comboItems As List(Of String)) As Boolean

        'Fill this list with the combobox items.

        If comboItems IsNot Nothing Then
            comboItems.Clear()
            comboItems.Add("Undefined")
        End If

        Dim fld As Types.IdbField = provider.Field(uiid)

        Select Case fld.MappingID

            Case -1

            Case Else
                Return False

        End Select

        Return True

    End Function
End Module
