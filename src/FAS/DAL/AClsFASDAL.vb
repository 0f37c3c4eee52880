' Declares data-access classes for ledger screens that keep helper objects, connection handles and
' work buffers as per-instance fields. clsDAL_FASGLEnquiry and clsDAL_FASLedgerEnquiry share one
' layout. In each, FuncInitComp copies the connection string and database type from a
' clsTHEMEPROCBS instance into fields and a fresh DataAccess, and FnAssignToDS adds string columns
' to the first row of a caller's dataset. DAL_GLHeadCode turns an identifier into a status code
' and dataset XML through DAComCon and StrManip. Its working values, such as DSObj and p_Result,
' are instance fields, so overlapping calls on one instance would share them.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data
Imports THEMEPROCBSFRW.FRW
Imports THEMEPROCBSFRW.FRW.TTDeveloper
Imports TTDataAccess.FRW.TTDataAccess
Imports THEMEPROCBS.DAL_THEMEPROCBS.clsTHEMEPROCBS


Namespace FAS.DAL

#Region " GL Enquiry - Class "

''' <summary>
''' Keeps per-instance helpers and buffers for GL enquiry. Its behavior is limited to FuncInitComp,
''' FnAssignToDS and the ScrXmlSchema store.
''' </summary>
Public Class clsDAL_FASGLEnquiry
    ''' <summary>
    ''' Both are String and stay Nothing until FuncInitComp fills them.
    ''' </summary>
    Private P_strType, P_cnStr As String
    Private drSqlRead As SqlDataReader
    Private droleRead As OleDbDataReader
    Private lngRows, lngCols, lngLoop As Long
    Private StrRetValue As String
    Private _ScrXmlSchema As String
    Private Result As Integer
    Private strerrmsg As String
    ''' <summary>
    ''' Declared with upper bound 2, so each of these arrays has three slots, indexes 0 to 2.
    ''' </summary>
    Private StrLclRet(2) As String
    ''' <summary>
    ''' Dim at class level makes these fields Private, the same as the Private declarations above.
    ''' </summary>
    Dim strUnAuth(2) As String
    Dim intResult As Integer
    Dim strscreen As String
    Dim strCrtdBy, strCrtdDt, strMnuId, strOprn, strTblName, strxmlstring, IsHistory As String
    Dim ObjTTdll As New TTDeveloper.StrManip
    Dim objtdll As New TTDeveloper.StrManip
    Dim ObjTHEMEPROCBS As New DAL_THEMEPROCBS.clsTHEMEPROCBS
    Dim cnSQL As New SqlConnection
    Dim cnOLE As New OleDbConnection
    Dim objErr As New TTErrorHandler.ErrorHandler
    ''' <summary>
    ''' FuncInitComp replaces this instance, so it only serves until that call.
    ''' </summary>
    Dim objDB As New DataAccess
    Dim objTHEMEPROCBSGEN As New THEMEPROCBSGEN.clsTHEMEPROCBSGEN
    Dim objTxn As New DAComCon
    Dim objxml As New TTXMLMessage.clsXMLMessage
    Dim objunauth As New TTUnAuthorized.TTUnAuthorized
    ''' <summary>
    ''' Only dsup and ds fall under As New, and each gets its own empty DataSet. dss, dsby, objdss
    ''' and DSobj start as Nothing.
    ''' </summary>
    Dim dss As DataSet, dsup, ds As New DataSet, dsby, objdss, DSobj As DataSet
    Private StrRet(2) As String
    Private colParam, colparamname As Collection
    Private colResult() As Collection
    Private colDisplay As New Collection
    Private colnEntVar() As Collection

    ''' <summary>
    ''' Copies the connection string and database type into fields and configures a new DataAccess
    ''' with the type. Nothing is returned, so callers use it only for its side effects.
    ''' </summary>
    Public Function FuncInitComp() As Object
        Try
            P_cnStr = ObjTHEMEPROCBS.GetCnStr
            P_strType = ObjTHEMEPROCBS.GetDBType
            ' A fresh DataAccess drops any settings on the field-initialised one. propDBType must
            ' be set after this line, or the value would land on the discarded object.
            objDB = New DataAccess
            objDB.propDBType = P_strType
        Catch
            ' A bare Throw rethrows the original exception with its stack. Fields assigned before
            ' the failure keep their new values.
            Throw
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Adds ItmName as a String column to the first table and writes ItmVal into row 0. The table
    ''' must already have a row, because with none Rows(0) throws. A name already present makes
    ''' Columns.Add throw, so each name can be added once per table. Example: ItmName "BRID" with
    ''' ItmVal "01" gives a new column BRID holding "01" in row 0 and DBNull in any other rows.
    ''' </summary>
    Private Function FnAssignToDS(ByRef DSet As DataSet, ByVal ItmName As String, ByVal ItmVal As String) As Object
        Try
            DSet.Tables(0).Columns.Add(ItmName, Type.GetType("System.String"))
            ' An ItmVal of Nothing raises here, after the column was already added. A retry with
            ' the same name then fails at Columns.Add.
            DSet.Tables(0).Rows(0).Item(ItmName) = ItmVal.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Plain get and set over _ScrXmlSchema with no checks, so Nothing is accepted.
    ''' </summary>
    Public Property ScrXmlSchema() As String
        Get
            ScrXmlSchema = _ScrXmlSchema
        End Get
        Set(ByVal Value As String)
            _ScrXmlSchema = Value
        End Set
    End Property
End Class

#End Region

#Region " GL Ledger Enquiry - Class "

''' <summary>
''' Same field layout and members as clsDAL_FASGLEnquiry, with each instance keeping its own copies
''' of the helpers and buffers.
''' </summary>
Public Class clsDAL_FASLedgerEnquiry
    Private P_strType, P_cnStr As String
    Private drSqlRead As SqlDataReader
    Private droleRead As OleDbDataReader
    Private lngRows, lngCols, lngLoop As Long
    Private StrRetValue As String
    Private _ScrXmlSchema As String
    Private Result As Integer
    Private strerrmsg As String
    Private StrLclRet(2) As String
    Dim strUnAuth(2) As String
    Dim intResult As Integer
    Dim strscreen As String
    Dim strCrtdBy, strCrtdDt, strMnuId, strOprn, strTblName, strxmlstring, IsHistory As String
    Dim ObjTTdll As New TTDeveloper.StrManip
    Dim objtdll As New TTDeveloper.StrManip
    Dim ObjTHEMEPROCBS As New DAL_THEMEPROCBS.clsTHEMEPROCBS
    Dim cnSQL As New SqlConnection
    Dim cnOLE As New OleDbConnection
    Dim objErr As New TTErrorHandler.ErrorHandler
    Dim objDB As New DataAccess
    Dim objTHEMEPROCBSGEN As New THEMEPROCBSGEN.clsTHEMEPROCBSGEN
    Dim objTxn As New DAComCon
    Dim objxml As New TTXMLMessage.clsXMLMessage
    Dim objunauth As New TTUnAuthorized.TTUnAuthorized
    ''' <summary>
    ''' As in the GL enquiry class, only dsup and ds start as new DataSets.
    ''' </summary>
    Dim dss As DataSet, dsup, ds As New DataSet, dsby, objdss, DSobj As DataSet
    Private StrRet(2) As String
    Private colParam, colparamname As Collection
    Private colResult() As Collection
    Private colDisplay As New Collection
    Private colnEntVar() As Collection


    ''' <summary>
    ''' Follows the same steps as the GL enquiry version: read the connection string and type, then
    ''' build and configure a new DataAccess.
    ''' </summary>
    Public Function FuncInitComp() As Object
        Try
            P_cnStr = ObjTHEMEPROCBS.GetCnStr
            P_strType = ObjTHEMEPROCBS.GetDBType
            objDB = New DataAccess
            objDB.propDBType = P_strType
        Catch
            Throw
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Needs a first table with at least one row and a column name not yet in it. The GL enquiry
    ''' class shows the worked case.
    ''' </summary>
    Private Function FnAssignToDS(ByRef DSet As DataSet, ByVal ItmName As String, ByVal ItmVal As String) As Object
        Try
            DSet.Tables(0).Columns.Add(ItmName, Type.GetType("System.String"))
            DSet.Tables(0).Rows(0).Item(ItmName) = ItmVal.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Property ScrXmlSchema() As String
        Get
            ScrXmlSchema = _ScrXmlSchema
        End Get
        Set(ByVal Value As String)
            _ScrXmlSchema = Value
        End Set
    End Property
End Class

#End Region

''' <summary>
''' Holds its own helper objects and buffers per instance. Constructing it also constructs a
''' clsDAL_VoucherEntry and a ClsBRValidation.
''' </summary>
Public Class DAL_BOEntry
    Private DSObj As DataSet, dsOM As New DataSet
    ''' <summary>
    ''' The language tag defaults to en-US for each new instance.
    ''' </summary>
    Private strLang As String = "en-US"
    Private p_Result, intResult As Integer
    Private colParam, colParamName As Collection
    Private ColnEntVar() As Collection
    Private strTName, XMLSchema As String
    ''' <summary>
    ''' StrErrMsg starts as an empty ERRMSG element rather than Nothing, while the other strings on
    ''' this line start as Nothing.
    ''' </summary>
    Private strUnqID, strUsrID, strMnuID, strScrID, strLogDt, strOPRTN As String, StrErrMsg As String = "<ERRMSG></ERRMSG>"
    Private StrRet(2), StrLclRet(2) As String
    Private objBSyGen As New THEMEPROCBS.THEMEPROCBSGEN.clsTHEMEPROCBSGEN
    Private objdb As New TTDataAccess.FRW.TTDataAccess.DataAccess
    Private objTxn As New TTDataAccess.FRW.TTDataAccess.DAComCon
    Private objTTDepr As New THEMEPROCBSFRW.FRW.TTDeveloper.StrManip
    Private objXMLMsg As New THEMEPROCBSFRW.FRW.TTXMLMessage.clsXMLMessage
    Private objBConfg As New THEMEPROCBSFRW.FRW.CBS_Config.CBS_Config
    Private objUnAuth As New THEMEPROCBSFRW.FRW.TTUnAuthorized.TTUnAuthorized
    Private objVch As New clsDAL_VoucherEntry
    Private objbr As New THEMEPROCBS.BRValidation.ClsBRValidation
End Class

''' <summary>
''' Carries the same helper set as DAL_BOEntry minus the voucher helper, plus an extra strLogDtTime
''' field.
''' </summary>
Public Class DAL_BrTaskPrmLink
    Private DSObj As DataSet, dsOM As New DataSet
    Private strLang As String = "en-US"
    Private p_Result, intResult As Integer
    Private colParam, colParamName As Collection
    Private ColnEntVar() As Collection
    ''' <summary>
    ''' Unlike in DAL_BOEntry, StrErrMsg here has no initializer and starts as Nothing.
    ''' </summary>
    Private strTName, StrErrMsg, XMLSchema As String
    Private StrRet(2), StrLclRet(2) As String
    Private strUnqID, strLogDtTime, strUsrID, strMnuID, strScrID, strLogDt, strOPRTN As String
    Private objBSyGen As New THEMEPROCBS.THEMEPROCBSGEN.clsTHEMEPROCBSGEN
    Private objdb As New TTDataAccess.FRW.TTDataAccess.DataAccess
    Private objTxn As New TTDataAccess.FRW.TTDataAccess.DAComCon
    Private objTTDepr As New THEMEPROCBSFRW.FRW.TTDeveloper.StrManip
    Private objXMLMsg As New THEMEPROCBSFRW.FRW.TTXMLMessage.clsXMLMessage
    Private objBConfg As New THEMEPROCBSFRW.FRW.CBS_Config.CBS_Config
    Private objUnAuth As New THEMEPROCBSFRW.FRW.TTUnAuthorized.TTUnAuthorized
    Private objbr As New THEMEPROCBS.BRValidation.ClsBRValidation
End Class

''' <summary>
''' Holds the head-code lookup. DSObj and p_Result are fields that FnFetchHeadDetl overwrites on
''' each call.
''' </summary>
Public Class DAL_GLHeadCode
    Private DSObj As DataSet, dsOM As New DataSet
    Private strLang As String = "en-US"
    Private p_Result, intResult As Integer
    Private colParam, colParamName As Collection
    Private ColnEntVar() As Collection
    Private strTName, StrErrMsg, XMLSchema As String
    Private StrRet(2), StrLclRet(2) As String
    Private strUnqID, strUsrID, strMnuID, strScrID, strLogDt, strLogDtTime, strOPRTN, strOprBrID As String
    Private objBSyGen As New THEMEPROCBS.THEMEPROCBSGEN.clsTHEMEPROCBSGEN
    Private objdb As New TTDataAccess.FRW.TTDataAccess.DataAccess
    Private objTxn As New TTDataAccess.FRW.TTDataAccess.DAComCon
    Private objTTDepr As New THEMEPROCBSFRW.FRW.TTDeveloper.StrManip
    Private objXMLMsg As New THEMEPROCBSFRW.FRW.TTXMLMessage.clsXMLMessage
    Private objBConfg As New THEMEPROCBSFRW.FRW.CBS_Config.CBS_Config
    Private objUnAuth As New THEMEPROCBSFRW.FRW.TTUnAuthorized.TTUnAuthorized
    Private objbr As New THEMEPROCBS.BRValidation.ClsBRValidation

    ''' <summary>
    ''' Reads and writes XMLSchema directly, so the property and that field always hold the same
    ''' value.
    ''' </summary>
    Public Property ScrXmlSchema() As String
        Get
            ScrXmlSchema = XMLSchema
        End Get
        Set(ByVal Value As String)
            XMLSchema = Value
        End Set
    End Property
    ''' <summary>
    ''' Runs FAS_SGLHEADCODELIST for StrUnqID and returns a three-slot array. Slot 0 is "-1" when
    ''' p_Result is -1, which is set when the first result table has rows, and slot 1 then holds the
    ''' dataset as XML. A first table with no rows, or no table at all, gives "0" and leaves slot 1
    ''' Nothing. Slot 2 is never filled.
    ''' </summary>
    Public Function FnFetchHeadDetl(ByVal StrUnqID As String) As String()
        Try
            ' A local array, so each call returns a fresh three-slot result that later calls
            ' cannot alter.
            Dim arrRet(2) As String
            With objTxn
                ' Both collections are replaced with empty ones on every call before the query
                ' runs.
                colParamName = New Collection
                colParam = New Collection
                ' If this returns Nothing, the Tables.Count check below raises and the Catch
                ' rethrows it.
                DSObj = .FuncSPRtnDS(StrUnqID, "FAS_SGLHEADCODELIST")
                ' Reset because p_Result is a field. Without it, a -1 left by an earlier call
                ' would survive a result with no tables.
                p_Result = 0
                If DSObj.Tables.Count > 0 Then
                    If DSObj.Tables(0).Rows.Count > 0 Then
                        p_Result = -1
                    Else
                        p_Result = 0
                    End If
                End If
            End With

            ' Example: a first table with 3 rows sets p_Result to -1 and takes the Else branch,
            ' while a dataset with no tables keeps 0 and takes this branch.
            If p_Result <> -1 Then
                arrRet(0) = "0"

            Else
                arrRet(0) = "-1"
                ' The conversion happens before Finally clears DSObj, so the XML string survives
                ' in arrRet(1).
                arrRet(1) = objTTDepr.FnDSToXML(DSObj)
            End If
            Return arrRet
        Catch
            Throw
        Finally
            ' Runs on both the return path and the rethrow path, so the field never keeps a
            ' dataset between calls.
            DSObj = Nothing
        End Try
    End Function

End Class

''' <summary>
''' Same fields and initial values as DAL_BOEntry, including the per-instance clsDAL_VoucherEntry.
''' </summary>
Public Class DAL_MiscTrans
    Private DSObj As DataSet, dsOM As New DataSet
    Private strLang As String = "en-US"
    Private p_Result, intResult As Integer
    Private colParam, colParamName As Collection
    Private ColnEntVar() As Collection
    Private strTName, XMLSchema As String
    Private StrRet(2), StrLclRet(2) As String
    Private strUnqID, strUsrID, strMnuID, strScrID, strLogDt, strOPRTN As String, StrErrMsg As String = "<ERRMSG></ERRMSG>"
    Private objBSyGen As New THEMEPROCBS.THEMEPROCBSGEN.clsTHEMEPROCBSGEN
    Private objdb As New TTDataAccess.FRW.TTDataAccess.DataAccess
    Private objTxn As New TTDataAccess.FRW.TTDataAccess.DAComCon
    Private objTTDepr As New THEMEPROCBSFRW.FRW.TTDeveloper.StrManip
    Private objXMLMsg As New THEMEPROCBSFRW.FRW.TTXMLMessage.clsXMLMessage
    Private objBConfg As New THEMEPROCBSFRW.FRW.CBS_Config.CBS_Config
    Private objUnAuth As New THEMEPROCBSFRW.FRW.TTUnAuthorized.TTUnAuthorized
    Private objVch As New clsDAL_VoucherEntry
    Private objbr As New THEMEPROCBS.BRValidation.ClsBRValidation

End Class

''' <summary>
''' Field layout identical to DAL_MiscTrans, with each instance building its own helper objects.
''' </summary>
Public Class DAL_MiscTrans_BPV
    Private DSObj As DataSet, dsOM As New DataSet
    Private strLang As String = "en-US"
    Private p_Result, intResult As Integer
    Private colParam, colParamName As Collection
    Private ColnEntVar() As Collection
    Private strTName, XMLSchema As String
    Private StrRet(2), StrLclRet(2) As String
    Private strUnqID, strUsrID, strMnuID, strScrID, strLogDt, strOPRTN As String, StrErrMsg As String = "<ERRMSG></ERRMSG>"
    Private objBSyGen As New THEMEPROCBS.THEMEPROCBSGEN.clsTHEMEPROCBSGEN
    Private objdb As New TTDataAccess.FRW.TTDataAccess.DataAccess
    Private objTxn As New TTDataAccess.FRW.TTDataAccess.DAComCon
    Private objTTDepr As New THEMEPROCBSFRW.FRW.TTDeveloper.StrManip
    Private objXMLMsg As New THEMEPROCBSFRW.FRW.TTXMLMessage.clsXMLMessage
    Private objBConfg As New THEMEPROCBSFRW.FRW.CBS_Config.CBS_Config
    Private objUnAuth As New THEMEPROCBSFRW.FRW.TTUnAuthorized.TTUnAuthorized
    Private objVch As New clsDAL_VoucherEntry
    Private objbr As New THEMEPROCBS.BRValidation.ClsBRValidation

End Class

''' <summary>
''' Same layout again, and StrErrMsg starts as an empty ERRMSG element as in DAL_MiscTrans.
''' </summary>
Public Class DAL_MiscTrans_BPVRO
    Private DSObj As DataSet, dsOM As New DataSet
    Private strLang As String = "en-US"
    Private p_Result, intResult As Integer
    Private colParam, colParamName As Collection
    Private ColnEntVar() As Collection
    Private strTName, XMLSchema As String
    Private StrRet(2), StrLclRet(2) As String
    Private strUnqID, strUsrID, strMnuID, strScrID, strLogDt, strOPRTN As String, StrErrMsg As String = "<ERRMSG></ERRMSG>"
    Private objBSyGen As New THEMEPROCBS.THEMEPROCBSGEN.clsTHEMEPROCBSGEN
    Private objdb As New TTDataAccess.FRW.TTDataAccess.DataAccess
    Private objTxn As New TTDataAccess.FRW.TTDataAccess.DAComCon
    Private objTTDepr As New THEMEPROCBSFRW.FRW.TTDeveloper.StrManip
    Private objXMLMsg As New THEMEPROCBSFRW.FRW.TTXMLMessage.clsXMLMessage
    Private objBConfg As New THEMEPROCBSFRW.FRW.CBS_Config.CBS_Config
    Private objUnAuth As New THEMEPROCBSFRW.FRW.TTUnAuthorized.TTUnAuthorized
    Private objVch As New clsDAL_VoucherEntry
    Private objbr As New THEMEPROCBS.BRValidation.ClsBRValidation

End Class

End Namespace
