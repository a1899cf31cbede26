Namespace FeatureEdit
Public Class oDisplayIndexSortierung

    Implements IComparer

    ''' <summary>
    ''' Zum Sortieren der DataGridViewColumns nach Displayindex
    ''' </summary>
    ''' <param name="x">erstes Objekt</param>
    ''' <param name="y">zweites Objekt</param>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        ' Prüfen, ob die zu vergleichenden Objekte vom Typ
        ' 'System.Windows.Forms.DataGridViewColumn' sind 
        If Not (TypeOf x Is DataGridViewColumn And TypeOf y Is DataGridViewColumn) Then
            ' Wenn nicht, die Ausnahme auslösen
            Throw New ArgumentException(("Die zu vergleichenden Objekte müssen vom Typ'" & "DataGridViewColumn' sein."))
        End If
        ' Both arguments must be DataGridViewColumn; Nothing also fails the type test and throws.
        ' Columns sort in ascending DisplayIndex, which is the on-screen order.
        Dim intX As Integer = DirectCast(x, DataGridViewColumn).DisplayIndex
        Dim intY As Integer = DirectCast(y, DataGridViewColumn).DisplayIndex
        Return intX.CompareTo(intY)
    End Function

End Class
End Namespace
