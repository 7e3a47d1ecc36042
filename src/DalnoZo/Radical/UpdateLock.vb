Namespace DalnoZo.Radical
    ''' <summary>
    ''' A counter of nested locks: it is locked while more locks than unlocks have been made.
    ''' </summary>
    Public Class UpdateLock
        Private Count As Integer
        Public Sub New(ByVal Count As Integer)
            Me.Count = Count
        End Sub
        Public Sub Lock()
            Count += 1
        End Sub
        Public Sub Unlock()
            Count -= 1
        End Sub
        Public Function IsLocked() As Boolean
            Return Count > 0
        End Function
    End Class
End Namespace
