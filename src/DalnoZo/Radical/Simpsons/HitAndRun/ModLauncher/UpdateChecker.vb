Namespace DalnoZo.Radical.Simpsons.HitAndRun.ModLauncher
    ''' <summary>
    ''' Checks for a newer launcher. The window keeps one and its last answer, but no check is made
    ''' from here.
    ''' </summary>
    Public Class UpdateChecker
        Public Class Info
        End Class
    End Class
End Namespace
