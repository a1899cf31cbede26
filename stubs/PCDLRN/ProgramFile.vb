' Stand-in for the measuring host's automation server (type library "PCDLRN"); not the real thing.
' The part program is a plain text file, one command per line; Example.prg documents the format.

''' <summary>Reports an action that has no data as one line on standard output.</summary>
Friend Module Output
    Friend Sub Report(text As String)
        Console.Out.WriteLine("PCDLRN: " & text.Replace(vbCr, " ").Replace(vbLf, " "))
        Console.Out.Flush()
    End Sub

    Friend Function FormatNumber(value As Double) As String
        Return value.ToString("R", CultureInfo.InvariantCulture)
    End Function
End Module

''' <summary>A toggle field value "choiceA|choiceB|choiceC@k" with k the 1-based selected choice.</summary>
Friend Class Toggle
    Public ReadOnly Choices As String()
    Public ReadOnly Selected As Integer

    Public Sub New(choices As String(), selected As Integer)
        If selected < 1 OrElse selected > choices.Length Then
            Throw New FormatException("toggle choice " & selected & " is not between 1 and " & choices.Length)
        End If
        Me.Choices = choices
        Me.Selected = selected
    End Sub

    Public Shared Function Parse(text As String) As Toggle
        Dim at As Integer = text.LastIndexOf("@"c)
        Dim k As Integer
        If at < 0 OrElse Not Integer.TryParse(text.Substring(at + 1), NumberStyles.None, CultureInfo.InvariantCulture, k) Then
            Throw New FormatException("toggle value '" & text & "' does not end in @k")
        End If
        Return New Toggle(text.Substring(0, at).Split("|"c), k)
    End Function

    Public ReadOnly Property SelectedText As String
        Get
            Return Choices(Selected - 1)
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return String.Join("|", Choices) & "@" & Selected
    End Function
End Class

''' <summary>One command line: its KEY=value pairs in file order and its unique ID.</summary>
Friend Class CommandRecord
    Private Shared _counter As Long

    Public ReadOnly File As ProgramFile
    Public ReadOnly Keys As New List(Of String)
    Public ReadOnly Values As New List(Of String)
    Public ReadOnly Hi As Integer
    Public ReadOnly Lo As Integer

    Public Sub New(file As ProgramFile)
        Me.File = file
        ' Process-wide, never reused: 1st record (1, 1), 1,000,000th (2, 0), ...
        Dim n As Long = Threading.Interlocked.Increment(_counter)
        Hi = CInt(n \ 1000000) + 1
        Lo = CInt(n Mod 1000000)
    End Sub

    ''' <summary>The value of a key, or Nothing when the line has no such key.</summary>
    Public Function GetValue(key As String) As String
        Dim i As Integer = Keys.IndexOf(key)
        Return If(i < 0, Nothing, Values(i))
    End Function

    ''' <summary>Sets a key (appending it when missing) and writes the file.</summary>
    Public Sub SetValue(key As String, value As String)
        File.EnsureCurrent(Me)
        Dim i As Integer = Keys.IndexOf(key)
        If i < 0 Then
            Keys.Add(key)
            Values.Add(value)
        Else
            Values(i) = value
        End If
        File.Save()
    End Sub

    Public ReadOnly Property ID As String
        Get
            Return If(GetValue("ID"), "")
        End Get
    End Property

    Public ReadOnly Property Type As OBTYPE
        Get
            Return ProgramFile.ParseType(GetValue("TYPE"))
        End Get
    End Property

    Public Function GetText(field As Integer) As String
        Dim t As String = GetValue("T" & field)
        If t IsNot Nothing Then Return Toggle.Parse(t).SelectedText
        Return If(GetValue("F" & field), "")
    End Function

    ''' <summary>On a toggle selects the choice with this text (False if none); otherwise sets
    ''' (or creates) the text field.</summary>
    Public Function PutText(field As Integer, text As String) As Boolean
        text = If(text, "")
        Dim t As String = GetValue("T" & field)
        If t Is Nothing Then
            SetValue("F" & field, text)
            Return True
        End If
        Dim toggle As Toggle = Toggle.Parse(t)
        Dim k As Integer = Array.IndexOf(toggle.Choices, text) + 1
        If k = 0 Then Return False
        SetValue("T" & field, New Toggle(toggle.Choices, k).ToString())
        Return True
    End Function

    Public Function GetNumber(key As String) As Double
        Dim v As String = If(key.StartsWith("F"), GetText(CInt(key.Substring(1))), GetValue(key))
        If String.IsNullOrWhiteSpace(v) Then Return 0
        Dim d As Double
        If Not Double.TryParse(v, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
            Throw New FormatException("command '" & ID & "': " & key & " = '" & v & "' is not a number")
        End If
        Return d
    End Function

    Public Overrides Function ToString() As String
        Return String.Join(" ", Keys.Select(Function(k, i) k & "=" & Quote(Values(i))))
    End Function

    Private Shared Function Quote(value As String) As String
        If value <> "" AndAlso Not value.Any(Function(c) Char.IsWhiteSpace(c) OrElse c = """"c) Then Return value
        Return """" & value.Replace("""", """""") & """"
    End Function
End Class

''' <summary>The part program file: comment lines and command records in file order.</summary>
Friend Class ProgramFile
    Private Shared ReadOnly PlainKeys As String() = {"TYPE", "ID", "ARM", "NOMINAL", "PLUS", "MINUS", "AXIS", "FEAT1", "USEPIN"}

    Public ReadOnly Path As String
    Public Records As New List(Of CommandRecord)
    ''' <summary>Add inserts after this record; Nothing means at the end.</summary>
    Public InsertAfter As CommandRecord
    Private _lines As New List(Of Object)          ' String (comment or blank line) or CommandRecord
    Private _newLine As String = vbLf
    Private _stamp As DateTime
    Private _length As Long

    Public Sub New(path As String)
        Me.Path = path
        Load()
    End Sub

    ''' <summary>Reads the file again when someone else changed it since it was last read or written.</summary>
    Public Sub ReloadIfChanged()
        Dim info As New FileInfo(Path)
        If info.Exists AndAlso (info.LastWriteTimeUtc <> _stamp OrElse info.Length <> _length) Then Load()
    End Sub

    Public Sub EnsureCurrent(record As CommandRecord)
        ReloadIfChanged()
        If Not Records.Contains(record) Then
            Throw New InvalidOperationException("command '" & record.ID & "' is no longer in the part program (the file was changed on disk)")
        End If
    End Sub

    Public Function Previous(record As CommandRecord) As CommandRecord
        Dim i As Integer = Records.IndexOf(record)
        Return If(i > 0, Records(i - 1), record)
    End Function

    Public Sub Insert(record As CommandRecord)
        If InsertAfter IsNot Nothing AndAlso Records.Contains(InsertAfter) Then
            Records.Insert(Records.IndexOf(InsertAfter) + 1, record)
            _lines.Insert(_lines.IndexOf(InsertAfter) + 1, record)
        Else
            Records.Add(record)
            _lines.Add(record)
        End If
        InsertAfter = record
        Save()
    End Sub

    Public Sub Save()
        Dim text As String = String.Concat(_lines.Select(Function(l) l.ToString() & _newLine))
        File.WriteAllText(Path, text)
        Stamp()
    End Sub

    Private Sub Stamp()
        Dim info As New FileInfo(Path)
        _stamp = info.LastWriteTimeUtc
        _length = info.Length
    End Sub

    Private Sub Load()
        Dim text As String = File.ReadAllText(Path)
        Dim lines As String() = text.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
        Dim count As Integer = If(text.EndsWith(vbLf), lines.Length - 1, lines.Length)
        Dim newLines As New List(Of Object)
        Dim newRecords As New List(Of CommandRecord)
        For i As Integer = 0 To count - 1
            Dim line As String = lines(i)
            If line.Trim() = "" OrElse line.TrimStart().StartsWith("#") Then
                newLines.Add(line)
                Continue For
            End If
            Try
                Dim record As CommandRecord = ParseRecord(line)
                newLines.Add(record)
                newRecords.Add(record)
            Catch ex As FormatException
                Throw New InvalidDataException(Path & "(" & (i + 1) & "): " & ex.Message, ex)
            End Try
        Next
        _newLine = If(text.Contains(vbCrLf), vbCrLf, vbLf)
        _lines = newLines
        Records = newRecords
        InsertAfter = Nothing
        Stamp()
    End Sub

    Private Function ParseRecord(line As String) As CommandRecord
        Dim record As New CommandRecord(Me)
        For Each pair As KeyValuePair(Of String, String) In Tokenize(line)
            Dim key As String = pair.Key.ToUpperInvariant()
            Dim value As String = pair.Value
            If record.Keys.Contains(key) Then Throw New FormatException("key " & key & " appears twice")
            If Not PlainKeys.Contains(key) AndAlso Not IsFieldKey(key) Then Throw New FormatException("unknown key " & key)
            Select Case key
                Case "TYPE"
                    value = TypeText(ParseType(value))
                Case "ARM"
                    value = value.ToUpperInvariant()
                    If value <> "MASTER" AndAlso value <> "SLAVE" Then Throw New FormatException("ARM must be MASTER or SLAVE")
                Case "NOMINAL", "PLUS", "MINUS"
                    Dim d As Double
                    If Not Double.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Throw New FormatException(key & " '" & value & "' is not a number")
                Case "USEPIN"
                    value = Boolean.Parse(value).ToString()
                Case Else
                    If key(0) = "T"c Then Toggle.Parse(value)
                    If record.Keys.Contains(If(key(0) = "T"c, "F", "T") & key.Substring(1)) Then Throw New FormatException("field " & key.Substring(1) & " is both F and T")
            End Select
            record.Keys.Add(key)
            record.Values.Add(value)
        Next
        If Not record.Keys.Contains("TYPE") Then Throw New FormatException("command has no TYPE")
        Return record
    End Function

    Private Shared Function IsFieldKey(key As String) As Boolean
        Return key.Length > 1 AndAlso (key(0) = "F"c OrElse key(0) = "T"c) AndAlso key.Skip(1).All(Function(c) c >= "0"c AndAlso c <= "9"c)
    End Function

    ''' <summary>Splits a line into KEY=value tokens; a value may be "quoted", with "" for a quote.</summary>
    Private Shared Function Tokenize(line As String) As List(Of KeyValuePair(Of String, String))
        Dim result As New List(Of KeyValuePair(Of String, String))
        Dim i As Integer = 0
        Do
            While i < line.Length AndAlso Char.IsWhiteSpace(line(i))
                i += 1
            End While
            If i >= line.Length Then Exit Do
            Dim eq As Integer = line.IndexOf("="c, i)
            Dim gap As Integer = i
            While gap < line.Length AndAlso Not Char.IsWhiteSpace(line(gap))
                gap += 1
            End While
            If eq < 0 OrElse eq > gap OrElse eq = i Then Throw New FormatException("expected KEY=value at '" & line.Substring(i) & "'")
            Dim key As String = line.Substring(i, eq - i)
            i = eq + 1
            Dim value As New Text.StringBuilder
            If i < line.Length AndAlso line(i) = """"c Then
                i += 1
                Do
                    If i >= line.Length Then Throw New FormatException("missing closing quote after " & key)
                    If line(i) = """"c Then
                        If i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                            value.Append(""""c)
                            i += 2
                        Else
                            i += 1
                            Exit Do
                        End If
                    Else
                        value.Append(line(i))
                        i += 1
                    End If
                Loop
                If i < line.Length AndAlso Not Char.IsWhiteSpace(line(i)) Then Throw New FormatException("space expected after the quoted value of " & key)
            Else
                While i < line.Length AndAlso Not Char.IsWhiteSpace(line(i))
                    value.Append(line(i))
                    i += 1
                End While
            End If
            result.Add(New KeyValuePair(Of String, String)(key, value.ToString()))
        Loop
        Return result
    End Function

    ''' <summary>A TYPE value: an OBTYPE name or a number.</summary>
    Public Shared Function ParseType(text As String) As OBTYPE
        Dim n As Integer
        If Integer.TryParse(text, NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, n) Then Return CType(n, OBTYPE)
        For Each name As String In [Enum].GetNames(GetType(OBTYPE))
            If String.Equals(name, text, StringComparison.OrdinalIgnoreCase) Then Return CType([Enum].Parse(GetType(OBTYPE), name), OBTYPE)
        Next
        Throw New FormatException("unknown TYPE '" & text & "'")
    End Function

    ''' <summary>The OBTYPE name when there is one, else the number.</summary>
    Public Shared Function TypeText(type As OBTYPE) As String
        Return If([Enum].IsDefined(GetType(OBTYPE), type), type.ToString(), CInt(type).ToString(CultureInfo.InvariantCulture))
    End Function
End Class
