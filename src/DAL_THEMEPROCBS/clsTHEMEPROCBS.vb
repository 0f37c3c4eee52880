Namespace DAL_THEMEPROCBS

''' <summary>
''' Gives the library's settings, read from the environment variables THEMEPROCBS_CNSTR and
''' THEMEPROCBS_DBTYPE. An unset variable gives Nothing.
''' </summary>
Public Class clsTHEMEPROCBS
    Public Function GetCnStr() As String
        Try
            Return Environment.GetEnvironmentVariable("THEMEPROCBS_CNSTR")
        Catch
            Throw
        End Try
    End Function

    Public Function GetDBType() As String
        Try
            Return Environment.GetEnvironmentVariable("THEMEPROCBS_DBTYPE")
        Catch
            Throw
        End Try
    End Function
End Class
End Namespace
