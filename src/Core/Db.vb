Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>Runs SQL against the PostgreSQL database that web.config names, each value a parameter @p0, @p1, ...</summary>
    Friend Module Db
        ''' <summary>
        ''' Each call opens its own connection from the "Mediware" connection string and disposes it
        ''' before returning; the adapter's Fill opens and closes the connection itself, so there is
        ''' no explicit Open.
        ''' </summary>
        Function GetTable(ByVal sSql As String, ByVal ParamArray oValues() As Object) As DataTable
            Dim oDt As New DataTable
            Using oCon As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Mediware").ConnectionString),
                  oCmd As New NpgsqlCommand(sSql, oCon),
                  oAdapter As New NpgsqlDataAdapter(oCmd)
                For i As Integer = 0 To oValues.Length - 1
                    ' Parameters are named by position to match @p0, @p1 in the SQL. For example,
                    ' values ("x", Nothing) bind p0 = "x" and p1 = DBNull, so a Nothing still
                    ' binds as SQL NULL.
                    oCmd.Parameters.AddWithValue("p" & i, If(oValues(i), DBNull.Value))
                Next
                oAdapter.Fill(oDt)
            End Using
            Return oDt
        End Function
    End Module
End Namespace
