' Holds the dialog's selection as a list of entry ID and path pairs, in a shape XmlSerializer can
' write. The item class keeps a parameterless constructor and names its fields id and path. The
' collection exposes ICollection, an Add method and an Integer indexer over an internal ArrayList.
Imports System.Collections

Public Class GM_SelectedOutlookItem
    <System.Xml.Serialization.XmlElement("id")> Public entryId As String
    <System.Xml.Serialization.XmlElement("path")> Public path As String

    Public Sub New()
    End Sub
    Public Sub New(ByVal entryId As String, ByVal path As String)
        Me.entryId = entryId
        Me.path = path
    End Sub
End Class

Public Class GM_SelectedOutlookItems
    Implements ICollection

#Region "Implements ICollection"
    Public ReadOnly Property SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
        Get
            Return Me
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.ICollection.GetEnumerator
        Return iArray.GetEnumerator()
    End Function

    Public Sub CopyTo(ByVal a As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo
        iArray.CopyTo(a, index)
    End Sub

    ReadOnly Property Count() As Integer Implements System.Collections.ICollection.Count
        Get
            Count = iArray.Count
        End Get
    End Property
    ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
        Get
            Return False
        End Get
    End Property
#End Region

    Private iArray As New ArrayList
    ''' <summary>
    ''' Casts the stored object back to GM_SelectedOutlookItem; an index outside 0 to Count - 1
    ''' raises from the ArrayList.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As GM_SelectedOutlookItem
        Get
            Item = iArray(index)
        End Get
    End Property

    ''' <summary>
    ''' Returns the count after adding, which is the new item's index plus one.
    ''' </summary>
    Public Function Add(ByVal item As GM_SelectedOutlookItem) As Integer
        iArray.Add(item)
        Add = iArray.Count
    End Function
End Class
