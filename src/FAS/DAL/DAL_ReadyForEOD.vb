' Declares a data-access class made up only of instance fields: a dataset slot, an empty working
' dataset, an en-US language tag, integer results, parameter collections, two three-slot string
' arrays and framework helper objects. Each helper is created when an instance is constructed, so
' every instance owns its own set.
#Region "Imports"


Imports System.Data
Imports System.Data.OleDb
Imports THEMEPROCBSFRW.FRW
Imports TTDataAccess.FRW
Imports THEMEPROCBS.BEApplicationLayer.FAS

#End Region

Namespace FAS.DAL


Public Class DAL_ReadyForEOD
#Region "Variable Declaration"
    Private DSObj As DataSet
    Private dsOM As New DataSet
    Private strLang As String = "en-US"

    Dim p_Result As Integer
    Dim intResult As Integer

    Dim colParam As Collection
    Dim colParamName As Collection
    Dim ColnEntVar As Collection()

    Private strTName As String
    Private StrErrMsg As String
    Private XMLSchema As String

    ''' <summary>
    ''' New String(2) {} gives three elements, indexes 0 to 2, each Nothing until assigned.
    ''' </summary>
    Dim StrRet() As String = New String(2) {}
    Dim StrLclRet() As String = New String(2) {}

    Private strUnqID, strUsrID, strMnuID, strScrID, strLogDt, strOPRTN As String

    Private objBSyGen As New THEMEPROCBS.THEMEPROCBSGEN.clsTHEMEPROCBSGEN()
    Private objdb As New TTDataAccess.FRW.TTDataAccess.DataAccess
    Private objTxn As New TTDataAccess.FRW.TTDataAccess.DAComCon
    Private objTTDepr As New THEMEPROCBSFRW.FRW.TTDeveloper.StrManip
    Private objXMLMsg As New THEMEPROCBSFRW.FRW.TTXMLMessage.clsXMLMessage()
    Private objBConfg As New THEMEPROCBSFRW.FRW.CBS_Config.CBS_Config()
    Private objUnAuth As New THEMEPROCBSFRW.FRW.TTUnAuthorized.TTUnAuthorized()

#End Region
End Class
End Namespace
