Imports DalnoZo.Radical.Generic
Imports DalnoZo.Radical.Simpsons.HitAndRun.ModLauncherSupport

Namespace DalnoZo.Radical.Simpsons.HitAndRun.ModLauncher
Partial Friend Class MainWindow
    Inherits System.Windows.Forms.Form

End Class
End Namespace
