Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    Public Class ParameterSettingsBLL
        ''' <summary>The hospital's parameters.</summary>
        Public Function RetrieveparamData(ByVal sHoCode As String) As DataTable
            ' Every column comes back, including hon_gracehours, which CheckOccupDate reads; an
            ' unknown code gives an empty table.
            Return SqlHelper.GetDataTable("select * from hospital where ho_code = @p0", sHoCode)
        End Function
    End Class
End Namespace
