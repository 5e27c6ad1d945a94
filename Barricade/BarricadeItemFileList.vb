''' <summary>
''' Keeps BarricadeItemFile entries in the inherited objArray; the indexer casts on read, so any
''' other object put in objArray fails only when it is read back.
''' </summary>
Public Class BarricadeItemFileList
    Inherits BarricadeArrayList



    Default Public Property Item(ByVal index As Integer) As BarricadeItemFile
        Get
            Return DirectCast(objArray(index), BarricadeItemFile)
        End Get
        Set(ByVal Value As BarricadeItemFile)
            objArray(index) = Value
        End Set
    End Property

    Public Function Add(ByVal Item As BarricadeItemFile) As Integer
        Return objArray.Add(Item)
    End Function

    ''' <summary>
    ''' Returns the remaining count, not a position; an absent item changes nothing.
    ''' </summary>
    Public Function Remove(ByVal Item As BarricadeItemFile) As Integer
        objArray.Remove(Item)
        Return objArray.Count
    End Function

    Public Function IndexOf(ByVal Item As BarricadeItemFile) As Integer
        Return objArray.IndexOf(Item)
    End Function

End Class
