Namespace Cylaza.Mediware.CAS.Core
    Public Class PatientBLL
        ''' <summary>The registered patient's row.</summary>
        Public Function GetPatientById(ByVal sPtNo As String, ByVal sOption1 As String, ByVal sOption2 As String, ByVal sOption3 As String, ByVal sOption4 As String) As DataTable
            ' Only sPtNo is used, and the four option arguments are ignored. An unknown number
            ' gives a table with no rows.
            Return Db.GetTable("SELECT * FROM patient WHERE pt_no = @p0", sPtNo)
        End Function
    End Class
End Namespace
