Namespace SqlServerStandIn
    Module Program
        Function Main(args As String()) As Integer
            Console.WriteLine("hi")
            Return 0
        End Function
    End Module
End Namespace
