' Stand-in for the measuring host's automation server (type library "PCDLRN"); not the real thing.
' Every change is written to the part program file at once.

''' <summary>A cursor on one command of the part program. Prev moves this same object.</summary>
Public Class Command
    Private _record As CommandRecord

    Friend Sub New(record As CommandRecord)
        _record = record
    End Sub

    Friend ReadOnly Property Record As CommandRecord
        Get
            Return _record
        End Get
    End Property

    Public Property Type As OBTYPE
        Get
            Return _record.Type
        End Get
        Set(value As OBTYPE)
            _record.SetValue("TYPE", ProgramFile.TypeText(value))
        End Set
    End Property

    Public ReadOnly Property ID As String
        Get
            Return _record.ID
        End Get
    End Property

    Public Sub GetUniqueID(ByRef hi As Integer, ByRef lo As Integer)
        hi = _record.Hi
        lo = _record.Lo
    End Sub

    ''' <summary>Moves to the previous command; stays on the first one.</summary>
    Public Sub Prev()
        _record = _record.File.Previous(_record)
    End Sub

    ''' <summary>The text of a field; on a toggle the selected choice; "" when missing.</summary>
    Public Function GetText(field As ENUM_FIELD_TYPES, index As Integer) As String
        ' This stub ignores index, so every index reads the same field; in the host, the index
        ' picks one of several fields of the same type.
        Return _record.GetText(field)
    End Function

    Public Function PutText(text As String, field As ENUM_FIELD_TYPES, index As Integer) As Boolean
        ' As in GetText, index is ignored here, unlike the host, where it selects which field of
        ' that type is written.
        Return _record.PutText(field, text)
    End Function

    ''' <summary>All choices of a toggle joined by "|"; "" when the command has no such toggle.</summary>
    Public Function GetToggleString(field As ENUM_FIELD_TYPES, index As Integer) As String
        Dim t As String = _record.GetValue("T" & CInt(field))
        Return If(t Is Nothing, "", String.Join("|", Toggle.Parse(t).Choices))
    End Function

    ''' <summary>Selects the 1-based choice of a toggle; False when there is no such toggle or choice.</summary>
    Public Function SetToggleString(choice As Integer, field As ENUM_FIELD_TYPES, typeIndex As Integer) As Boolean
        Dim t As String = _record.GetValue("T" & CInt(field))
        If t Is Nothing Then Return False
        Dim toggle As Toggle = Toggle.Parse(t)
        If choice < 1 OrElse choice > toggle.Choices.Length Then Return False
        _record.SetValue("T" & CInt(field), New Toggle(toggle.Choices, choice).ToString())
        Return True
    End Function

    Public ReadOnly Property IsTraceField As Boolean
        Get
            Return Type = OBTYPE.TRACE_FIELD
        End Get
    End Property

    Public ReadOnly Property IsDCCFeature As Boolean
        Get
            Return Type >= 600 AndAlso Type <= 699
        End Get
    End Property

    Public ReadOnly Property MasterArm As Boolean
        Get
            Return _record.GetValue("ARM") = "MASTER"
        End Get
    End Property

    Public ReadOnly Property SlaveArm As Boolean
        Get
            Return _record.GetValue("ARM") = "SLAVE"
        End Get
    End Property

    Public Sub SetMasterArm()
        _record.SetValue("ARM", "MASTER")
    End Sub

    Public Sub SetSlaveArm()
        _record.SetValue("ARM", "SLAVE")
    End Sub

    ''' <summary>The feature view of a contact (600-699) or laser (270-281) feature, else Nothing.</summary>
    Public Function FeatureCommand() As FeatCmd
        Dim n As Integer = Type
        Return If((n >= 600 AndAlso n <= 699) OrElse (n >= 270 AndAlso n <= 281), New FeatCmd(_record), Nothing)
    End Function

    ''' <summary>The dimension view of a DIMENSION_* command, else Nothing.</summary>
    Public Function DimensionCommand() As DimensionCmd
        Return If(ProgramFile.TypeText(Type).StartsWith("DIMENSION_"), New DimensionCmd(_record), Nothing)
    End Function

    Public Sub ReDraw()
        ' This stub only reports the call, and nothing is redrawn, unlike the host.
        Report("ReDraw " & ID)
    End Sub

    Public Sub Dialog()
        ' This stub only reports the call; the host opens the command's dialog, which the F9
        ' button in the feature grids relies on.
        Report("Dialog " & ID)
    End Sub

    Public Function SolveExpression(expression As String) As Variable
        Return New Variable(ExpressionEvaluator.Evaluate(expression))
    End Function
End Class

''' <summary>Feature values. Indent, InitHits and PermHits are the text fields F36, F72 and F73.</summary>
Public Class FeatCmd
    Private ReadOnly _record As CommandRecord

    Friend Sub New(record As CommandRecord)
        _record = record
    End Sub

    Public Property UsePin As Boolean
        Get
            Return _record.GetValue("USEPIN") = "True"
        End Get
        Set(value As Boolean)
            _record.SetValue("USEPIN", value.ToString())
        End Set
    End Property

    Public Property Indent As Double
        Get
            Return _record.GetNumber("F36")
        End Get
        Set(value As Double)
            _record.PutText(36, FormatNumber(value))
        End Set
    End Property

    Public Property InitHits As Double
        Get
            Return _record.GetNumber("F72")
        End Get
        Set(value As Double)
            _record.PutText(72, FormatNumber(value))
        End Set
    End Property

    Public Property PermHits As Double
        Get
            Return _record.GetNumber("F73")
        End Get
        Set(value As Double)
            _record.PutText(73, FormatNumber(value))
        End Set
    End Property
End Class

''' <summary>Dimension values: NOMINAL, PLUS, MINUS, AXIS and FEAT1 of the command line.</summary>
Public Class DimensionCmd
    Private Shared ReadOnly LocationAxes As OBTYPE() = {
        OBTYPE.DIMENSION_X_LOCATION, OBTYPE.DIMENSION_Y_LOCATION, OBTYPE.DIMENSION_Z_LOCATION, OBTYPE.DIMENSION_D_LOCATION,
        OBTYPE.DIMENSION_R_LOCATION, OBTYPE.DIMENSION_A_LOCATION, OBTYPE.DIMENSION_T_LOCATION, OBTYPE.DIMENSION_V_LOCATION,
        OBTYPE.DIMENSION_L_LOCATION, OBTYPE.DIMENSION_PR_LOCATION, OBTYPE.DIMENSION_PA_LOCATION, OBTYPE.DIMENSION_PD_LOCATION,
        OBTYPE.DIMENSION_RS_LOCATION, OBTYPE.DIMENSION_RT_LOCATION, OBTYPE.DIMENSION_S_LOCATION, OBTYPE.DIMENSION_H_LOCATION}
    Private Shared ReadOnly TruePositionAxes As OBTYPE() = {OBTYPE.DIMENSION_TRUE_X_LOCATION}

    Private ReadOnly _record As CommandRecord

    Friend Sub New(record As CommandRecord)
        _record = record
    End Sub

    Public Property Plus As Double
        Get
            Return _record.GetNumber("PLUS")
        End Get
        Set(value As Double)
            _record.SetValue("PLUS", FormatNumber(value))
        End Set
    End Property

    Public Property Minus As Double
        Get
            Return _record.GetNumber("MINUS")
        End Get
        Set(value As Double)
            _record.SetValue("MINUS", FormatNumber(value))
        End Set
    End Property

    Public ReadOnly Property NOMINAL As Double
        Get
            Return _record.GetNumber("NOMINAL")
        End Get
    End Property

    Public ReadOnly Property AxisLetter As String
        Get
            Return If(_record.GetValue("AXIS"), "")
        End Get
    End Property

    Public ReadOnly Property IsLocationAxis As Boolean
        Get
            Return LocationAxes.Contains(_record.Type)
        End Get
    End Property

    Public ReadOnly Property IsTruePosAxis As Boolean
        Get
            Return TruePositionAxes.Contains(_record.Type)
        End Get
    End Property

    Public ReadOnly Property ID As String
        Get
            Return _record.ID
        End Get
    End Property

    Public ReadOnly Property Feat1 As String
        Get
            Return If(_record.GetValue("FEAT1"), "")
        End Get
    End Property
End Class

''' <summary>The result of SolveExpression.</summary>
Public Class Variable
    Private ReadOnly _stringValue As String

    Friend Sub New(stringValue As String)
        _stringValue = stringValue
    End Sub

    Public ReadOnly Property StringValue As String
        Get
            Return _stringValue
        End Get
    End Property
End Class

''' <summary>Evaluates a "quoted string" or arithmetic on numbers (+ - * / and parentheses);
''' anything else (for example a host function call) is returned as written.</summary>
Friend Class ExpressionEvaluator
    Private ReadOnly _text As String
    Private _pos As Integer

    Private Sub New(text As String)
        _text = text
    End Sub

    Public Shared Function Evaluate(expression As String) As String
        Dim text As String = If(expression, "").Trim()
        If text.Length >= 2 AndAlso text(0) = """"c AndAlso text.IndexOf(""""c, 1) = text.Length - 1 Then
            Return text.Substring(1, text.Length - 2)
        End If
        Try
            Dim parser As New ExpressionEvaluator(text)
            Dim value As Double = parser.Sum()
            parser.SkipSpaces()
            If parser._pos = text.Length Then Return FormatNumber(value)
        Catch ex As FormatException
        End Try
        Return text
    End Function

    Private Function Sum() As Double
        Dim value As Double = Product()
        Do
            If Accept("+"c) Then
                value += Product()
            ElseIf Accept("-"c) Then
                value -= Product()
            Else
                Return value
            End If
        Loop
    End Function

    Private Function Product() As Double
        Dim value As Double = Factor()
        Do
            If Accept("*"c) Then
                value *= Factor()
            ElseIf Accept("/"c) Then
                value /= Factor()
            Else
                Return value
            End If
        Loop
    End Function

    Private Function Factor() As Double
        If Accept("-"c) Then Return -Factor()
        If Accept("("c) Then
            Dim value As Double = Sum()
            If Not Accept(")"c) Then Throw New FormatException("missing )")
            Return value
        End If
        Dim start As Integer = _pos
        While _pos < _text.Length AndAlso (Char.IsDigit(_text(_pos)) OrElse _text(_pos) = "."c)
            _pos += 1
        End While
        Return Double.Parse(_text.Substring(start, _pos - start), NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture)
    End Function

    Private Function Accept(c As Char) As Boolean
        SkipSpaces()
        If _pos < _text.Length AndAlso _text(_pos) = c Then
            _pos += 1
            Return True
        End If
        Return False
    End Function

    Private Sub SkipSpaces()
        While _pos < _text.Length AndAlso Char.IsWhiteSpace(_text(_pos))
            _pos += 1
        End While
    End Sub
End Class
