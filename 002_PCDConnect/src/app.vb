' Finds a running PC-DMIS process through the process list and WMI, then attaches to it over COM
' automation to return the application object and its active part program. GetActivePP calls
' GetPCDApplication, which calls IsPCDProcessRunning before GetObject. Each step reports failure
' by showing a message box and returning Nothing or False instead of throwing. The message text
' comes from StringRes. Each new StringRes writes German and English .resx files next to the
' executable, and Read_ResX then looks up a key by scanning the chosen file.
Imports System
Imports System.Runtime.InteropServices
Imports System.Diagnostics
Imports System.Management
Imports System.Globalization


Imports PCDLRN
Imports PCDConnect.PCDConnectRessources


Public Class PCDConnect

    Private Const PCDWindowClassName As String = "WilcoxAssociatesIncPC-DMISWndClass"

    Private Declare Auto Function FindWindow Lib "user32" _
    (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr

    ''' <summary>
    ''' True when at least one process with image name PCDLRN exists, whoever owns it.
    ''' </summary>
    Public Shared Function IsPCDProcessRunning() As Boolean
        Try
            ' Set before the lookup so that the catch path returns False.
            IsPCDProcessRunning = False
            Dim pProcs() As Process = Process.GetProcessesByName("PCDLRN")
            If pProcs.Length >= 1 Then
                IsPCDProcessRunning = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "IsPCDProcessRunning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Stricter than IsPCDProcessRunning: it needs exactly one PCDLRN process. Zero or two or more
    ''' processes give False. Even then it returns True only if the process Handle can be read.
    ''' </summary>
    Public Shared Function IsPCDProcessAccessibleFromAutomation() As Boolean
        Try
            System.Diagnostics.Trace.WriteLine("------------------------------------IsPCDProcessAccessibleFromAutomation()----------------------------------")
            System.Diagnostics.Trace.Flush()

            IsPCDProcessAccessibleFromAutomation = False
            Dim pProcs() As Process = Process.GetProcessesByName("PCDLRN")
            If pProcs.Length = 1 Then
                Dim oPCD As Process = pProcs(0)
                System.Diagnostics.Trace.WriteLine("PCDProcess.ID:" & oPCD.Id)
                System.Diagnostics.Trace.Flush()
                ' Reading Handle opens the process. An exception here, such as when the process
                ' cannot be opened, is swallowed and leaves the result False without a message
                ' box.
                Try
                    System.Diagnostics.Trace.WriteLine("PCDProcess.Handle:" & oPCD.Handle.ToString)
                    System.Diagnostics.Trace.Flush()
                    IsPCDProcessAccessibleFromAutomation = True
                Catch ex As Exception
                End Try
            End If
            ' The trace records the process id, the handle and the final result, so the log shows
            ' which check failed.
            System.Diagnostics.Trace.WriteLine("IsPCDProcessAccessibleFromAutomation:" & IsPCDProcessAccessibleFromAutomation.ToString)
            System.Diagnostics.Trace.Flush()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "IsPCDProcessAccessibleFromAutomation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing when no PCDLRN process is found or its owner cannot be read. It does not
    ''' check that the process is running; that depends only on GetProcessOwner's search.
    ''' </summary>
    Public Shared Function GetPCDOwner() As String
        GetPCDOwner = Nothing
        Try

            ' PCD is running, get its owner
            GetPCDOwner = GetProcessOwner("PCDLRN")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetPCDOwner", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Queries every process through WMI and compares each Name to sProcess plus ".exe", ignoring
    ''' case. For example, "PCDLRN" matches "pcdlrn.exe". If several processes match, the last one
    ''' with a user name decides the result. Only the user name is returned, without the domain.
    ''' </summary>
    Public Shared Function GetProcessOwner(ByVal sProcess As String) As String
        GetProcessOwner = Nothing
        Try
            Dim oMo As ManagementObject

            Dim oSearch As New ManagementObjectSearcher("Select * from Win32_Process")
            Dim oReturnCollection As ManagementObjectCollection = oSearch.Get()

            For Each oMo In oReturnCollection
                If String.Equals(Convert.ToString(oMo("Name")), sProcess & ".exe", StringComparison.OrdinalIgnoreCase) Then
                    ' Three slots for GetOwner's arguments. WMI fills the output parameters into
                    ' the array, with the user name in slot 0.
                    Dim pArgs(2) As Object
                    oMo.InvokeMethod("GetOwner", pArgs)
                    If Not (pArgs(0) Is Nothing) Then
                        GetProcessOwner = pArgs(0).ToString
                    End If
                End If
            Next
            ' These disposals run only when the loop completes. An exception skips them and goes
            ' straight to the message box.
            oReturnCollection.Dispose()
            oSearch.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetProcessOwner", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Shows a stop message and returns Nothing if no PCDLRN process is running, and again if
    ''' GetObject throws. The message language follows the current culture's two-letter code. For
    ''' example, "de" gives the German file and "fr" falls back to the English one.
    ''' </summary>
    Public Shared Function GetPCDApplication() As PCDLRN.Application
        GetPCDApplication = Nothing
        Try
            Dim pCi As CultureInfo = CultureInfo.CurrentCulture


            ' Constructing StringRes rewrites both .resx files before any message is read.
            Dim Msg As New StringRes
            If IsPCDProcessRunning() = False Then
                MessageBox.Show(Msg.Read_ResX(pCi.TwoLetterISOLanguageName, "msgPCDMISIsNotRunning"), "GetPCDApplication", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Function
            End If

            Try
                ' The inner Try keeps a connection failure apart from other errors, so the user
                ' sees the localized "cannot connect" text instead of the raw exception message.
                GetPCDApplication = CType(GetObject("", "PCDLRN.Application"), PCDLRN.Application)
            Catch ex As Exception
                MessageBox.Show(Msg.Read_ResX(pCi.TwoLetterISOLanguageName, "msgPCDMISCannotConnect"), "GetPCDApplication", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End Try

        Catch Exc As Exception
            MessageBox.Show(Exc.Message, "GetPCDApplication", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing in two cases: GetPCDApplication failed and has already shown its own
    ''' message, or the application has no active part program, which adds a second stop message.
    ''' </summary>
    Public Shared Function GetActivePP() As PCDLRN.PartProgram
        GetActivePP = Nothing
        Try
            Dim pCi As CultureInfo = CultureInfo.CurrentCulture
            Dim pPCDApp As PCDLRN.Application
            Dim Msg As New StringRes
            pPCDApp = GetPCDApplication()
            If pPCDApp IsNot Nothing Then
                GetActivePP = pPCDApp.ActivePartProgram
                If GetActivePP Is Nothing Then
                    MessageBox.Show(Msg.Read_ResX(pCi.TwoLetterISOLanguageName, "msgPCDMISNoActivePP"), "GetActivePP", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Exit Function
                End If
            End If


        Catch Exc As Exception
            MessageBox.Show(Exc.Message, "GetActivePP", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function

   
End Class

Namespace PCDConnectRessources
''' <summary>
''' Builds localized message files on disk and reads single strings back from them by key.
''' </summary>
Public Class StringRes

    Private MakeRESX_de As String
    Private MakeRESX_gb As String
    Private ReadRESX_de As String
    Private ReadRESX_gb As String

    ''' <summary>
    ''' Paths sit beside the executable, for example C:\App\PCDConnect.de-DE.resx and
    ''' PCDConnect.en-GB.resx. Both files are overwritten on every construction. Any exception, such
    ''' as an unwritable folder, is swallowed, and Read_ResX then uses whatever file already exists.
    ''' </summary>
    Public Sub New()
        Try
            Dim fInfo As New System.IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)
            MakeRESX_de = fInfo.DirectoryName + "\" + "PCDConnect" + ".de-DE" + ".resx"
            MakeRESX_gb = fInfo.DirectoryName + "\" + "PCDConnect" + ".en-GB" + ".resx"
            ReadRESX_de = MakeRESX_de
            ReadRESX_gb = MakeRESX_gb
            Make_ResX("de")
            Make_ResX("gb")

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Scans entries in file order and returns the first value whose key matches, with a
    ''' case-sensitive comparison. If no key matches it returns an empty string. "de" selects the
    ''' German file, and every other code, including "en" and "gb", selects the English file.
    ''' </summary>
    Public Function Read_ResX(ByVal language As String, _
                ByVal key As String) As String

        Dim MyResXR As Resources.ResXResourceReader

        Select Case language
            Case "de"
                MyResXR = New Resources.ResXResourceReader(ReadRESX_de)
            Case "gb", "en"
                MyResXR = New Resources.ResXResourceReader(ReadRESX_gb)
            Case Else
                MyResXR = New Resources.ResXResourceReader(ReadRESX_gb)
        End Select

        Dim Result As DictionaryEntry
        ' The file is read when enumeration starts. A missing or malformed file raises an
        ' exception that reaches the caller's catch block, and in that case the reader is not
        ' closed.
        Dim D As System.Collections.IDictionaryEnumerator = MyResXR.GetEnumerator()
        Do While D.MoveNext()
            Result = CType(D.Current, DictionaryEntry)
            If Result.Key.ToString = key Then
                ' The reader is closed before the early return so the file is released even when
                ' the key is found partway through.
                MyResXR.Close()
                Return Result.Value.ToString
            End If
        Loop
        MyResXR.Close()
        Return ""
    End Function

    ''' <summary>
    ''' Only "de" and "gb" produce a file. Any other code writes nothing. Each call recreates the
    ''' file from scratch with the same fixed set of keys.
    ''' </summary>
    Public Sub Make_ResX(ByVal language As String)
        Dim MyResXW As Resources.ResXResourceWriter

        Select Case language

            Case "de"

                MyResXW = New Resources.ResXResourceWriter(MakeRESX_de)
                MyResXW.AddResource("msgPCDMISCaption", "PCD-Connect: FEHLER")
                MyResXW.AddResource("msgPCDMISIsNotRunning", "PC-DMIS läuft nicht auf diesem Rechner." & vbCrLf & vbCrLf & _
                                    "Diese Anwendung benutzt die PC-DMIS Automation" & vbCrLf & _
                                    "und kann nicht ausgeführt werden ohne das PC-DMIS läuft." & vbCrLf & vbCrLf & _
                                    "Bitte starten Sie PC-DMIS.")
                MyResXW.AddResource("msgPCDMISNoActivePP", "Kein aktives Messprogramm geöffnet." & vbCrLf & vbCrLf & _
                                    "Diese Anwendung benutzt die PC-DMIS Automation" & vbCrLf & _
                                    "und setzt voraus, dass ein Messprogramm geöffnet ist in das" & vbCrLf & _
                                    "geschrieben werden kann" & vbCrLf & vbCrLf & _
                                    "Öffnen Sie ein Messprogramm.")

                MyResXW.AddResource("msgOwnerMismatch", "Benutzer sind nicht gleich." & vbCrLf & vbCrLf & _
                                    "Die Benutzter von PC-DMIS und der Anwendung" & vbCrLf & _
                                    "die die Automation herstellt sind veschieden." & vbCrLf & vbCrLf & _
                                    "Bitte starten sie beide Anwendungen vom gleichen Benutzter.")
                MyResXW.AddResource("msgPCDMISCannotConnect", "Fehler bei Verbinden." & vbCrLf & vbCrLf & _
                                    "Die Verbindung zu PC-DMIS kann nicht hergestellt werden.")


                ' Close is what writes the collected resources to the file. Without it the .resx
                ' would not hold these entries for Read_ResX to find.
                MyResXW.Close()

            Case "gb"

                MyResXW = New Resources.ResXResourceWriter(MakeRESX_gb)

                MyResXW.AddResource("msgPCDMISCaption", "PCD-Connect: ERROR")
                MyResXW.AddResource("msgPCDMISIsNotRunning", "PC-DMIS is not running on this machine." & vbCrLf & vbCrLf & _
                                    "This application is using PC-DMIS automation" & vbCrLf & _
                                    "and can not execute without having PC-DMIS running." & vbCrLf & vbCrLf & _
                                    "Start PC-DMIS first and try again.")
                MyResXW.AddResource("msgPCDMISNoActivePP", "No active part program found." & vbCrLf & vbCrLf & _
                                    "This application is using PC-DMIS automation" & vbCrLf & _
                                    "and expects that a part program is active to write to." & vbCrLf & vbCrLf & _
                                    "Open a part program and try again")
                MyResXW.AddResource("msgOwnerMismatch", "Verschieden Benutzer." & vbCrLf & vbCrLf & _
                                    "Die Benutzter von PC-DMIS und der Anwendung" & vbCrLf & _
                                    "die die Automation herstellt sind veschieden." & vbCrLf & vbCrLf & _
                                    "Bitte starten sie beide Anwendungen vom gleichen Benutzter.")
                MyResXW.AddResource("msgPCDMISCannotConnect", "Cannot connect." & vbCrLf & vbCrLf & _
                                    "Cannot get the connection to PC-DMIS.")
                ' Same as the German branch: the English file gets its content only when the
                ' writer is closed.
                MyResXW.Close()

        End Select

    End Sub

End Class
End Namespace
