' Describes one axis of a dimension command from the PCDLRN library. It holds references to the
' Command and DimensionCmd objects, the axis's position counters, and, for each of the K-fields
' K2005, K2006 and K2434, a value, a display text, a modified flag, a trace flag and a UID. The
' class only stores what callers set; no property derives or checks another, so keeping these
' fields consistent is up to the code that fills them. oDimensions collects these axes in a list.
Imports PCDLRN
Namespace FeatureEdit
<Serializable()> _
Public Class oDimensionAxis
    ''' <summary>
    ''' Holds references to the PCDLRN objects; the setters store the reference they are given.
    ''' </summary>
    Protected _PCDCmd As Command
    Protected _PCDDimensionCmd As DimensionCmd
    Protected _type As OBTYPE
    Protected _name As String
    ''' <summary>
    ''' Each oCmdUid field starts as its own new instance, so Lo and Hi can be set directly without
    ''' a Nothing check. Assigning the property replaces the instance, and assigning one oCmdUid to
    ''' two axes makes them share it.
    ''' </summary>
    Protected _UID As New oCmdUid

    ''' <summary>
    ''' These four counters are Private with non-overridable properties, unlike most fields here.
    ''' They default to 0, so an unset position cannot be told apart from position 0.
    ''' </summary>
    Private _NumberInPP As Integer
    Private _IndexOfTheDimensionInPPTheAxisBelongsTo As Integer
    Private _IndexInDimension As Integer
    Private _TotalNumberOfAxisInTheDimensionCmd As Integer
    Private _UIDStartDimensionCmd As New oCmdUid
    Protected _FeatureID As String
    Private _IsLocation As Boolean
    Private _IsDistance As Boolean
    ''' <summary>
    ''' One flag per K-field; the class never derives them from the commands it holds, so they stay
    ''' False until a caller sets them.
    ''' </summary>
    Protected _IsKField2005TraceCommandInThePPBeforeTheDimension As Boolean
    Protected _IsKField2006TraceCommandInThePPBeforeTheDimension As Boolean
    Protected _IsKField2434TraceCommandInThePPBeforeTheDimension As Boolean

    ''' <summary>
    ''' Each K-field has a value and a separate display text, the same pair KFeldItem keeps, and
    ''' both start as Nothing.
    ''' </summary>
    Protected _KField2005Value As String
    Protected _KField2005DisplayValue As String
    Protected _KField2006Value As String
    Protected _KField2006DisplayValue As String
    Protected _KField2434Value As String
    Protected _KField2434DisplayValue As String
    ''' <summary>
    ''' Setting a value property does not touch its modified flag, so callers must set the flag
    ''' themselves when they change a value.
    ''' </summary>
    Protected _IsModifiedKField2005Value As Boolean
    Protected _IsModifiedKField2006Value As Boolean
    Protected _IsModifiedKField2434Value As Boolean

    Protected _K2005Uid As New oCmdUid
    Protected _K2006Uid As New oCmdUid
    Protected _K2434Uid As New oCmdUid

    Public Overridable Property PCDCmd() As Command
        Get
            Return _PCDCmd
        End Get
        Set(ByVal value As Command)
            _PCDCmd = value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from PCDCmd: the class does not link the two, so setting one leaves the other as
    ''' it was.
    ''' </summary>
    Public Overridable Property PCDDimensionCmd() As DimensionCmd
        Get
            Return _PCDDimensionCmd
        End Get
        Set(ByVal value As DimensionCmd)
            _PCDDimensionCmd = value
        End Set
    End Property

    Public Overridable Property Type() As OBTYPE
        Get
            Return _type
        End Get
        Set(ByVal value As OBTYPE)
            _type = value
        End Set
    End Property

    Public Overridable Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Public Overridable Property UID() As oCmdUid
        Get
            Return _UID
        End Get
        Set(ByVal value As oCmdUid)
            _UID = value
        End Set
    End Property

    Public Property NumberInPP() As Integer
        Get
            Return _NumberInPP
        End Get
        Set(ByVal value As Integer)
            _NumberInPP = value
        End Set
    End Property

    Public Property IndexOfTheDimensionInPPTheAxisBelongsTo() As Integer
        Get
            Return _IndexOfTheDimensionInPPTheAxisBelongsTo
        End Get
        Set(ByVal value As Integer)
            _IndexOfTheDimensionInPPTheAxisBelongsTo = value
        End Set
    End Property

    Public Property IndexInDimension() As Integer
        Get
            Return _IndexInDimension
        End Get
        Set(ByVal value As Integer)
            _IndexInDimension = value
        End Set
    End Property

    Public Property TotalNumberOfAxisInTheDimensionCmd() As Integer
        Get
            Return _TotalNumberOfAxisInTheDimensionCmd
        End Get
        Set(ByVal value As Integer)
            _TotalNumberOfAxisInTheDimensionCmd = value
        End Set
    End Property

    ''' <summary>
    ''' A separate instance from UID; changing Lo on one never changes the other unless the same
    ''' object was assigned to both.
    ''' </summary>
    Public Overridable Property UIDStartDimensionCmd() As oCmdUid
        Get
            Return _UIDStartDimensionCmd
        End Get
        Set(ByVal value As oCmdUid)
            _UIDStartDimensionCmd = value
        End Set
    End Property

    Public Overridable Property FeatureID() As String
        Get
            Return _FeatureID
        End Get
        Set(ByVal value As String)
            _FeatureID = value
        End Set
    End Property

    ''' <summary>
    ''' IsLocation and IsDistance are independent flags, and nothing here stops both from being
    ''' True.
    ''' </summary>
    Public Overridable Property IsLocation() As Boolean
        Get
            Return _IsLocation
        End Get
        Set(ByVal value As Boolean)
            _IsLocation = value
        End Set
    End Property

    Public Overridable Property IsDistance() As Boolean
        Get
            Return _IsDistance
        End Get
        Set(ByVal value As Boolean)
            _IsDistance = value
        End Set
    End Property

    Public Overridable Property IsKField2005TraceCommandInThePPBeforeTheDimension() As Boolean
        Get
            Return _IsKField2005TraceCommandInThePPBeforeTheDimension
        End Get
        Set(ByVal value As Boolean)
            _IsKField2005TraceCommandInThePPBeforeTheDimension = value
        End Set
    End Property

    Public Overridable Property IsKField2006TraceCommandInThePPBeforeTheDimension() As Boolean
        Get
            Return _IsKField2006TraceCommandInThePPBeforeTheDimension
        End Get
        Set(ByVal value As Boolean)
            _IsKField2006TraceCommandInThePPBeforeTheDimension = value
        End Set
    End Property

    Public Overridable Property IsKField2434TraceCommandInThePPBeforeTheDimension() As Boolean
        Get
            Return _IsKField2434TraceCommandInThePPBeforeTheDimension
        End Get
        Set(ByVal value As Boolean)
            _IsKField2434TraceCommandInThePPBeforeTheDimension = value
        End Set
    End Property



    ''' <summary>
    ''' The K-field properties are Overridable, so a subclass can change how a value is stored or
    ''' read, and code holding an oDimensionAxis gets that behaviour.
    ''' </summary>
    Public Overridable Property KField2005Value() As String
        Get
            Return _KField2005Value
        End Get
        Set(ByVal value As String)
            _KField2005Value = value
        End Set
    End Property

    Public Overridable Property KField2005DisplayValue() As String
        Get
            Return _KField2005DisplayValue
        End Get
        Set(ByVal value As String)
            _KField2005DisplayValue = value
        End Set
    End Property

    Public Overridable Property KField2006Value() As String
        Get
            Return _KField2006Value
        End Get
        Set(ByVal value As String)
            _KField2006Value = value
        End Set
    End Property

    Public Overridable Property KField2006DisplayValue() As String
        Get
            Return _KField2006DisplayValue
        End Get
        Set(ByVal value As String)
            _KField2006DisplayValue = value
        End Set
    End Property

    Public Overridable Property KField2434Value() As String
        Get
            Return _KField2434Value
        End Get
        Set(ByVal value As String)
            _KField2434Value = value
        End Set
    End Property

    Public Overridable Property KField2434DisplayValue() As String
        Get
            Return _KField2434DisplayValue
        End Get
        Set(ByVal value As String)
            _KField2434DisplayValue = value
        End Set
    End Property


    Public Overridable Property IsModifiedKField2005Value() As Boolean
        Get
            Return _IsModifiedKField2005Value
        End Get
        Set(ByVal value As Boolean)
            _IsModifiedKField2005Value = value
        End Set
    End Property

    Public Overridable Property IsModifiedKField2006Value() As Boolean
        Get
            Return _IsModifiedKField2006Value
        End Get
        Set(ByVal value As Boolean)
            _IsModifiedKField2006Value = value
        End Set
    End Property

    Public Overridable Property IsModifiedKField2434Value() As Boolean
        Get
            Return _IsModifiedKField2434Value
        End Get
        Set(ByVal value As Boolean)
            _IsModifiedKField2434Value = value
        End Set
    End Property



    ''' <summary>
    ''' Same names and shape as the UID properties of oKFieldsForLanromex, each starting as a new
    ''' oCmdUid.
    ''' </summary>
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
