' A plain list of oDimensionAxis; the collection constructor copies the given axis references into
' a new list and leaves the source unchanged.
Namespace FeatureEdit
<Serializable()> _
Public Class oDimensions
    Inherits Generic.List(Of oDimensionAxis)

#Region "constructors"
    ' Empty constructor
    Public Sub New()
        MyBase.New()
    End Sub

    ' Construct from ICollection
    Public Sub New(ByVal collection As System.Collections.Generic.ICollection(Of oDimensionAxis))
        MyBase.New(collection)
    End Sub

#End Region
End Class
End Namespace
