' Stand-in for the measuring host's running process; not the real thing.
' It only has to exist: the PCDLRN library finds it by name and reads the part program file from
' its command line (the last argument). It holds the file name and waits until it is killed.

Module Host
    Sub Main(args As String())
        If args.Length = 0 Then
            Console.WriteLine("PCDLRN host: no part program")
        Else
            Dim file As String = Path.GetFullPath(args(args.Length - 1))
            Console.WriteLine("PCDLRN host: holding part program " & file & If(IO.File.Exists(file), "", " (file not found)"))
        End If
        Console.Out.Flush()
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module
