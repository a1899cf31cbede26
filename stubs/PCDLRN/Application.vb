' Stand-in for the measuring host's automation server (type library "PCDLRN"); not the real thing.
' The "host" is any running process named PCDLRN (see Host/); the last argument on its command
' line is the part program file that this library reads and writes.

''' <summary>The host application. Each instance loads the part program once.</summary>
<ProgId("PCDLRN.Application")>
Public Class Application
    Private ReadOnly _activePartProgram As PartProgram
    Private _visible As Boolean = True

    Public Sub New()
        Dim path As String = HostProcess.PartProgramPath()
        If path Is Nothing Then Return
        If Not IO.File.Exists(path) Then
            Console.Error.WriteLine("PCDLRN: part program file not found: " & path)
            Return
        End If
        Try
            _activePartProgram = New PartProgram(New ProgramFile(path))
        Catch ex As Exception
            Console.Error.WriteLine("PCDLRN: " & ex.Message)
            Throw
        End Try
    End Sub

    ''' <summary>Nothing when no host process runs or it holds no part program.</summary>
    Public ReadOnly Property ActivePartProgram As PartProgram
        Get
            Return _activePartProgram
        End Get
    End Property

    Public Property Visible As Boolean
        Get
            Return _visible
        End Get
        Set(value As Boolean)
            _visible = value
            Report("Visible=" & value.ToString())
        End Set
    End Property

    Public WriteOnly Property StatusBar As String
        Set(value As String)
            Report("StatusBar=" & value)
        End Set
    End Property

    Public Sub SetActive()
        Report("SetActive")
    End Sub

    ' Host window geometry: fixed values.
    Public ReadOnly Property Top As Integer = 0
    Public ReadOnly Property Left As Integer = 0
    Public ReadOnly Property Height As Integer = 1000
End Class

''' <summary>Finds the running host process and the part program file it was started with.</summary>
Friend Module HostProcess
    <DllImport("libc", SetLastError:=True)>
    Private Function readlink(path As String, buffer As Byte(), size As IntPtr) As IntPtr
    End Function

    ''' <summary>The last argument of the first process named PCDLRN, made absolute against that
    ''' process's working directory; Nothing when there is no such process or argument.</summary>
    Friend Function PartProgramPath() As String
        Dim processes As Process() = Process.GetProcessesByName("PCDLRN")
        If processes.Length = 0 Then Return Nothing
        Dim pid As Integer = processes(0).Id
        Dim args As String() = Text.Encoding.UTF8.GetString(IO.File.ReadAllBytes("/proc/" & pid & "/cmdline")).TrimEnd(ChrW(0)).Split(ChrW(0))
        If args.Length < 2 OrElse args(args.Length - 1) = "" Then Return Nothing
        Dim file As String = args(args.Length - 1)
        If IO.Path.IsPathRooted(file) Then Return file
        Return IO.Path.GetFullPath(IO.Path.Combine(LinkTarget("/proc/" & pid & "/cwd"), file))
    End Function

    Private Function LinkTarget(link As String) As String
        Dim buffer(4095) As Byte
        Try
            Dim length As Integer = readlink(link, buffer, New IntPtr(buffer.Length)).ToInt32()
            If length > 0 Then Return Text.Encoding.UTF8.GetString(buffer, 0, length)
        Catch ex As DllNotFoundException
        Catch ex As EntryPointNotFoundException
        End Try
        Return link   ' still usable while the host process lives
    End Function
End Module

''' <summary>Declared by the callers as a variable type only.</summary>
Public Class PartPrograms
End Class

Public Class PartProgram
    Private ReadOnly _commands As Commands
    Private ReadOnly _cadModel As New CadModel
    Private ReadOnly _editWindow As New EditWindow
    Private ReadOnly _fullName As String

    Friend Sub New(file As ProgramFile)
        _commands = New Commands(file)
        _fullName = file.Path
    End Sub

    ' The part program file's full path.
    Public ReadOnly Property FullName As String
        Get
            Return _fullName
        End Get
    End Property

    Public ReadOnly Property Commands As Commands
        Get
            Return _commands
        End Get
    End Property

    Public ReadOnly Property CadModel As CadModel
        Get
            Return _cadModel
        End Get
    End Property

    Public ReadOnly Property EditWindow As EditWindow
        Get
            Return _editWindow
        End Get
    End Property
End Class

''' <summary>The host's command list window: plain geometry; every set is reported.</summary>
Public Class EditWindow
    Private _visible As Boolean = True
    Private _top As Integer = 0
    Private _left As Integer = 0
    Private _width As Integer = 400
    Private _height As Integer = 700

    Public Property Visible As Boolean
        Get
            Return _visible
        End Get
        Set(value As Boolean)
            _visible = value
            Report("EditWindow Visible=" & value.ToString())
        End Set
    End Property

    Public Property Top As Integer
        Get
            Return _top
        End Get
        Set(value As Integer)
            _top = value
            Report("EditWindow Top=" & value)
        End Set
    End Property

    Public Property Left As Integer
        Get
            Return _left
        End Get
        Set(value As Integer)
            _left = value
            Report("EditWindow Left=" & value)
        End Set
    End Property

    Public Property Width As Integer
        Get
            Return _width
        End Get
        Set(value As Integer)
            _width = value
            Report("EditWindow Width=" & value)
        End Set
    End Property

    Public Property Height As Integer
        Get
            Return _height
        End Get
        Set(value As Integer)
            _height = value
            Report("EditWindow Height=" & value)
        End Set
    End Property
End Class

''' <summary>The host's CAD view: actions are only reported.</summary>
Public Class CadModel
    Public Sub ScaleToFit(cmd As Command)
        Report("ScaleToFit " & cmd.ID)
    End Sub

    Public Sub HighlightElement(id As String, highlight As Boolean)
        Report("HighlightElement " & id & " " & highlight.ToString())
    End Sub
End Class
