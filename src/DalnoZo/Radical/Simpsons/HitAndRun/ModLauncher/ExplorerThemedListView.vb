Namespace DalnoZo.Radical.Simpsons.HitAndRun.ModLauncher
    ''' <summary>
    ''' The launcher's list view. Windows draws it in Explorer's theme; elsewhere it is a plain
    ''' ListView.
    ''' </summary>
    Public Class ExplorerThemedListView
        Inherits ListView
    End Class
End Namespace
