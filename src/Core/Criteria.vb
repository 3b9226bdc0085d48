Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>Conditions of a Retrieve, each "field operator value", all of which a row must meet.</summary>
    Public Class Criteria
        Private ReadOnly oItems As New List(Of Tuple(Of String, String, Object))

        Public Sub Clear()
            oItems.Clear()
        End Sub

        Public Sub Add(ByVal sField As String, ByVal sOperator As String, ByVal oValue As Object, ByVal sOption As String)
            oItems.Add(Tuple.Create(sField, sOperator, oValue))
        End Sub

        ''' <summary>The WHERE clause; each value is added to oValues and named by its parameter @pN.</summary>
        Friend Function ToWhere(ByVal oValues As List(Of Object)) As String
            Dim oParts As New List(Of String)
            For Each oItem In oItems
                oParts.Add(oItem.Item1 & " " & oItem.Item2 & " @p" & oValues.Count)
                oValues.Add(oItem.Item3)
            Next
            Return If(oParts.Count = 0, "", " WHERE " & String.Join(" AND ", oParts))
        End Function
    End Class
End Namespace
