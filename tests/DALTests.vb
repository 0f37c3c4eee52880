Imports System.Reflection
Imports THEMEPROCBS.FAS.DAL
Imports Xunit

Public Class DALTests
    <Fact>
    Public Sub EveryDALClassCanBeCreated()
        Dim colDAL() As Object = {New clsDAL_FASGLEnquiry, New clsDAL_FASLedgerEnquiry, New DAL_BOEntry,
            New DAL_BrTaskPrmLink, New DAL_GLHeadCode, New DAL_MiscTrans, New DAL_MiscTrans_BPV,
            New DAL_MiscTrans_BPVRO, New DAL_ReadyForEOD, New DAL_ServiceTaxTxn, New DAL_ServiceTaxTxn_SO,
            New DAL_ServiceTaxTxnCPV, New DAL_TaskBrLink, New DAL_TaskEntity, New DAL_TaskExecute}
        Assert.DoesNotContain(Nothing, colDAL)
    End Sub

    <Fact>
    Public Sub FuncInitCompLoadsTheSettings()
        Dim strCnStr As String = Environment.GetEnvironmentVariable("THEMEPROCBS_CNSTR")
        Dim strType As String = Environment.GetEnvironmentVariable("THEMEPROCBS_DBTYPE")
        Assert.False(String.IsNullOrEmpty(strCnStr))
        Assert.False(String.IsNullOrEmpty(strType))
        For Each objDAL As Object In {New clsDAL_FASGLEnquiry, New clsDAL_FASLedgerEnquiry}
            objDAL.FuncInitComp()
            Assert.Equal(strCnStr, CStr(FieldOf(objDAL, "P_cnStr")))
            Assert.Equal(strType, CStr(FieldOf(objDAL, "P_strType")))
            Assert.Equal(strType, CStr(FieldOf(objDAL, "objDB").propDBType))
        Next
    End Sub

    Private Function FieldOf(ByVal objDAL As Object, ByVal strName As String) As Object
        Return objDAL.GetType().GetField(strName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objDAL)
    End Function
End Class
