' Keeps the list of supported K-fields, builds its built-in defaults, and saves or loads that list
' as XML through XmlSerializer. GetSupportedKFields produces the default set.
' AddKFieldCustomization overlays a saved file onto such a set, copying each item's used flag and
' display text by position. oCmdUid is a plain pair of integers, Lo and Hi, which the axis and
' K-field classes hold as UID fields.
Imports System.Xml.Serialization
Namespace FeatureEdit
<Serializable()> _
Public Class oCmdUid
    ''' <summary>
    ''' Both start at 0; the properties are Overridable, so a subclass can change how they are
    ''' stored.
    ''' </summary>
    Protected _Lo As Integer
    Protected _Hi As Integer

    Public Overridable Property Lo() As Integer
        Get
            Return _Lo
        End Get
        Set(ByVal value As Integer)
            _Lo = value
        End Set
    End Property

    Public Overridable Property Hi() As Integer
        Get
            Return _Hi
        End Get
        Set(ByVal value As Integer)
            _Hi = value
        End Set
    End Property
End Class


<Serializable()> _
Public Class SupportedKFields
    Inherits Generic.List(Of OneSupportedKField)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal collection As System.Collections.Generic.ICollection(Of OneSupportedKField))
        MyBase.New(collection)
    End Sub

    ''' <summary>
    ''' Returns the first entry whose KFeldname equals sName, or Nothing when none matches. The
    ''' integer Item of the base list still gives positional access; XmlSerializer needs it as a
    ''' default member.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal sName As String) As OneSupportedKField
        Get

            Dim retVal As OneSupportedKField = Nothing
            For Each tempKField As OneSupportedKField In Me
                If tempKField.KFeldname = sName Then
                    retVal = tempKField
                    Exit For
                End If
            Next
            Return retVal
        End Get
    End Property

    'Serialisierung
    Public Sub XMLSerialize(ByVal Dateiname As String)
        ' Overwrites Dateiname if it exists; errors from creating the writer or from serializing
        ' reach the caller.
        Dim mySerializer As XmlSerializer = New XmlSerializer(GetType(SupportedKFields))
        Using myWriter As System.IO.StreamWriter = New System.IO.StreamWriter(Dateiname)
            mySerializer.Serialize(myWriter, Me)

            myWriter.Flush()
        End Using
    End Sub

    'Deserialisierung
    Public Shared Function XmlDeserialize(ByVal Dateiname As String) As SupportedKFields
        Dim mySerializer As XmlSerializer = New XmlSerializer(GetType(SupportedKFields))
        Using myReader As New System.IO.StreamReader(Dateiname)
            ' The Using block closes the reader even though Return leaves it early. A missing
            ' file, or XML that is not a SupportedKFields document, throws to the caller.
            Return DirectCast(mySerializer.Deserialize(myReader), SupportedKFields)
        End Using
    End Function

    Public Shared Function GetSupportedKFields() As SupportedKFields
        ' Builds a fresh list on each call, with three entries in fixed order: K2005 with item
        ' values 0 to 4, then K2006 and K2434 with 0 and 1, each value doubling as its display
        ' text and marked used.
        Dim retVal As New SupportedKFields
        retVal.Add(New OneSupportedKField("K2005"))
        ' retVal.Count - 1 is an Integer, so this binds to the base list's positional Item, the
        ' entry just added, not to the name lookup.
        With retVal.Item(retVal.Count - 1)
            .KFeldItems.Add(New KFeldItem(True, "0", "0"))
            .KFeldItems.Add(New KFeldItem(True, "1", "1"))
            .KFeldItems.Add(New KFeldItem(True, "2", "2"))
            .KFeldItems.Add(New KFeldItem(True, "3", "3"))
            .KFeldItems.Add(New KFeldItem(True, "4", "4"))
        End With
        retVal.Add(New OneSupportedKField("K2006"))
        With retVal.Item(retVal.Count - 1)
            .KFeldItems.Add(New KFeldItem(True, "0", "0"))
            .KFeldItems.Add(New KFeldItem(True, "1", "1"))
        End With
        retVal.Add(New OneSupportedKField("K2434"))
        With retVal.Item(retVal.Count - 1)
            .KFeldItems.Add(New KFeldItem(True, "0", "0"))
            .KFeldItems.Add(New KFeldItem(True, "1", "1"))
        End With

        Return retVal
    End Function


    Public Shared Function AddKFieldCustomization(ByVal Dateiname As String, ByVal locKfelder As SupportedKFields) As SupportedKFields
        Try
            Dim fiKFieldFile As New System.IO.FileInfo(Dateiname)
            ' With no file present, the list comes back untouched.
            If fiKFieldFile.Exists Then
                Dim custKFields As SupportedKFields = XmlDeserialize(Dateiname)
                If Not (custKFields Is Nothing) Then
                    For i As Integer = 0 To custKFields.Count - 1
                        Dim custKField As OneSupportedKField = custKFields.Item(i)
                        ' Entries are paired by position, not by name: file entry i only counts if
                        ' local entry i has the same name, so a file in a different order leaves
                        ' those entries unchanged.
                        If locKfelder.Item(i).KFeldname = custKField.KFeldname Then
                            ' Items are paired by index j up to the local count, and only the used
                            ' flag and display text are copied, while KFeldValue stays as built.
                            ' Example: file item 1 of K2005 holding False and "B" makes local item
                            ' 1 unused and shown as "B", with its value still "1".
                            For j As Integer = 0 To locKfelder.Item(i).KFeldItems.Count - 1
                                If Not (custKField.KFeldItems.Item(j) Is Nothing) Then
                                    locKfelder.Item(i).KFeldItems.Item(j).IsKFeldValueUsed = custKField.KFeldItems.Item(j).IsKFeldValueUsed
                                    locKfelder.Item(i).KFeldItems.Item(j).KFeldDisplayValue = custKField.KFeldItems.Item(j).KFeldDisplayValue
                                End If
                            Next
                        End If

                    Next
                End If
                custKFields = Nothing
                GC.Collect()
            End If
            Return locKfelder
        Catch ex As Exception
            ' A file with more entries than locKfelder, or an entry with fewer items than its
            ' local match, throws on indexing. The exception goes to GenericExeptionMessage, and
            ' locKfelder is returned with whatever was changed before the throw, since it is
            ' modified in place.
            GenericExeptionMessage(ex, "AddKFieldCustomization")
            Return locKfelder
        End Try
    End Function
End Class
End Namespace
