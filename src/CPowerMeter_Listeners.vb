''' <summary>
''' Keeps the meter's listeners in a list that takes only IPowerMeter_Listener items through Add,
''' Remove and the indexer; CPowerMeterBase locks it while changing or copying it.
''' </summary>
Public Class CPowerMeter_Listeners
    Inherits System.Collections.CollectionBase

    Default Public Property Item(ByVal Index As Integer) As IPowerMeter_Listener
        Get
            Return CType(List.Item(Index), IPowerMeter_Listener)
        End Get
        Set(ByVal newValue As IPowerMeter_Listener)
            List.Item(Index) = newValue
        End Set
    End Property

    Public Function Add(ByVal Item As IPowerMeter_Listener) As Integer
        Return List.Add(Item)
    End Function


    Public Sub Remove(ByVal Item As IPowerMeter_Listener)
        List.Remove(Item)
    End Sub

End Class
