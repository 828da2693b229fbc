Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' An admission not yet discharged, an unknown number, or Nothing (sent as null, which matches
    ''' no row) yields no row and so the empty string.
    ''' </summary>
    Public Class IPDischargeBLL
        ''' <summary>"" unless the admission is discharged.</summary>
        Public Function CheckDischarge(ByVal sIpNo As String) As String
            Dim dt As DataTable = SqlHelper.GetDataTable("select ipd_discharge from admission where ip_no = @p0 and ipd_discharge is not null", sIpNo)
            If dt.Rows.Count = 0 Then Return ""
            ' The hh and tt specifiers give a 12-hour clock.
            Return "Patient discharged on " & CDate(dt.Rows(0)("ipd_discharge")).ToString("dd/MM/yyyy hh:mm tt")
        End Function
    End Class
End Namespace
