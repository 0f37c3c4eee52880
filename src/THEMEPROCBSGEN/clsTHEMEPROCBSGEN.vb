Namespace THEMEPROCBSGEN

''' <summary>
''' Created by the DAL classes' field initialisers; none of them calls a member yet.
''' </summary>
Public Class clsTHEMEPROCBSGEN
End Class
End Namespace
