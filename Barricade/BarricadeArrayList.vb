''' <summary>
''' Wraps one ArrayList, kept in the public objArray field, behind ICollection so the typed list
''' classes can build their indexers and Add, Remove and IndexOf on the same storage. Count, CopyTo,
''' Clear and enumeration go straight to that list, and SyncRoot returns the wrapper itself.
''' </summary>
Public Class BarricadeArrayList
    Implements ICollection


    Public objArray As ArrayList = New ArrayList()

    Public Sub CopyTo(ByVal targetArray As Array, ByVal index As Integer) Implements ICollection.CopyTo

        objArray.CopyTo(targetArray, index)
    End Sub

    Public ReadOnly Property Count() As Integer Implements ICollection.Count
        Get
            Return objArray.Count
        End Get
    End Property

    Public ReadOnly Property SyncRoot() As Object Implements ICollection.SyncRoot
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property IsSynchronized() As Boolean Implements ICollection.IsSynchronized
        Get
            Return False
        End Get
    End Property

    Public Sub Clear()
        objArray.Clear()
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator

        Return objArray.GetEnumerator()
    End Function
End Class
