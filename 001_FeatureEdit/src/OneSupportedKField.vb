' Holds named K-field entries and their selectable items, each entry being a name plus an ordered
' list of KFeldItem. Lookups go from a display text to an item's position or to its stored value.
' Both classes keep parameterless constructors and public properties so XmlSerializer can build
' and fill them. SupportedKFields stores a list of OneSupportedKField and reads and writes it as
' XML.
Namespace FeatureEdit
<Serializable()> _
Public Class OneSupportedKField
    Private _KFeldName As String
    ''' <summary>
    ''' Created empty along with the object, so KFeldItems is never Nothing unless a caller assigns
    ''' Nothing to it.
    ''' </summary>
    Private _KFeldItems As New Generic.List(Of KFeldItem)

    Public Sub New()

    End Sub

    Public Sub New(ByVal KFeld As String)
        _KFeldName = KFeld
    End Sub

    Public Property KFeldname() As String
        Get
            Return _KFeldName
        End Get
        Set(ByVal value As String)
            _KFeldName = value
        End Set
    End Property

    Public Property KFeldItems() As Generic.List(Of KFeldItem)
        Get
            Return _KFeldItems
        End Get
        Set(ByVal value As Generic.List(Of KFeldItem))
            _KFeldItems = value
        End Set
    End Property


    ''' <summary>
    ''' Default property: owner("1") gives the list index of the first item whose display text
    ''' equals "1", or -1 when none has it.
    ''' </summary>
    Default Public ReadOnly Property FindKFeldIndexByDisplayname(ByVal sDisplayValue As String) As Integer
        Get
            ' Scans in list order and stops at the first match, so when display texts repeat the
            ' lower index wins; an empty list gives -1.
            For Each tempFeld As KFeldItem In _KFeldItems
                If tempFeld.KFeldDisplayValue = sDisplayValue Then
                    Return _KFeldItems.IndexOf(tempFeld)
                End If
            Next
            Return -1

        End Get
    End Property

    Public ReadOnly Property FindKFeldValueIndexByDisplayname(ByVal sDisplayValue As String) As String
        Get
            ' Returns the matched item's KFeldValue string, not a position: with an item built as
            ' (True, "1", "One"), looking up "One" gives "1", and no match gives Nothing.
            For Each tempFeld As KFeldItem In _KFeldItems
                If tempFeld.KFeldDisplayValue = sDisplayValue Then
                    Return tempFeld.KFeldValue
                End If
            Next
            Return Nothing
        End Get
    End Property


End Class

<Serializable()> _
Public Class KFeldItem
    Private _IsKFeldValueUsed As Boolean
    Private _KFeldValue As String
    Private _KFeldDisplayValue As String

    Public Sub New()
    End Sub

    Public Sub New(ByVal IsUsed As Boolean, ByVal Value As String, ByVal DisplayValue As String)
        _IsKFeldValueUsed = IsUsed
        _KFeldValue = Value
        _KFeldDisplayValue = DisplayValue
    End Sub
    Public Property IsKFeldValueUsed() As Boolean
        Get
            Return _IsKFeldValueUsed
        End Get
        Set(ByVal value As Boolean)
            _IsKFeldValueUsed = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only and set only by the three-argument constructor. XmlSerializer writes only
    ''' read/write properties, so this value is left out of the XML and is Nothing on an item read
    ''' back from a file.
    ''' </summary>
    Public ReadOnly Property KFeldValue() As String
        Get
            Return _KFeldValue
        End Get
    End Property

    Public Property KFeldDisplayValue() As String
        Get
            Return _KFeldDisplayValue
        End Get
        Set(ByVal value As String)
            _KFeldDisplayValue = value
        End Set
    End Property
End Class

End Namespace
