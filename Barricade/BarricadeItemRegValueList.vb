''' <summary>
''' Holds BarricadeItemRegValue entries in the inherited objArray and casts each one in the indexer
''' when it is read.
''' </summary>
Public Class BarricadeItemRegValueList
    Inherits BarricadeArrayList



    Default Public Property Item(ByVal index As Integer) As BarricadeItemRegValue
        Get
            Return DirectCast(objArray(index), BarricadeItemRegValue)
        End Get
        Set(ByVal Value As BarricadeItemRegValue)
            objArray(index) = Value
        End Set
    End Property

    Public Function Add(ByVal Item As BarricadeItemRegValue) As Integer
        Return objArray.Add(Item)
    End Function

    ''' <summary>
    ''' Returns the remaining count rather than a position; removing an item that is not in the list
    ''' leaves the list unchanged.
    ''' </summary>
    Public Function Remove(ByVal Item As BarricadeItemRegValue) As Integer
        objArray.Remove(Item)
        Return objArray.Count
    End Function

    Public Function IndexOf(ByVal Item As BarricadeItemRegValue) As Integer
        Return objArray.IndexOf(Item)
    End Function

End Class
