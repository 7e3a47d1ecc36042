Imports Microsoft.VisualBasic.ApplicationServices

Namespace DalnoZo.Radical.Simpsons.HitAndRun.ModLauncherSupport
    Public Module Util
        ''' <summary>
        ''' Set when the application starts: the maker's key, the key shared by its tools under it,
        ''' and the launcher's own key under that.
        ''' </summary>
        Public DalnoZoSettings As RegistrySettings
        Public SharedSettings As RegistrySettings
        Public LauncherSettings As RegistrySettings
        Public Function GetUserDataPath() As String
            Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Meldara' Simpsons Hit & Run Mod Launcher"
        End Function
        ''' <summary>
        ''' Asks for the game's EXE when Force is set or none is known yet, and saves the choice in
        ''' SharedSettings. False when the user cancels.
        ''' </summary>
        Public Function BrowseForGame(ByVal Force As Boolean, ByRef GamePath As String, ByRef GameEXEPath As String, _
            ByVal Context As ApplicationContext, ByVal Info As AssemblyInfo) As Boolean
            If Not Force AndAlso GameEXEPath IsNot Nothing Then Return True
            Using Dialog As New OpenFileDialog()
                Dialog.Title = Info.Title & ": Game EXE"
                Dialog.Filter = "Game EXE (*.exe)|*.exe|All Files|*.*"
                If Dialog.ShowDialog(If(Context Is Nothing, Nothing, Context.MainForm)) <> DialogResult.OK Then Return False
                GameEXEPath = Dialog.FileName
            End Using
            GamePath = IO.Path.GetDirectoryName(GameEXEPath)
            SharedSettings.Set(Nothing, "Game Path", GamePath)
            SharedSettings.Set(Nothing, "Game EXE Path", GameEXEPath)
            Return True
        End Function
        ''' <summary>
        ''' Hacks are not compilable.
        ''' </summary>
        Public Function IsModCompilable(ByVal [Mod] As Launcher.Mod) As Boolean
            Return [Mod].Hack Is Nothing
        End Function
        Public Function AreModsCompilable(ByVal Mods As Launcher.Mod()) As Boolean
            Return Mods.All(AddressOf IsModCompilable)
        End Function
        ''' <summary>
        ''' One line per conflicting mod: its title, then the paths it shares.
        ''' </summary>
        Public Function FormatConflicts(ByVal ConflictingMods As Launcher.ConflictingMod()) As String
            Return Join(ConflictingMods.Select(Function(Conflict) Conflict.ConflictingMod.ToString() & ": " & _
                Join(Conflict.Paths.ToArray(), ", ")).ToArray(), ControlChars.NewLine)
        End Function
        ''' <summary>
        ''' The title of the loaded mod of that name, or the name where none is loaded.
        ''' </summary>
        Public Function GetRequiredModDisplayName(ByVal Launcher As Launcher, ByVal Name As String) As String
            If Launcher.LoadedMods.ContainsKey(Name) Then Return Launcher.LoadedMods(Name).Title
            Return Name
        End Function
        ''' <summary>
        ''' True for a 32-bit process on a 64-bit system.
        ''' </summary>
        Public Function IsWow64Process() As Boolean
            Return Not Environment.Is64BitProcess AndAlso Environment.Is64BitOperatingSystem
        End Function
    End Module
End Namespace
