' Holds, for each of the K-fields K2005, K2006 and K2434, a default string, the current command
' text, that text split into parts, and a UID. A caller sets the CurrentCommand text and then
' calls the matching Split method to fill the array. Setting the text alone does not change the
' array.
Namespace FeatureEdit
<Serializable()> _
Public Class oKFieldsForLanromex
    Protected _sDefaultKField2005 As String
    Protected _sDefaultKField2006 As String
    Protected _sDefaultKField2434 As String
    Protected _sKField2005CurrentCommand As String
    Protected _sKField2006CurrentCommand As String
    Protected _sKField2434CurrentCommand As String
    ''' <summary>
    ''' These stay Nothing until a Split method runs on a command text that is not Nothing, or until
    ''' a caller assigns them.
    ''' </summary>
    Protected _ArrKField2005() As String
    Protected _ArrKField2006() As String
    Protected _ArrKField2434() As String
    ''' <summary>
    ''' Each starts as its own oCmdUid, so Lo and Hi can be set without a Nothing check.
    ''' </summary>
    Protected _K2005Uid As New oCmdUid
    Protected _K2006Uid As New oCmdUid
    Protected _K2434Uid As New oCmdUid


    Public Overridable Property sDefaultKField2005() As String
        Get
            Return _sDefaultKField2005
        End Get
        Set(ByVal value As String)
            _sDefaultKField2005 = value
        End Set
    End Property

    Public Overridable Property sDefaultKField2006() As String
        Get
            Return _sDefaultKField2006
        End Get
        Set(ByVal value As String)
            _sDefaultKField2006 = value
        End Set
    End Property

    Public Overridable Property sDefaultKField2434() As String
        Get
            Return _sDefaultKField2434
        End Get
        Set(ByVal value As String)
            _sDefaultKField2434 = value
        End Set
    End Property

    Public Overridable Property sKField2005CurrentCommand() As String
        Get
            Return _sKField2005CurrentCommand
        End Get
        Set(ByVal value As String)
            _sKField2005CurrentCommand = value
        End Set
    End Property

    Public Overridable Property sKField2006CurrentCommand() As String
        Get
            Return _sKField2006CurrentCommand
        End Get
        Set(ByVal value As String)
            _sKField2006CurrentCommand = value
        End Set
    End Property

    Public Overridable Property sKField2434CurrentCommand() As String
        Get
            Return _sKField2434CurrentCommand
        End Get
        Set(ByVal value As String)
            _sKField2434CurrentCommand = value
        End Set
    End Property


    ''' <summary>
    ''' Returns the stored array itself, so element changes made through this property are seen by
    ''' every later reader.
    ''' </summary>
    Public Overridable Property ArrKField2005() As String()
        Get
            Return _ArrKField2005
        End Get
        Set(ByVal value As String())
            _ArrKField2005 = value
        End Set
    End Property

    Public Overridable Property ArrKField2006() As String()
        Get
            Return _ArrKField2006
        End Get
        Set(ByVal value As String())
            _ArrKField2006 = value
        End Set
    End Property

    Public Overridable Property ArrKField2434() As String()
        Get
            Return _ArrKField2434
        End Get
        Set(ByVal value As String())
            _ArrKField2434 = value
        End Set
    End Property

    Public Sub SplitKField2005()
        ' A Nothing command leaves the array as it was, so it may still hold the parts of an
        ' earlier command. Trim removes only outer whitespace: " A, B ,C " gives "A", " B " and
        ' "C". An empty command gives one empty string, and ",," gives three.
        If Not (sKField2005CurrentCommand Is Nothing) Then
            Dim tempvalue As Char() = {","c}
            _ArrKField2005 = sKField2005CurrentCommand.Trim.Split(tempvalue)
        End If
    End Sub
    Public Sub SplitKField2006()
        ' Same rules as SplitKField2005, applied to the K2006 command text.
        If Not (sKField2006CurrentCommand Is Nothing) Then
            Dim tempvalue As Char() = {","c}
            _ArrKField2006 = sKField2006CurrentCommand.Trim.Split(tempvalue)
        End If
    End Sub
    Public Sub SplitKField2434()
        ' Same rules as SplitKField2005, applied to the K2434 command text.
        If Not (sKField2434CurrentCommand Is Nothing) Then
            Dim tempvalue As Char() = {","c}
            _ArrKField2434 = sKField2434CurrentCommand.Trim.Split(tempvalue)
        End If
    End Sub


    Public Overridable Property K2005Uid() As oCmdUid
        Get
            Return _K2005Uid
        End Get
        Set(ByVal value As oCmdUid)
            _K2005Uid = value
        End Set
    End Property

    Public Overridable Property K2006Uid() As oCmdUid
        Get
            Return _K2006Uid
        End Get
        Set(ByVal value As oCmdUid)
            _K2006Uid = value

        End Set
    End Property

    Public Overridable Property K2434Uid() As oCmdUid
        Get
            Return _K2434Uid
        End Get
        Set(ByVal value As oCmdUid)
            _K2434Uid = value
        End Set
    End Property
End Class
End Namespace
