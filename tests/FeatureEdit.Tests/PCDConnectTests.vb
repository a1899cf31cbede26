Imports System.Globalization
Imports System.Threading
Imports PCDConnect.PCDConnect

''' <summary>
''' Each public call of PCDConnect against the stand-in host, running and stopped.
''' </summary>
<TestFixture>
Public Class PCDConnectTests

    ''' <summary>
    ''' Every host a test starts is kept here so that StopHosts kills all of them, including the
    ''' second host of the accessibility test.
    ''' </summary>
    Private hosts As New List(Of TestHost)
    Private boxes As MessageBoxWatcher
    ''' <summary>
    ''' The thread culture found at setup; the language tests change it, and teardown puts it back
    ''' so that later tests read their messages in the original culture.
    ''' </summary>
    Private culture As CultureInfo

    <SetUp>
    Public Sub Watch()
        culture = Thread.CurrentThread.CurrentCulture
        boxes = New MessageBoxWatcher
    End Sub

    <TearDown>
    Public Sub StopHosts()
        Thread.CurrentThread.CurrentCulture = culture
        boxes.Dispose()
        ' Disposing a TestHost kills its process if it still runs and deletes its part program
        ' file, so no host outlives the test.
        hosts.ForEach(Sub(h) h.Dispose())
        hosts.Clear()
    End Sub

    Private Function StartHost(ByVal sProgram As String) As TestHost
        hosts.Add(New TestHost(sProgram))
        Return hosts.Last()
    End Function

    <Test>
    Public Sub IsPCDProcessRunningTellsWhetherTheHostRuns()
        ' Asserted before anything starts, so it needs no host process left over from an earlier
        ' test.
        Assert.IsFalse(IsPCDProcessRunning())
        StartHost(TestHost.Example())
        Assert.IsTrue(IsPCDProcessRunning())
    End Sub

    <Test>
    Public Sub IsPCDProcessAccessibleFromAutomationNeedsExactlyOneHost()
        Assert.IsFalse(IsPCDProcessAccessibleFromAutomation())
        StartHost(TestHost.Example())
        Assert.IsTrue(IsPCDProcessAccessibleFromAutomation())
        StartHost(TestHost.Example())
        ' A second running host makes the check false again, and neither case shows a message box.
        Assert.IsFalse(IsPCDProcessAccessibleFromAutomation())
        CollectionAssert.IsEmpty(boxes.Messages)
    End Sub

    <Test>
    Public Sub GetPCDOwnerIsTheUserWhoStartedTheHost()
        Assert.IsNull(GetPCDOwner())
        StartHost(TestHost.Example())
        Assert.AreEqual(Environment.UserName, GetPCDOwner())
        CollectionAssert.IsEmpty(boxes.Messages)
    End Sub

    <Test>
    Public Sub GetProcessOwnerFindsAProcessByItsBareNameInAnyCase()
        StartHost(TestHost.Example())
        ' The lower-case bare name still finds the host, while the same name with .exe finds
        ' nothing and gives Nothing, not a message.
        Assert.AreEqual(Environment.UserName, GetProcessOwner("pcdlrn"))
        Assert.IsNull(GetProcessOwner("PCDLRN.exe"))
        CollectionAssert.IsEmpty(boxes.Messages)
    End Sub

    <TestCase("de-DE", "PC-DMIS läuft nicht auf diesem Rechner.")>
    <TestCase("en-US", "PC-DMIS is not running on this machine.")>
    Public Sub GetPCDApplicationSaysInTheCurrentLanguageThatTheHostIsNotRunning(ByVal sCulture As String, ByVal sMessage As String)
        Thread.CurrentThread.CurrentCulture = New CultureInfo(sCulture)
        Assert.IsNull(GetPCDApplication())
        ' Exactly one box: the failure is reported once, in the language of the thread culture set
        ' above.
        Assert.AreEqual(1, boxes.Messages.Count)
        StringAssert.Contains(sMessage, boxes.Messages(0))
    End Sub

    <Test>
    Public Sub GetPCDApplicationConnectsToTheRunningHost()
        StartHost(TestHost.Example())
        Assert.IsNotNull(GetPCDApplication())
        CollectionAssert.IsEmpty(boxes.Messages)
    End Sub

    <Test>
    Public Sub GetActivePPIsThePartProgramTheHostHasOpen()
        Dim host As TestHost = StartHost(TestHost.Example())
        Assert.AreEqual(host.PartProgramFile, GetActivePP().FullName)
        CollectionAssert.IsEmpty(boxes.Messages)
    End Sub

    <Test>
    Public Sub GetActivePPSaysSoWhenTheHostHasNoPartProgram()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        ' Nothing starts the host with no file, so it has no active part program.
        StartHost(Nothing)
        Assert.IsNull(GetActivePP())
        Assert.AreEqual(1, boxes.Messages.Count)
        StringAssert.Contains("No active part program found.", boxes.Messages(0))
    End Sub
End Class
