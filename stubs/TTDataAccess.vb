' Stand-in for the maker's data-access assembly TTDataAccess, which can't be had here. It runs on
' PostgreSQL through Npgsql and holds only what the DAL classes use.
Imports Npgsql

Namespace TTDataAccess.FRW.TTDataAccess

Public Class DataAccess
    Public Property propDBType As String
End Class

Public Class DAComCon
    ''' <summary>
    ''' Runs the procedure strSPName (a set-returning function on PostgreSQL) with strUnqID as its
    ''' one parameter, on the database named by THEMEPROCBS_CNSTR, and returns every result table.
    ''' </summary>
    Public Function FuncSPRtnDS(ByVal strUnqID As String, ByVal strSPName As String) As DataSet
        Dim DSet As New DataSet
        Using cn As New NpgsqlConnection(Environment.GetEnvironmentVariable("THEMEPROCBS_CNSTR"))
            Dim cmd As New NpgsqlCommand("SELECT * FROM " & strSPName & "($1)", cn)
            cmd.Parameters.AddWithValue(strUnqID)
            Dim da As New NpgsqlDataAdapter(cmd)
            da.Fill(DSet)
        End Using
        Return DSet
    End Function
End Class
End Namespace
