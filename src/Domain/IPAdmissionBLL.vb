Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    Public Class IPAdmissionBLL
        ''' <summary>The names of those who hold the bed now, in the hospital's admissions.</summary>
        Public Function GetOccupiedBedDetails(ByVal sBedCode As String, ByVal sHoCode As String) As DataTable
            Return SqlHelper.GetDataTable("select p.ptc_ptname from rmall m join patient p on p.pt_no = m.pt_no " &
                "join admission a on a.ip_no = m.ip_no where m.bd_code = @p0 and a.ho_code = @p1 and " & InPatientBLL.Held & " order by m.rm_slno", sBedCode, sHoCode)
        End Function
    End Class
End Namespace
