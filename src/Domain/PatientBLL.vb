Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    Public Class PatientBLL
        ''' <summary>A patient number has this many characters; typed digits are padded to it.</summary>
        Private Const PatientNumberWidth As Integer = 10

        Public Function PatientNumberConvert(ByVal sPatientNo As String) As String
            sPatientNo = sPatientNo.Trim().ToUpper()
            If sPatientNo <> "" AndAlso sPatientNo.All(AddressOf Char.IsDigit) Then
                Return sPatientNo.PadLeft(PatientNumberWidth, "0"c)
            End If
            Return sPatientNo
        End Function

        ''' <summary>The patient's current admission, or no row.</summary>
        Public Function GetPatientIPDetails(ByVal sPatientNo As String) As DataTable
            Return SqlHelper.GetDataTable("select pt_no, ip_no, ipd_date, do_code from admission where pt_no = @p0 and ipd_discharge is null order by ipd_date desc limit 1", sPatientNo)
        End Function

        ''' <summary>The patient's name, gender and age today in years, months and days.</summary>
        Public Function GetPatientById(ByVal sPatientNo As String) As DataTable
            Return SqlHelper.GetDataTable("select ptc_ptname, ptc_sex as gender, extract(year from a)::int as ptn_yearage, " &
                "extract(month from a)::int as ptn_monthage, extract(day from a)::int as ptn_dayage " &
                "from patient, age(current_date, ptd_dob) a where pt_no = @p0", sPatientNo)
        End Function
    End Class
End Namespace
