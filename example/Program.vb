''' <summary>
''' Fetches the GL head details of the unique id given as the argument and prints slot 0 and slot 1.
''' </summary>
Module Program
    Sub Main(ByVal args As String())
        Dim arrRet() As String = New THEMEPROCBS.FAS.DAL.DAL_GLHeadCode().FnFetchHeadDetl(args(0))
        Console.WriteLine(arrRet(0))
        Console.WriteLine(arrRet(1))
    End Sub
End Module
