Namespace BRValidation

''' <summary>
''' Created by the DAL classes' field initialisers; none of them calls a member yet.
''' </summary>
Public Class ClsBRValidation
End Class
End Namespace
