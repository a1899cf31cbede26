Imports System.Diagnostics
Imports System.Threading

''' <summary>
''' The start errors after which FeatureEdit shows its message and ends the whole process. Each
''' runs the program itself, answers its message box through the X display and waits for it to end.
''' </summary>
<TestFixture>
Public Class StartErrorTests

    ''' <summary>Starts the program, waits for a message box with this caption, answers it and
    ''' returns whether the program then ended.</summary>
    Private Shared Function EndsAfterMessage(ByVal sCaption As String) As Boolean
        Dim app As Process = Process.Start(New ProcessStartInfo("mono", "AutoFeatureEdit.exe") With {.UseShellExecute = False, .WorkingDirectory = TestContext.CurrentContext.TestDirectory})
        Try
            Dim sWindow As String = ""
            For i As Integer = 1 To 300
                sWindow = Xdotool("search --name """ & sCaption & """")
                If sWindow <> "" Or app.HasExited Then Exit For
                Thread.Sleep(100)
            Next
            Assert.AreNotEqual("", sWindow, "no message box """ & sCaption & """")
            Xdotool("key --window " & sWindow.Split({vbLf}, StringSplitOptions.None)(0) & " Return")
            Return app.WaitForExit(20000)
        Finally
            If Not app.HasExited Then app.Kill()
        End Try
    End Function

    <Test>
    Public Sub WithoutTheHostProcessTheProgramSaysSoAndEnds()
        Assert.IsTrue(EndsAfterMessage("^GetPCDApplication$"))
    End Sub

    <Test>
    Public Sub WithAHostWithoutAPartProgramTheProgramSaysSoAndEnds()
        Using New TestHost(Nothing)
            Assert.IsTrue(EndsAfterMessage("^GetActivePP$"))
        End Using
    End Sub

    <Test>
    Public Sub ADefaultKFieldValueOutsideItsListEndsTheProgram()
        Using New TestHost("TYPE=TRACE_FIELD ID=TR1 F257=K2006/0 F258=0,2" & vbLf & "TYPE=AUTO_CIRCLE ID=CIR1 F77=0")
            Assert.IsTrue(EndsAfterMessage("Invalid K-Field number"))
        End Using
    End Sub
End Class
