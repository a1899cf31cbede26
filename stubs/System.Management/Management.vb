' Stand-in for the framework's System.Management (WMI), which Mono does not implement; not the
' real thing. It answers the one query PCDConnect asks, "Select * from Win32_Process", from the
' processes running on this machine: each with its Name as Windows gives it (the executable file
' name with ".exe") and the method GetOwner, which reads the process's user from /proc.

Public Class ManagementObjectSearcher
    Implements IDisposable

    ''' <summary>The query is taken to be "Select * from Win32_Process", the only one asked.</summary>
    Public Sub New(queryString As String)
    End Sub

    ''' <summary>One object per process running now.</summary>
    Public Function [Get]() As ManagementObjectCollection
        Dim found As New List(Of ManagementObject)
        For Each p As Process In Process.GetProcesses()
            Try
                found.Add(New ManagementObject(p.Id, p.ProcessName & ".exe"))
            Catch ex As InvalidOperationException
                ' the process ended meanwhile
            End Try
        Next
        Return New ManagementObjectCollection(found)
    End Function

    ''' <summary>Holds nothing to release.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class ManagementObjectCollection
    Implements IEnumerable, IDisposable

    Private ReadOnly _objects As List(Of ManagementObject)

    Friend Sub New(objects As List(Of ManagementObject))
        _objects = objects
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _objects.GetEnumerator()
    End Function

    ''' <summary>Holds nothing to release.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

''' <summary>A Win32_Process object: its properties Name and ProcessId, its method GetOwner.</summary>
Public Class ManagementObject
    Private ReadOnly _properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

    Friend Sub New(processId As Integer, name As String)
        _properties("ProcessId") = CUInt(processId)
        _properties("Name") = name
    End Sub

    Default Public ReadOnly Property Item(propertyName As String) As Object
        Get
            Return _properties(propertyName)
        End Get
    End Property

    ''' <summary>GetOwner fills args(0) with the name of the user who runs the process and args(1)
    ''' with the machine name, and returns 0; when the process has ended or its user has no name,
    ''' it leaves both Nothing and returns 2 (access denied), as Windows does.</summary>
    Public Function InvokeMethod(methodName As String, args As Object()) As Object
        If Not String.Equals(methodName, "GetOwner", StringComparison.OrdinalIgnoreCase) Then
            Throw New NotImplementedException("Win32_Process." & methodName)
        End If
        Dim user As String = UserName(CInt(_properties("ProcessId")))
        If user Is Nothing Then Return 2UI
        args(0) = user
        args(1) = Environment.MachineName
        Return 0UI
    End Function

    ''' <summary>The real user id from the Uid line of /proc/ID/status, named through /etc/passwd.</summary>
    Private Shared Function UserName(processId As Integer) As String
        Dim uid As String = Nothing
        Try
            For Each line As String In File.ReadAllLines("/proc/" & processId & "/status")
                If line.StartsWith("Uid:") Then uid = line.Substring(4).Split({ControlChars.Tab, " "c}, StringSplitOptions.RemoveEmptyEntries)(0)
            Next
        Catch ex As IOException
            Return Nothing   ' the process ended meanwhile
        End Try
        For Each entry As String In File.ReadAllLines("/etc/passwd")
            Dim fields As String() = entry.Split(":"c)
            If fields.Length > 2 AndAlso fields(2) = uid Then Return fields(0)
        Next
        Return Nothing
    End Function
End Class
