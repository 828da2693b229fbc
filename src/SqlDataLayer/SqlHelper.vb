Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.SqlDataLayer
    ''' <summary>
    ''' Data access the business classes share: PostgreSQL through Npgsql, the connection string
    ''' "CAS" from the configuration, and every value a parameter (@p0, @p1, ... in order).
    ''' </summary>
    Public Class SqlHelper
        Public Shared Function OpenConnection() As NpgsqlConnection
            Dim cn As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            cn.Open()
            Return cn
        End Function

        Public Shared Function GetDataTable(ByVal sSql As String, ByVal ParamArray oValues() As Object) As DataTable
            Using cn As NpgsqlConnection = OpenConnection()
                Return GetDataTable(cn, sSql, oValues)
            End Using
        End Function

        ''' <summary>Runs the statement on an open connection, inside its transaction if one is open.</summary>
        Public Shared Function GetDataTable(ByVal cn As NpgsqlConnection, ByVal sSql As String, ByVal ParamArray oValues() As Object) As DataTable
            Using cmd As New NpgsqlCommand(sSql, cn)
                For i As Integer = 0 To oValues.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, If(oValues(i), DBNull.Value))
                Next
                Dim dt As New DataTable
                Using da As New NpgsqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
                Return dt
            End Using
        End Function
    End Class
End Namespace
