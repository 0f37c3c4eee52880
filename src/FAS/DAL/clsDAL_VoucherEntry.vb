Namespace FAS.DAL

''' <summary>
''' Created by the voucher and service tax DAL classes' field initialisers; none of them calls a
''' member yet.
''' </summary>
Public Class clsDAL_VoucherEntry
End Class
End Namespace
