' Stand-in for the maker's framework assembly THEMEPROCBSFRW, which can't be had here. It holds
' only what the DAL classes use.

Namespace THEMEPROCBSFRW.FRW.TTDeveloper
''' <summary>
''' String helpers of the framework.
''' </summary>
Public Class StrManip
    ''' <summary>
    ''' The dataset, every table of it, as XML.
    ''' </summary>
    Public Function FnDSToXML(ByVal DSet As DataSet) As String
        Return DSet.GetXml()
    End Function
End Class
End Namespace

Namespace THEMEPROCBSFRW.FRW.TTErrorHandler
Public Class ErrorHandler
End Class
End Namespace

Namespace THEMEPROCBSFRW.FRW.TTXMLMessage
Public Class clsXMLMessage
End Class
End Namespace

Namespace THEMEPROCBSFRW.FRW.TTUnAuthorized
Public Class TTUnAuthorized
End Class
End Namespace

Namespace THEMEPROCBSFRW.FRW.CBS_Config
Public Class CBS_Config
End Class
End Namespace
