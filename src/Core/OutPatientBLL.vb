Namespace Cylaza.Mediware.CAS.Core
    Public Class OutPatientBLL
        ''' <summary>The insurance company or scheme of the patient's visit, with the scheme's description.</summary>
        Public Function GetPtInsuranceScheme(ByVal sPtNo As String, ByVal sVisitNo As String) As DataTable
            Return Db.GetTable("SELECT v.schemecode, v.inscode, s.schemedesc FROM visit v LEFT JOIN scheme s ON s.schemecode = v.schemecode" &
                               " WHERE v.pt_no = @p0 AND v.visitno = @p1", sPtNo, sVisitNo)
        End Function
    End Class
End Namespace
