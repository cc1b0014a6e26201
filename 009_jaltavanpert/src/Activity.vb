''' <summary>
''' One activity of the PERT network for the critical path method. Est and Eet are the earliest
''' start and finish from the forward pass, Lst and Let the latest start and finish from the
''' backward pass. Predecessors and Successors link the network and stay Nothing until set.
''' </summary>
Public Class Activity
    Public Id As String
    Public Description As String
    Public Duration As Double
    Public Est As Double
    Public Eet As Double
    Public Lst As Double
    Public [Let] As Double
    Public Predecessors() As Activity
    Public Successors() As Activity

    ''' <summary>
    ''' Finds the activity with this Id among list(0) to list(upTo - 1), or Nothing.
    ''' </summary>
    Public Function CheckActivity(ByVal list As Activity(), ByVal szId As String, ByVal upTo As Integer) As Activity
        For i As Integer = 0 To upTo - 1
            If list(i) IsNot Nothing AndAlso list(i).Id = szId Then Return list(i)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The position of act among list(0) to list(upTo - 1), or -1.
    ''' </summary>
    Public Function GetIndex(ByVal list As Activity(), ByVal act As Activity, ByVal upTo As Integer) As Integer
        For i As Integer = 0 To upTo - 1
            If list(i) Is act Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Appends successor to act's Successors and returns act.
    ''' </summary>
    Public Function SetSuccessors(ByVal act As Activity, ByVal successor As Activity) As Activity
        If act.Successors Is Nothing Then
            ReDim act.Successors(0)
        Else
            ReDim Preserve act.Successors(act.Successors.Length)
        End If
        act.Successors(act.Successors.Length - 1) = successor
        Return act
    End Function
End Class
