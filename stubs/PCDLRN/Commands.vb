' Stand-in for the measuring host's automation server (type library "PCDLRN"); not the real thing.
' Every member first reads the file again if someone else changed it on disk.

''' <summary>The commands of the part program, 1-based. Item, FindByUniqueID and Add return new cursors.</summary>
Public Class Commands
    Private ReadOnly _file As ProgramFile

    Friend Sub New(file As ProgramFile)
        _file = file
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            _file.ReloadIfChanged()
            Return _file.Records.Count
        End Get
    End Property

    Public Function Item(index As Integer) As Command
        _file.ReloadIfChanged()
        If index < 1 OrElse index > _file.Records.Count Then
            Throw New ArgumentOutOfRangeException(NameOf(index), index, "the part program has " & _file.Records.Count & " commands")
        End If
        Return New Command(_file.Records(index - 1))
    End Function

    ''' <summary>The first command with this ID (ignoring case), or Nothing.</summary>
    Public Function Item(name As String) As Command
        _file.ReloadIfChanged()
        Dim record As CommandRecord = _file.Records.FirstOrDefault(Function(r) r.ID <> "" AndAlso String.Equals(r.ID, name, StringComparison.OrdinalIgnoreCase))
        Return If(record Is Nothing, Nothing, New Command(record))
    End Function

    Public Function FindByUniqueID(hi As Integer, lo As Integer) As Command
        _file.ReloadIfChanged()
        Dim record As CommandRecord = _file.Records.FirstOrDefault(Function(r) r.Hi = hi AndAlso r.Lo = lo)
        Return If(record Is Nothing, Nothing, New Command(record))
    End Function

    ''' <summary>The next Add inserts directly after this command.</summary>
    Public Sub InsertionPointAfter(cmd As Command)
        _file.EnsureCurrent(cmd.Record)
        _file.InsertAfter = cmd.Record
    End Sub

    ''' <summary>Inserts a new command with an empty ID after the insertion point (at the end
    ''' when none is set); the insertion point then moves to the new command. The flag is not used.</summary>
    Public Function Add(type As OBTYPE, flag As Boolean) As Command
        _file.ReloadIfChanged()
        Dim record As New CommandRecord(_file)
        record.Keys.AddRange({"TYPE", "ID"})
        record.Values.AddRange({ProgramFile.TypeText(type), ""})
        _file.Insert(record)
        Return New Command(record)
    End Function
End Class
