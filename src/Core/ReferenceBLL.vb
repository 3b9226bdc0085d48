Namespace Cylaza.Mediware.CAS.Core
    Public Class ReferenceBLL
        ''' <summary>True when the visit is marked emergency.</summary>
        Public Function CheckEmergency(ByVal sVisitNo As String) As Boolean
            Return Db.GetTable("SELECT 1 FROM visit WHERE visitno = @p0 AND emergency", sVisitNo).Rows.Count > 0
        End Function
    End Class
End Namespace
