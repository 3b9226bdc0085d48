Namespace Cylaza.Mediware.CAS.Core
    Public Class PharmacyBLL
        ''' <summary>The pharmacy bill's row, with its walk-in buyer.</summary>
        Public Function PB_BilledDetails(ByVal sBillNo As String, ByVal bOption1 As Boolean, ByVal bOption2 As Boolean, ByVal sOption As String) As DataTable
            Return Db.GetTable("SELECT * FROM pharmacybill WHERE billno = @p0", sBillNo)
        End Function
    End Class
End Namespace
