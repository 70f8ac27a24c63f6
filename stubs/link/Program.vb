' Stand-in for the licence linker link.exe: it always refuses. It writes nothing (no edition, no key) and exits with code 1, whatever the arguments.
Namespace Link

    Module Program
        Function Main(args As String()) As Integer
            Console.Error.WriteLine("link: the licence linker stand-in refuses: no edition or key is registered.")
            Return 1
        End Function
    End Module

End Namespace
