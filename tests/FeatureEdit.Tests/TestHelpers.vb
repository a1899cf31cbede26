Imports System.Diagnostics
Imports System.Reflection
Imports System.Threading

<Assembly: Apartment(ApartmentState.STA)>

''' <summary>
''' Starts the stand-in host process PCDLRN on a copy of a part program in a temporary folder (or
''' on none) and stops it again.
''' </summary>
Public Class TestHost
    Implements IDisposable

    Public Shared ReadOnly RepoRoot As String = FindRepoRoot()
    Public ReadOnly PartProgramFile As String
    Private ReadOnly host As Process

    ''' <param name="sText">The part program's text; Nothing starts the host without a file.</param>
    Public Sub New(ByVal sText As String)
        If sText IsNot Nothing Then
            PartProgramFile = Path.Combine(Path.GetTempPath(), "pp" & Guid.NewGuid().ToString("N") & ".prg")
            File.WriteAllText(PartProgramFile, sText)
        End If
        Dim hostPath As String = Environment.GetEnvironmentVariable("PCDLRN_HOST")
        If String.IsNullOrEmpty(hostPath) Then hostPath = Path.Combine(RepoRoot, "bin", "PCDLRN")
        host = Process.Start(New ProcessStartInfo(hostPath, If(PartProgramFile Is Nothing, "", """" & PartProgramFile & """")) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        For i As Integer = 1 To 100
            If Process.GetProcessesByName("PCDLRN").Any(Function(p) p.Id = host.Id) Then Exit For
            Thread.Sleep(50)
        Next
    End Sub

    Public Shared Function Example() As String
        Return File.ReadAllText(Path.Combine(RepoRoot, "stubs", "PCDLRN", "Example.prg"))
    End Function

    Public Function Text() As String
        Return File.ReadAllText(PartProgramFile)
    End Function

    Private Shared Function FindRepoRoot() As String
        Dim dir As New DirectoryInfo(TestContext.CurrentContext.TestDirectory)
        Do Until Directory.Exists(Path.Combine(dir.FullName, "stubs"))
            dir = dir.Parent
        Loop
        Return dir.FullName
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not host.HasExited Then host.Kill()
        host.WaitForExit()
        If PartProgramFile IsNot Nothing Then File.Delete(PartProgramFile)
    End Sub
End Class

''' <summary>
''' Closes every message box that opens while it lives and keeps the caption and text of each, so
''' that a test neither waits on one nor misses one.
''' </summary>
Public Class MessageBoxWatcher
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private WithEvents Poll As New System.Windows.Forms.Timer With {.Interval = 50}

    Public Sub New()
        Poll.Start()
    End Sub

    Private Sub Poll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Poll.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            Dim texts = box.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(box)))
            Messages.Add(box.Text & ": " & String.Join(" ", texts))
            box.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Poll.Stop()
        Poll.Dispose()
    End Sub
End Class

''' <summary>
''' Calls the private members of a form the way its events would, and sends input through the X
''' display.
''' </summary>
Public Module Reach
    Public Function Xdotool(ByVal sArgs As String) As String
        Dim p As Process = Process.Start(New ProcessStartInfo("xdotool", sArgs) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim sOut As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return sOut.Trim()
    End Function

    Public Function CallPrivate(ByVal target As Object, ByVal sName As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function

    Public Function NewArgs(Of T)(ParamArray args() As Object) As T
        Return CType(Activator.CreateInstance(GetType(T), BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, args, Nothing), T)
    End Function
End Module

''' <summary>
''' Starts the program's main form, the default instance that My.Application shows, on a part
''' program of a stand-in host, and ends both after each test.
''' </summary>
Public MustInherit Class ProgramTest

    Protected host As TestHost
    Protected boxes As MessageBoxWatcher
    Protected form As FeatureEdit.FrmMain

    Protected Function Start(ByVal sProgram As String, Optional ByVal sLanguage As String = "en") As FeatureEdit.FrmMain
        Global.My.MySettings.Default.Reset()
        Global.My.MySettings.Default.sSelectedLanguage = sLanguage
        ' Under Mono, Reset keeps the saved values.
        Global.My.MySettings.Default.bDialogDocked = False
        Global.My.MySettings.Default.bVisibleImport = True
        host = New TestHost(sProgram)
        boxes = New MessageBoxWatcher
        Return Restart()
    End Function

    ''' <summary>Starts the main form (again) on the same host and settings.</summary>
    Protected Function Restart() As FeatureEdit.FrmMain
        form?.Dispose()
        form = Global.My.MyProject.Forms.FrmMain
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    <TearDown>
    Public Sub StopProgram()
        form?.Dispose()
        boxes?.Dispose()
        host?.Dispose()
    End Sub

    Protected Shared Function Row(ByVal dgv As DataGridView, ByVal sName As String) As DataGridViewRow
        Dim nameColumn As String = If(dgv.Name = "dgvDimensions", "DimensionName", "FeatureName")
        Return dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(nameColumn).Value) = sName)
    End Function

    ''' <summary>A right-click with the mouse, sent through the X display, into a cell of a grid
    ''' on its tab or, with row -1, into its column header. Returns the menu of that header or
    ''' column once it shows.</summary>
    Protected Function RightClick(ByVal dgv As DataGridView, ByVal sColumn As String, ByVal iRow As Integer) As ContextMenuStrip
        Dim column As DataGridViewColumn = dgv.Columns(sColumn)
        form.FeatureTypeTab.SelectedTab = CType(dgv.Parent, TabPage)
        ' Scrolled as the user does, so that the column shows second; Mono's grid does not take
        ' FirstDisplayedScrollingColumnIndex.
        dgv.GetType().GetField("first_col_index", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(dgv, Math.Max(0, column.DisplayIndex - 1))
        dgv.Invalidate()
        Application.DoEvents()
        Dim cell As Drawing.Rectangle = dgv.GetCellDisplayRectangle(column.Index, iRow, True)
        Dim pt As Drawing.Point = dgv.PointToScreen(New Drawing.Point(cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2))
        Xdotool(String.Format("mousemove {0} {1} click 3", pt.X, pt.Y))
        Dim menu As ContextMenuStrip = Nothing
        For i As Integer = 1 To 100
            Application.DoEvents()
            menu = If(iRow < 0, column.HeaderCell.ContextMenuStrip, column.ContextMenuStrip)
            If menu IsNot Nothing AndAlso menu.Visible Then Exit For
            Thread.Sleep(20)
        Next
        Application.DoEvents()
        Return menu
    End Function
End Class
