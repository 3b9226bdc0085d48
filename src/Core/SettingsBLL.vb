Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core
    Public Class SettingsBLL
        ''' <summary>The hospital settings row.</summary>
        Public Function GetHospitalSettings() As HospitalSettingsDto
            ' LIMIT 1 has no ORDER BY, so if the table holds several rows, which one is read is
            ' not fixed.
            Dim oDt As DataTable = Db.GetTable("SELECT webimagepath FROM hospitalsettings LIMIT 1")
            Dim oSettings As New HospitalSettingsDto
            ' With no row, WebImagePath stays Nothing, and a NULL column gives "".
            If oDt.Rows.Count > 0 Then oSettings.WebImagePath = oDt.Rows(0)("webimagepath").ToString
            Return oSettings
        End Function
    End Class
End Namespace
