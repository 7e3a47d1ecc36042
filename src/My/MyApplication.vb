Imports Microsoft.VisualBasic.ApplicationServices

Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' The launcher's settings, the same ones Util.LauncherSettings holds.
        ''' </summary>
        Public ReadOnly Property LauncherSettings As DalnoZo.Radical.RegistrySettings
            Get
                Return Util.LauncherSettings
            End Get
        End Property
        ''' <summary>
        ''' Opens the settings: the maker's key, the tools' key under it and the launcher's key under
        ''' that.
        ''' </summary>
        Friend Sub MyApplication_Startup(ByVal sender As Object, ByVal e As StartupEventArgs)
            Util.DalnoZoSettings = New DalnoZo.Radical.RegistrySettings("DalnoZo")
            Util.SharedSettings = New DalnoZo.Radical.RegistrySettings(Util.DalnoZoSettings, "Meldara' Simpsons Hit & Run Tools")
            Util.LauncherSettings = New DalnoZo.Radical.RegistrySettings(Util.SharedSettings, "Meldara' Simpsons Hit & Run Mod Launcher")
        End Sub
        ''' <summary>
        ''' Closes the settings that startup opened, which writes them out.
        ''' </summary>
        Friend Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As EventArgs)
            Util.LauncherSettings.Dispose()
            Util.SharedSettings.Dispose()
            Util.DalnoZoSettings.Dispose()
        End Sub
    End Class
End Namespace
