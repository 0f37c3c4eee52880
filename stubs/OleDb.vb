' Stand-in for Windows' OLE DB types, which can't be created on this platform. The DAL classes only
' declare fields of these types and call no member.

Namespace System.Data.OleDb
Public Class OleDbConnection
End Class

Public Class OleDbDataReader
End Class
End Namespace
