Namespace Cylaza.Sysatro.CAS.Core
    Public Class MenuBLL
        ''' <summary>The menus of a module that the user may use, by CMENU_UNIQUEID.</summary>
        Public Function GetUserMenuData(ByVal HoCode As String, ByVal UserCode As String, ByVal UserName As String, ByVal ModuleCode As String, ByVal MenuType As String, ByVal ParentMenu As String) As DataTable
            Return GetTable("SELECT cmenu_uniqueid FROM user_menu WHERE usercode = @p0 AND module = @p1", UserCode, ModuleCode)
        End Function
    End Class
End Namespace
