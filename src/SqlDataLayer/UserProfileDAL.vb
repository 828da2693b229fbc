Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.SqlDataLayer
    Public Class UserProfileDAL
        ''' <summary>The user's rights on one menu item of a module in a hospital.</summary>
        Public Function GetUserRightsByUniqueid(ByVal sUserCode As String, ByVal sModule As String, ByVal sUniqueId As String, ByVal sHoCode As String) As UserRightsDto
            ' Only the add right is read; umc_add holds Y when the user may add.
            Dim dt As DataTable = SqlHelper.GetDataTable("select umc_add from user_menu where us_code = @p0 and cmc_module = @p1 and cmenu_uniqueid = @p2 and ho_code = @p3", sUserCode, sModule, sUniqueId, sHoCode)
            ' No matching row, or any value other than exactly Y (y or null included), leaves Add
            ' false; with several matches only the first row counts.
            Return New UserRightsDto With {.Add = dt.Rows.Count > 0 AndAlso dt.Rows(0)("umc_add").ToString() = "Y"}
        End Function
    End Class
End Namespace
