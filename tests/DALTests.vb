Imports System.Reflection
Imports Npgsql
Imports THEMEPROCBS.FAS.DAL
Imports Xunit

Public Class DALTests
    <Fact>
    Public Sub EveryDALClassCanBeCreated()
        ' Constructing each DAL class also runs its field initialisers, so one failing initialiser
        ' makes the test throw.
        Dim colDAL() As Object = {New clsDAL_FASGLEnquiry, New clsDAL_FASLedgerEnquiry, New DAL_BOEntry,
            New DAL_BrTaskPrmLink, New DAL_GLHeadCode, New DAL_MiscTrans, New DAL_MiscTrans_BPV,
            New DAL_MiscTrans_BPVRO, New DAL_ReadyForEOD, New DAL_ServiceTaxTxn, New DAL_ServiceTaxTxn_SO,
            New DAL_ServiceTaxTxnCPV, New DAL_TaskBrLink, New DAL_TaskEntity, New DAL_TaskExecute}
        ' New never yields Nothing, so this passes as long as every constructor returned.
        Assert.DoesNotContain(Nothing, colDAL)
    End Sub

    <Fact>
    Public Sub FuncInitCompLoadsTheSettings()
        Dim strCnStr As String = Environment.GetEnvironmentVariable("THEMEPROCBS_CNSTR")
        Dim strType As String = Environment.GetEnvironmentVariable("THEMEPROCBS_DBTYPE")
        ' Both variables must be set, or comparing the loaded fields with Nothing could pass
        ' without loading anything.
        Assert.False(String.IsNullOrEmpty(strCnStr))
        Assert.False(String.IsNullOrEmpty(strType))
        For Each objDAL As Object In {New clsDAL_FASGLEnquiry, New clsDAL_FASLedgerEnquiry}
            ' objDAL is typed Object, so this call and propDBType are bound at run time.
            objDAL.FuncInitComp()
            Assert.Equal(strCnStr, CStr(FieldOf(objDAL, "P_cnStr")))
            Assert.Equal(strType, CStr(FieldOf(objDAL, "P_strType")))
            Assert.Equal(strType, CStr(FieldOf(objDAL, "objDB").propDBType))
        Next
    End Sub

    <Fact>
    Public Sub FnFetchHeadDetlGivesTheRowsOfTheId()
        Using cn As New NpgsqlConnection(Environment.GetEnvironmentVariable("THEMEPROCBS_CNSTR"))
            cn.Open()
            ' Clearing the id first keeps reruns from adding duplicate rows.
            Dim cmd As New NpgsqlCommand("DELETE FROM FAS_GLHEADCODE WHERE UNQID = $1", cn)
            cmd.Parameters.AddWithValue("TEST-HEAD")
            cmd.ExecuteNonQuery()
            For Each strHead As String In {"HEAD-A", "HEAD-B"}
                ' A fresh command per row is needed because the earlier one already holds the $1
                ' parameter from the delete.
                cmd = New NpgsqlCommand("INSERT INTO FAS_GLHEADCODE (UNQID, HEADCODE) VALUES ($1, $2)", cn)
                cmd.Parameters.AddWithValue("TEST-HEAD")
                cmd.Parameters.AddWithValue(strHead)
                cmd.ExecuteNonQuery()
            Next
        End Using
        Dim arrRet() As String = New DAL_GLHeadCode().FnFetchHeadDetl("TEST-HEAD")
        ' An id with rows should give "-1" in slot 0, and both head codes in slot 1.
        Assert.Equal("-1", arrRet(0))
        Assert.Contains("HEAD-A", arrRet(1))
        Assert.Contains("HEAD-B", arrRet(1))

        ' An id with no rows should give "0" and Nothing.
        arrRet = New DAL_GLHeadCode().FnFetchHeadDetl("TEST-NO-ROWS")
        Assert.Equal("0", arrRet(0))
        Assert.Null(arrRet(1))
    End Sub

    <Fact>
    Public Sub FnFetchHeadDetlRethrowsADatabaseError()
        Dim strCnStr As String = Environment.GetEnvironmentVariable("THEMEPROCBS_CNSTR")
        Try
            ' A later Database keyword in the connection string takes the place of the earlier
            ' one, so the server rejects the connection.
            Environment.SetEnvironmentVariable("THEMEPROCBS_CNSTR", strCnStr & ";Database=no_such_database")
            Assert.Throws(Of PostgresException)(Function() New DAL_GLHeadCode().FnFetchHeadDetl("TEST-HEAD"))
        Finally
            ' The real string is restored even on failure, so later tests in the process still
            ' reach the database.
            Environment.SetEnvironmentVariable("THEMEPROCBS_CNSTR", strCnStr)
        End Try
    End Sub

    Private Function FieldOf(ByVal objDAL As Object, ByVal strName As String) As Object
        ' A misspelt name makes GetField return Nothing, and the test fails on GetValue.
        Return objDAL.GetType().GetField(strName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objDAL)
    End Function
End Class
