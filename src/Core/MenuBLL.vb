Namespace Cylaza.Mediware.CAS.Core
    Public Class MenuBLL
        ''' <summary>The menu items of a module, menu type and page that the user of the hospital has rights to, by group and item.</summary>
        Public Function GetUserMenuData(ByVal sHoCode As String, ByVal sUserCode As String, ByVal sUserName As String,
                                        ByVal sModule As String, ByVal sMenuType As String, ByVal sPage As String) As DataTable
            Return Db.GetTable("SELECT g.menugroupid, g.menugroup, m.menuid, m.menuname, m.menuurl" &
                               " FROM menu m JOIN menugroup g ON g.menugroupid = m.menugroupid" &
                               " JOIN usermenuright r ON r.menuid = m.menuid AND r.hocode = @p0 AND r.usercode = @p1" &
                               " WHERE m.module = @p2 AND m.menutype = @p3 AND m.page = @p4" &
                               " ORDER BY g.menugroupid, m.menuid", sHoCode, sUserCode, sModule, sMenuType, sPage)
        End Function
    End Class
End Namespace
