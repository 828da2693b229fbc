Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    Public Class MenuBLL
        ''' <summary>CMENU_UNIQUEID of the user's menu items of one type in a module.</summary>
        Public Function GetUserMenuData(ByVal sHoCode As String, ByVal sUserCode As String, ByVal sUserName As String, ByVal sModule As String, ByVal sMenuType As String, ByVal sParent As String) As DataTable
            Return SqlHelper.GetDataTable("select cmenu_uniqueid from user_menu where ho_code = @p0 and us_code = @p1 and cmc_module = @p2 and cmc_menutype = @p3", sHoCode, sUserCode, sModule, sMenuType)
        End Function
    End Class
End Namespace
