Namespace Cylaza.Mediware.CAS.Core
    Public Class MandatoryPageParameterSettingBLL
        ''' <summary>The mandatory checklist items of the menu page (OP or IP) not yet recorded for the visit and doctor, joined by ", ".</summary>
        Public Function ValidateViaCheckList(ByVal sVisitNo As String, ByVal sDoCode As String, ByVal iMenuId As Integer, ByVal sOpIp As String) As String
            Return Db.GetTable("SELECT COALESCE(string_agg(c.itemname, ', ' ORDER BY c.itemname), '') FROM mandatorychecklist c" &
                               " WHERE c.menuid = @p0 AND c.opip = @p1 AND NOT EXISTS (SELECT 1 FROM checklistrecord r" &
                               " WHERE r.visitno = @p2 AND r.docode = @p3 AND r.itemname = c.itemname)", iMenuId, sOpIp, sVisitNo, sDoCode).Rows(0)(0)
        End Function
    End Class
End Namespace
