' Example for PCDConnect: calls each of its public calls once and prints what came back.
' Start the host on a part program first (bin/PCDLRN stubs/PCDLRN/Example.prg &); without a
' host, GetPCDApplication and GetActivePP show the not-running message in a message box.

Module PCDConnectExample
    Sub Main()
        Console.WriteLine("IsPCDProcessRunning: " & IsPCDProcessRunning().ToString())
        Console.WriteLine("IsPCDProcessAccessibleFromAutomation: " & IsPCDProcessAccessibleFromAutomation().ToString())
        Console.WriteLine("GetPCDOwner: " & If(GetPCDOwner(), "Nothing"))
        Console.WriteLine("GetProcessOwner(""PCDLRN""): " & If(GetProcessOwner("PCDLRN"), "Nothing"))
        Dim app As PCDLRN.Application = GetPCDApplication()
        Console.WriteLine("GetPCDApplication: " & If(app Is Nothing, "Nothing", app.GetType().FullName))
        Dim pp As PCDLRN.PartProgram = GetActivePP()
        Console.WriteLine("GetActivePP: " & If(pp Is Nothing, "Nothing", pp.FullName))
    End Sub
End Module
