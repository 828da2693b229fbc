Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    Public Class BedShiftListBLL
        ''' <summary>
        ''' 0 when the package does not cover the bed's room type, -1 when the admission's patient
        ''' has already spent the package's days in that room type, else the package code.
        ''' </summary>
        Public Function GetPackageBedAvail(ByVal sPkCode As String, ByVal sBedCode As String, ByVal sIpNo As String) As Integer
            Dim dt As DataTable = SqlHelper.GetDataTable("select case when k.pk_code is null then 0 " &
                "when (select coalesce(sum(ceil(extract(epoch from coalesce(m.rmd_relesedate, localtimestamp) - m.rmd_occupdate) / 86400)), 0) " &
                "from rmall m where m.ip_no = @p2 and m.rt_code = b.rt_code and m.rmc_occupby = 'P') >= k.pkn_days then -1 " &
                "else k.pk_code end from bed b left join package_roomtype k on k.rt_code = b.rt_code and k.pk_code = @p0 " &
                "where b.bd_code = @p1", CInt(sPkCode), sBedCode, sIpNo)
            If dt.Rows.Count = 0 Then Return 0
            Return CInt(dt.Rows(0)(0))
        End Function
    End Class
End Namespace
