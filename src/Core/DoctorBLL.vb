Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core
    Public Class DoctorBLL
        ''' <summary>The doctors that meet every criterion.</summary>
        Public Function Retrieve(ByVal oCriteria As Criteria) As List(Of DoctorDto)
            ' The list starts empty, so ToWhere numbers the criteria from @p0.
            Dim oValues As New List(Of Object)
            ' Arguments are evaluated left to right, so ToWhere fills oValues before ToArray
            ' copies them.
            Dim oDt As DataTable = Db.GetTable("SELECT salutation, docname, docqualification FROM doctor" & oCriteria.ToWhere(oValues), oValues.ToArray)
            ' Select() with no filter takes every row. ToString turns a NULL column into an empty
            ' string rather than Nothing.
            Return oDt.Select().Select(Function(row) New DoctorDto With {
                .Salutation = row("salutation").ToString,
                .DocName = row("docname").ToString,
                .DocQualification = row("docqualification").ToString}).ToList
        End Function
    End Class
End Namespace
