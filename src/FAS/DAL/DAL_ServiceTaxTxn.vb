' Defines three data-access classes with the same instance state. Each holds a dataset slot, an
' empty working dataset, an en-US language tag, integer results, parameter collections, three-slot
' string arrays, an error-message string preset to an empty ERRMSG element, and framework helpers.
' Each class also constructs its own voucher-entry data-access object and validation object, so
' building any one instance builds those two as well.
#Region "Imports"

Imports THEMEPROCBSFRW.FRW
Imports TTDataAccess.FRW
Imports THEMEPROCBS.BRValidation
Imports THEMEPROCBS.BEApplicationLayer.FAS
Imports THEMEPROCBS.FAS.DAL
#End Region

Namespace FAS.DAL




''' <summary>
''' Field initializers using New run at construction, so each instance gets its own helper objects
''' rather than sharing them with other instances or classes.
''' </summary>
Public Class DAL_ServiceTaxTxn

    Private DSObj As DataSet
    Private dsOM As New DataSet
    Private strLang As String = "en-US"

    ''' <summary>
    ''' Both fields are Integer and start at 0; a class-level Dim is Private.
    ''' </summary>
    Dim p_Result, intResult As Integer

    Dim colParam, colParamName As Collection
    Dim ColnEntVar() As Collection
    Private strTName, XMLSchema As String

    Dim StrRet() As String = New String(2) {}
    Dim StrLclRet() As String = New String(2) {}

    Private strUnqID, strUsrID, strMnuID, strScrID, strLogDt, strOPRTN As String
    ''' <summary>
    ''' Starts as an empty ERRMSG element rather than Nothing, unlike the string fields above.
    ''' </summary>
    Private StrErrMsg As String = "<ERRMSG></ERRMSG>"

    Private objBSyGen As New THEMEPROCBS.THEMEPROCBSGEN.clsTHEMEPROCBSGEN()
    Private objdb As New TTDataAccess.FRW.TTDataAccess.DataAccess
    Private objTxn As New TTDataAccess.FRW.TTDataAccess.DAComCon
    Private objTTDepr As New THEMEPROCBSFRW.FRW.TTDeveloper.StrManip
    Private objXMLMsg As New THEMEPROCBSFRW.FRW.TTXMLMessage.clsXMLMessage()
    Private objBConfg As New THEMEPROCBSFRW.FRW.CBS_Config.CBS_Config()
    Private objUnAuth As New THEMEPROCBSFRW.FRW.TTUnAuthorized.TTUnAuthorized()
    ''' <summary>
    ''' Constructing this class also constructs a clsDAL_VoucherEntry, so whatever that constructor
    ''' does runs here too.
    ''' </summary>
    Dim objVch As New clsDAL_VoucherEntry
    Dim objbr As New ClsBRValidation
End Class

''' <summary>
''' Holds the same fields and initial values as DAL_ServiceTaxTxn, declared separately, so a change
''' to one class's defaults is not picked up by the other two.
''' </summary>
Public Class DAL_ServiceTaxTxn_SO

    Private DSObj As DataSet
    Private dsOM As New DataSet
    Private strLang As String = "en-US"

    Dim p_Result, intResult As Integer

    Dim colParam, colParamName As Collection
    Dim ColnEntVar() As Collection
    Private strTName, XMLSchema As String

    Dim StrRet() As String = New String(2) {}
    Dim StrLclRet() As String = New String(2) {}

    Private strUnqID, strUsrID, strMnuID, strScrID, strLogDt, strOPRTN As String
    Private StrErrMsg As String = "<ERRMSG></ERRMSG>"

    Private objBSyGen As New THEMEPROCBS.THEMEPROCBSGEN.clsTHEMEPROCBSGEN()
    Private objdb As New TTDataAccess.FRW.TTDataAccess.DataAccess
    Private objTxn As New TTDataAccess.FRW.TTDataAccess.DAComCon
    Private objTTDepr As New THEMEPROCBSFRW.FRW.TTDeveloper.StrManip
    Private objXMLMsg As New THEMEPROCBSFRW.FRW.TTXMLMessage.clsXMLMessage()
    Private objBConfg As New THEMEPROCBSFRW.FRW.CBS_Config.CBS_Config()
    Private objUnAuth As New THEMEPROCBSFRW.FRW.TTUnAuthorized.TTUnAuthorized()
    Dim objVch As New clsDAL_VoucherEntry
    Dim objbr As New ClsBRValidation
End Class
''' <summary>
''' Third copy of the same field set, with its own voucher-entry and validation objects.
''' </summary>
Public Class DAL_ServiceTaxTxnCPV

    Private DSObj As DataSet
    Private dsOM As New DataSet
    Private strLang As String = "en-US"

    Dim p_Result, intResult As Integer

    Dim colParam, colParamName As Collection
    Dim ColnEntVar() As Collection
    Private strTName, XMLSchema As String

    Dim StrRet() As String = New String(2) {}
    Dim StrLclRet() As String = New String(2) {}

    Private strUnqID, strUsrID, strMnuID, strScrID, strLogDt, strOPRTN As String
    Private StrErrMsg As String = "<ERRMSG></ERRMSG>"

    Private objBSyGen As New THEMEPROCBS.THEMEPROCBSGEN.clsTHEMEPROCBSGEN()
    Private objdb As New TTDataAccess.FRW.TTDataAccess.DataAccess
    Private objTxn As New TTDataAccess.FRW.TTDataAccess.DAComCon
    Private objTTDepr As New THEMEPROCBSFRW.FRW.TTDeveloper.StrManip
    Private objXMLMsg As New THEMEPROCBSFRW.FRW.TTXMLMessage.clsXMLMessage()
    Private objBConfg As New THEMEPROCBSFRW.FRW.CBS_Config.CBS_Config()
    Private objUnAuth As New THEMEPROCBSFRW.FRW.TTUnAuthorized.TTUnAuthorized()
    Dim objVch As New clsDAL_VoucherEntry
    Dim objbr As New ClsBRValidation
End Class
End Namespace
