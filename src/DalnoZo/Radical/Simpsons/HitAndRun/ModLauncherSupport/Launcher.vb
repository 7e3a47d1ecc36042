Imports System.IO

Namespace DalnoZo.Radical.Simpsons.HitAndRun.ModLauncherSupport
    ''' <summary>
    ''' Loads mods and hacks, each a folder holding a Meta.ini, and starts the game with the enabled
    ''' ones. Which mods are enabled is kept by the caller and read back through the callbacks.
    ''' </summary>
    Public Class Launcher
        Implements IDisposable
        ''' <summary>
        ''' IsModEnabled backs Mod.IsEnabled, OnModCreated is called by AddMod, AreModsEnabled is
        ''' read by Launch, and OnHackCreated is called by LoadHacks.
        ''' </summary>
        Public Delegate Function IsModEnabledCallback(ByVal [Mod] As [Mod]) As Boolean
        Public Delegate Sub OnModCreatedCallback(ByVal [Mod] As [Mod])
        Public Delegate Function AreModsEnabledCallback() As Boolean
        Public Delegate Function GetModSettingCallback(ByVal [Mod] As [Mod], ByVal Setting As String) As String
        Public Delegate Sub OnHackCreatedCallback(ByVal Hack As Hack)
        ''' <summary>
        ''' What a mod and a hack share: the folder and what its Meta.ini says of it.
        ''' </summary>
        Public MustInherit Class Resource
            ''' <summary>
            ''' An author's Name and Title both come from the same Authors entry. HasAuthor matches
            ''' on Name, while ToString shows Title.
            ''' </summary>
            Public Class Author
                Public Name As String
                Public Title As String
                Public Sub New(ByVal Name As String, ByVal Title As String)
                    Me.Name = Name
                    Me.Title = Title
                End Sub
                Public Overrides Function ToString() As String
                    Return Title
                End Function
            End Class
            Public Const MetaSection As String = "Miscellaneous"
            Public Path As String
            Public Title As String
            Public Description As String
            Public Version As String
            Public Authors As New List(Of Author)
            Public Unreleased As Boolean
            ''' <summary>
            ''' Keys are compared without regard to case, so a later line with the same key replaces
            ''' an earlier one.
            ''' </summary>
            Protected Meta As Dictionary(Of String, String)
            ''' <summary>
            ''' Reads the [Miscellaneous] section of the folder's Meta.ini. Keys are matched without
            ''' regard to case, and lines starting with ';' are comments.
            ''' </summary>
            Public Sub New(ByVal Name As String, ByVal Path As String)
                Me.Path = Path
                Meta = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                Dim Section As String = Nothing
                ' ReadAllLines throws when Meta.ini is missing. CanLoad checks for the file before
                ' any hack or mod is constructed.
                For Each Line As String In File.ReadAllLines(Path & "\Meta.ini")
                    Line = Line.Trim()
                    ' "[ Miscellaneous ]" is trimmed to "Miscellaneous". Lines above the first
                    ' header have a Nothing section, which never equals MetaSection, so they are
                    ' skipped.
                    If Line.StartsWith("[") AndAlso Line.EndsWith("]") Then
                        Section = Line.Substring(1, Line.Length - 2).Trim()
                    ElseIf Line.Contains("=") AndAlso Not Line.StartsWith(";") AndAlso String.Equals(Section, MetaSection, StringComparison.OrdinalIgnoreCase) Then
                        Meta(Line.Substring(0, Line.IndexOf("=")).Trim()) = Line.Substring(Line.IndexOf("=") + 1).Trim()
                    End If
                Next
                ' Title falls back to the folder name when the key is missing or empty.
                Title = If(GetMetaString("Title"), Name)
                Description = GetMetaString("Description")
                Version = GetMetaString("Version")
                ' The Authors value "A; B;;" yields two authors, A and B, each with the same Name
                ' and Title.
                For Each AuthorName As String In GetMetaList("Authors")
                    Authors.Add(New Author(AuthorName, AuthorName))
                Next
                Unreleased = GetMetaBoolean("Unreleased", False)
            End Sub
            ''' <summary>
            ''' An empty or missing value reads as Nothing.
            ''' </summary>
            Protected Function GetMetaString(ByVal Key As String) As String
                Dim Value As String = Nothing
                ' In Visual Basic, comparing a string to "" treats Nothing as equal to "". A
                ' missing key and an empty value therefore both return Nothing.
                If Not Meta.TryGetValue(Key, Value) OrElse Value = "" Then Return Nothing
                Return Value
            End Function
            Protected Function GetMetaList(ByVal Key As String) As List(Of String)
                Dim List As New List(Of String)
                ' A missing key splits "" into one blank item, which is dropped, so the result is
                ' an empty list rather than Nothing.
                For Each Item As String In If(GetMetaString(Key), "").Split(";"c)
                    If Item.Trim() <> "" Then List.Add(Item.Trim())
                Next
                Return List
            End Function
            Protected Function GetMetaBoolean(ByVal Key As String, ByVal [Default] As Boolean) As Boolean
                Dim Value As String = GetMetaString(Key)
                If Value Is Nothing Then Return [Default]
                ' Only the exact value "0" reads as False. Any other non-empty value, such as "1"
                ' or "yes", reads as True.
                Return Value <> "0"
            End Function
            Public Overrides Function ToString() As String
                Return Title
            End Function
        End Class
        Public Class Hack
            Inherits Resource
            ''' <summary>
            ''' InternalName is the folder name. It is the key in LoadedHacks and the name passed to
            ''' the game in Launch's -hack argument.
            ''' </summary>
            Public InternalName As String
            Public Sub New(ByVal Name As String, ByVal Path As String)
                MyBase.New(Name, Path)
                InternalName = Name
            End Sub
        End Class
        Public Class [Mod]
            Inherits Resource
            Private Launcher As Launcher
            Public Name As String
            ''' <summary>
            ''' The hack this entry stands for in LoadedMods, or Nothing for a mod.
            ''' </summary>
            Public Hack As Hack
            Public Tag As Object
            Public Categories As List(Of String)
            Public RequiredHackNames As List(Of String)
            Public OptionalHackNames As List(Of String)
            ''' <summary>
            ''' LoadMod fills RequiredHacks from LoadedHacks. It stays empty for the entries that
            ''' LoadHacks creates for hacks.
            ''' </summary>
            Public RequiredHacks As New List(Of Hack)
            Public RequiredMods As List(Of String)
            ''' <summary>
            ''' All of these flags default to False except [Mod], which defaults to True below.
            ''' </summary>
            Public Main, Framework, Developer, Setting, General, [Mod], [Default], Configurable As Boolean
            Public DateModified As Date?
            Public Sub New(ByVal Launcher As Launcher, ByVal Name As String, ByVal Path As String, ByVal Hack As Hack)
                MyBase.New(Name, Path)
                Me.Launcher = Launcher
                Me.Name = Name
                Me.Hack = Hack
                Categories = GetMetaList("Categories")
                RequiredHackNames = GetMetaList("RequiredHacks")
                OptionalHackNames = GetMetaList("OptionalHacks")
                RequiredMods = GetMetaList("RequiredMods")
                Main = GetMetaBoolean("Main", False)
                Framework = GetMetaBoolean("Framework", False)
                Developer = GetMetaBoolean("Developer", False)
                Setting = GetMetaBoolean("Setting", False)
                General = GetMetaBoolean("General", False)
                [Mod] = GetMetaBoolean("Mod", True)
                [Default] = GetMetaBoolean("Default", False)
                Configurable = GetMetaBoolean("Configurable", False)
                ' DateModified takes the newest last-write time of any file under the folder,
                ' searched recursively. Meta.ini is among those files, so a folder that can be
                ' loaded always gets a value.
                For Each FilePath As String In Directory.GetFiles(Path, "*", SearchOption.AllDirectories)
                    Dim FileDate As Date = File.GetLastWriteTime(FilePath)
                    If Not DateModified.HasValue OrElse FileDate > DateModified.Value Then DateModified = FileDate
                Next
            End Sub
            Public Function IsEnabled() As Boolean
                ' Asks the owning launcher's IsModEnabled callback, so the answer comes from
                ' whatever the caller stores for the mod.
                Return Launcher.IsModEnabled(Me)
            End Function
            ''' <summary>
            ''' Unreleased when marked so, or, as asked, when a required hack or a loaded required mod
            ''' is.
            ''' </summary>
            Public Function IsUnreleased(ByVal CheckRequiredHacks As Boolean, ByVal CheckRequiredMods As Boolean) As Boolean
                If Unreleased Then Return True
                ' Hacks are checked only through RequiredHacks, which LoadMod fills.
                If CheckRequiredHacks AndAlso RequiredHacks.Exists(Function(RequiredHack) RequiredHack.Unreleased) Then Return True
                If CheckRequiredMods Then
                    For Each RequiredMod As String In RequiredMods
                        ' A required mod that is not loaded is skipped. A loaded one is judged
                        ' only by its own Unreleased flag, not by what it in turn requires.
                        If Launcher.LoadedMods.ContainsKey(RequiredMod) AndAlso Launcher.LoadedMods(RequiredMod).Unreleased Then Return True
                    Next
                End If
                Return False
            End Function
            ''' <summary>
            ''' The required mods that are loaded frameworks.
            ''' </summary>
            Public Function RequiredFrameworks() As List(Of String)
                ' Keeps the names in RequiredMods order and drops any that are not loaded or are
                ' not frameworks.
                Return RequiredMods.FindAll(Function(Name) Launcher.LoadedMods.ContainsKey(Name) AndAlso Launcher.LoadedMods(Name).Framework)
            End Function
            Public Function RequiresHack(ByVal Name As String) As Boolean
                ' Matches against the names listed in Meta.ini without regard to case, whether or
                ' not those hacks are loaded.
                Return RequiredHackNames.Contains(Name, StringComparer.OrdinalIgnoreCase)
            End Function
            Public Function HasAuthor(ByVal Name As String) As Boolean
                Return Authors.Exists(Function(Author) String.Equals(Author.Name, Name, StringComparison.OrdinalIgnoreCase))
            End Function
            Public Function HasIcon() As Boolean
                Return File.Exists(Path & "\Icon.png")
            End Function
            Public Function GetIcon(ByVal Width As Integer) As Image
                ' Throws when Icon.png is missing, so callers check HasIcon first. The new Bitmap
                ' is a Width-by-Width scaled copy, which stays valid after the stream and source
                ' image are disposed.
                Using IconStream As Stream = File.OpenRead(Path & "\Icon.png"), Icon As Image = Image.FromStream(IconStream)
                    Return New Bitmap(Icon, Width, Width)
                End Using
            End Function
            Private Function GetCompiledPath() As String
                ' The packed file sits beside the folder; for example, the folder "Mods\A" packs
                ' to "Mods\A.zip".
                Return Path & ".zip"
            End Function
            Public Function Compiled() As Boolean
                Return File.Exists(GetCompiledPath())
            End Function
            ''' <summary>
            ''' Packs the folder into one file beside it, replacing an earlier one.
            ''' </summary>
            Public Sub Compile()
                ' CreateFromDirectory fails when its target already exists, so the earlier file is
                ' deleted first. File.Delete does nothing when there is no file.
                File.Delete(GetCompiledPath())
                Compression.ZipFile.CreateFromDirectory(Path, GetCompiledPath())
            End Sub
            ''' <summary>
            ''' The files' paths relative to the folder, less Meta.ini and the icon.
            ''' </summary>
            Friend Function GetFiles() As List(Of String)
                Dim Files As New List(Of String)
                For Each FilePath As String In Directory.GetFiles(Path, "*", SearchOption.AllDirectories)
                    ' Cutting Path.Length + 1 characters removes the folder and its separator. For
                    ' example, "C:\Mods\A\art\x.p3d" becomes "art\x.p3d" when Path is "C:\Mods\A".
                    Dim RelativePath As String = FilePath.Substring(Path.Length + 1)
                    ' Only the top-level Meta.ini and Icon.png are left out. A file such as
                    ' "sub\Meta.ini" is kept.
                    If Not RelativePath.Equals("Meta.ini", StringComparison.OrdinalIgnoreCase) AndAlso _
                        Not RelativePath.Equals("Icon.png", StringComparison.OrdinalIgnoreCase) Then Files.Add(RelativePath)
                Next
                Return Files
            End Function
        End Class
        ''' <summary>
        ''' A name and folder pair queued by GetModsToLoad, which the caller can later pass to
        ''' LoadMod.
        ''' </summary>
        Public Class ModToLoad
            Public Name As String
            Public Path As String
            Public Sub New(ByVal Name As String, ByVal Path As String)
                Me.Name = Name
                Me.Path = Path
            End Sub
        End Class
        Public Class ConflictingMod
            Public ConflictingMod As [Mod]
            Public Paths As List(Of String)
            Public Sub New(ByVal ConflictingMod As [Mod], ByVal Paths As List(Of String))
                Me.ConflictingMod = ConflictingMod
                Me.Paths = Paths
            End Sub
        End Class
        ''' <summary>
        ''' Mods and hacks share this one set of names, compared without regard to case. A mod named
        ''' "foo" and a hack named "Foo" therefore cannot both load.
        ''' </summary>
        Public LoadedMods As New Dictionary(Of String, [Mod])(StringComparer.OrdinalIgnoreCase)
        Public LoadedHacks As New Dictionary(Of String, Hack)(StringComparer.OrdinalIgnoreCase)
        Private IsModEnabled As IsModEnabledCallback
        Private OnModCreated As OnModCreatedCallback
        Private AreModsEnabled As AreModsEnabledCallback
        Private OnHackCreated As OnHackCreatedCallback
        Private GetModSetting As GetModSettingCallback()
        ''' <summary>
        ''' This constructor leaves OnHackCreated and GetModSetting as Nothing. AddMod calls
        ''' OnModCreated without a check, so that callback must be set before anything is loaded.
        ''' </summary>
        Public Sub New(ByVal IsModEnabled As IsModEnabledCallback, ByVal OnModCreated As OnModCreatedCallback, ByVal AreModsEnabled As AreModsEnabledCallback)
            Me.IsModEnabled = IsModEnabled
            Me.OnModCreated = OnModCreated
            Me.AreModsEnabled = AreModsEnabled
        End Sub
        ''' <summary>
        ''' AreModsEnabled may be Nothing: mods are then always on.
        ''' </summary>
        Public Sub New(ByVal IsModEnabled As IsModEnabledCallback, ByVal OnModCreated As OnModCreatedCallback, _
            ByVal GetModSetting1 As GetModSettingCallback, ByVal GetModSetting2 As GetModSettingCallback, ByVal GetModSetting3 As GetModSettingCallback, _
            ByVal GetModSetting4 As GetModSettingCallback, ByVal GetModSetting5 As GetModSettingCallback, ByVal GetModSetting6 As GetModSettingCallback, _
            ByVal AreModsEnabled As AreModsEnabledCallback, ByVal OnHackCreated As OnHackCreatedCallback)
            Me.New(IsModEnabled, OnModCreated, AreModsEnabled)
            ' The six setting callbacks are kept in the order they were given.
            Me.GetModSetting = {GetModSetting1, GetModSetting2, GetModSetting3, GetModSetting4, GetModSetting5, GetModSetting6}
            Me.OnHackCreated = OnHackCreated
        End Sub
        ''' <summary>
        ''' Queues each sub-folder of the folder that holds a Meta.ini, by name.
        ''' </summary>
        Public Sub GetModsToLoad(ByVal Folder As String, ByVal ModsToLoad As List(Of ModToLoad))
            For Each ModPath As String In GetSubFolders(Folder)
                ' Sub-folders without a Meta.ini are skipped without adding any error, unlike in
                ' LoadMod.
                If File.Exists(ModPath & "\Meta.ini") Then ModsToLoad.Add(New ModToLoad(IO.Path.GetFileName(ModPath), ModPath))
            Next
        End Sub
        ''' <summary>
        ''' The folder's sub-folders by name, or none where the folder does not exist.
        ''' </summary>
        Private Shared Function GetSubFolders(ByVal Folder As String) As String()
            ' A missing folder gives an empty array, so a loader simply loads nothing.
            If Not Directory.Exists(Folder) Then Return New String() {}
            Dim SubFolders As String() = Directory.GetDirectories(Folder)
            ' Sorting by name, ignoring case, makes the load order independent of the order in
            ' which the file system lists folders.
            Array.Sort(SubFolders, StringComparer.OrdinalIgnoreCase)
            Return SubFolders
        End Function
        ''' <summary>
        ''' Loads each sub-folder as a hack, and lists it in LoadedMods too, as a mod whose Hack is
        ''' set.
        ''' </summary>
        Public Sub LoadHacks(ByVal Folder As String, ByVal Errors As List(Of String))
            For Each HackPath As String In GetSubFolders(Folder)
                Dim Name As String = IO.Path.GetFileName(HackPath)
                ' Each hack is also listed in LoadedMods, so CanLoad's name check prevents
                ' LoadedHacks.Add from throwing on a duplicate.
                If Not CanLoad("hack", Name, HackPath, Errors) Then Continue For
                Dim Hack As New Hack(Name, HackPath)
                LoadedHacks.Add(Name, Hack)
                ' The hack is reported before its LoadedMods entry exists and before OnModCreated
                ' runs for that entry.
                If OnHackCreated IsNot Nothing Then OnHackCreated(Hack)
                ' Because the entry's Hack is set, Launch passes it as a -hack argument rather
                ' than a -mod argument, and it can be enabled like any mod.
                AddMod(New [Mod](Me, Name, HackPath, Hack))
            Next
        End Sub
        Public Sub LoadMod(ByVal Name As String, ByVal Path As String, ByVal Errors As List(Of String))
            If Not CanLoad("mod", Name, Path, Errors) Then Return
            Dim NewMod As New [Mod](Me, Name, Path, Nothing)
            ' The first required hack that is not loaded rejects the whole mod with a single
            ' error. Hacks therefore have to be loaded before the mods that need them.
            For Each HackName As String In NewMod.RequiredHackNames
                If Not LoadedHacks.ContainsKey(HackName) Then
                    Errors.Add("The mod '" & Name & "' could not be loaded: it requires the hack '" & HackName & "', which is not loaded.")
                    Return
                End If
                NewMod.RequiredHacks.Add(LoadedHacks(HackName))
            Next
            AddMod(NewMod)
        End Sub
        ''' <summary>
        ''' Returns True only when Meta.ini exists and the name is free. Otherwise it adds one error
        ''' naming the kind, the name and the reason.
        ''' </summary>
        Private Function CanLoad(ByVal Kind As String, ByVal Name As String, ByVal Path As String, ByVal Errors As List(Of String)) As Boolean
            If Not File.Exists(Path & "\Meta.ini") Then
                Errors.Add("The " & Kind & " '" & Name & "' could not be loaded: could not find '" & Path & "\Meta.ini'.")
            ElseIf LoadedMods.ContainsKey(Name) Then
                Errors.Add("The " & Kind & " '" & Name & "' could not be loaded: a hack or mod of that name is already loaded.")
            Else
                Return True
            End If
            Return False
        End Function
        Private Sub AddMod(ByVal NewMod As [Mod])
            ' The mod is in LoadedMods before OnModCreated runs, so the callback can already look
            ' it up.
            LoadedMods.Add(NewMod.Name, NewMod)
            OnModCreated(NewMod)
        End Sub
        Public Sub UnloadModsAndHacks()
            ' The Tags the caller attached go along with the mods. A reload therefore has to run
            ' the loaders again, which calls OnModCreated afresh.
            LoadedMods.Clear()
            LoadedHacks.Clear()
        End Sub
        ''' <summary>
        ''' Passing Nothing as Except checks every loaded mod, including the entries for hacks.
        ''' </summary>
        Public Function AreAnyModsEnabled(ByVal Except As [Mod]) As Boolean
            For Each LoadedMod As [Mod] In LoadedMods.Values
                If LoadedMod IsNot Except AndAlso LoadedMod.IsEnabled() Then Return True
            Next
            Return False
        End Function
        ''' <summary>
        ''' The enabled main mod other than the given one, or Nothing.
        ''' </summary>
        Public Function GetCurrentMainMod(ByVal [Mod] As [Mod]) As [Mod]
            ' Returns the first match in LoadedMods order, even if more than one main mod is
            ' enabled.
            For Each LoadedMod As [Mod] In LoadedMods.Values
                If LoadedMod IsNot [Mod] AndAlso LoadedMod.Main AndAlso LoadedMod.IsEnabled() Then Return LoadedMod
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' The enabled mods that hold a file at a relative path the given mod also holds, with
        ''' those paths.
        ''' </summary>
        Public Function GetConflictingMods(ByVal [Mod] As [Mod]) As ConflictingMod()
            ' Paths are compared without regard to case. Meta.ini and Icon.png never count as
            ' conflicts, because GetFiles leaves them out. For example, two enabled mods that both
            ' hold "art\x.p3d" conflict on that path.
            Dim ModFiles As List(Of String) = [Mod].GetFiles()
            Dim ConflictingMods As New List(Of ConflictingMod)
            For Each LoadedMod As [Mod] In LoadedMods.Values
                ' Hack entries are included here too, since they sit in LoadedMods like any mod.
                If LoadedMod Is [Mod] OrElse Not LoadedMod.IsEnabled() Then Continue For
                Dim Paths As List(Of String) = LoadedMod.GetFiles().FindAll(Function(FilePath) ModFiles.Contains(FilePath, StringComparer.OrdinalIgnoreCase))
                If Paths.Count > 0 Then ConflictingMods.Add(New ConflictingMod(LoadedMod, Paths))
            Next
            Return ConflictingMods.ToArray()
        End Function
        ''' <summary>
        ''' The user data folder named after the hack while that hack is loaded, as the Screenshots
        ''' and Saved Games folders are; otherwise Nothing.
        ''' </summary>
        Public Function GetHackFolder(ByVal HackName As String, ByVal Create As Boolean) As String
            ' The hack name is matched without regard to case. The folder is named after the given
            ' name under Util's user data path.
            If Not LoadedHacks.ContainsKey(HackName) Then Return Nothing
            Dim HackFolder As String = Util.GetUserDataPath() & "\" & HackName
            ' CreateDirectory does nothing when the folder already exists.
            If Create Then Directory.CreateDirectory(HackFolder)
            Return HackFolder
        End Function
        Public Function GetCustomSavedGamesFolder(ByVal Create As Boolean) As String
            Return GetHackFolder("Saved Games", Create)
        End Function
        ''' <summary>
        ''' Starts the game in GamePath with each enabled hack and each hack an enabled mod requires,
        ''' then each enabled mod; no mod while AreModsEnabled says no.
        ''' </summary>
        Public Sub Launch(ByVal GamePath As String, ByVal GameEXEPath As String, ByVal ScreenshotsPath As String)
            ' Throws before any argument is built when the EXE path is Nothing or no such file
            ' exists. The message and the exception both carry the path.
            If GameEXEPath Is Nothing OrElse Not File.Exists(GameEXEPath) Then _
                Throw New FileNotFoundException("Could not find the game's EXE '" & GameEXEPath & "'.", GameEXEPath)
            ' A Nothing callback means mods are always enabled.
            Dim ModsEnabled As Boolean = AreModsEnabled Is Nothing OrElse AreModsEnabled()
            Dim HackNames As New List(Of String)
            Dim ModArguments As String = ""
            For Each LoadedMod As [Mod] In LoadedMods.Values
                If Not LoadedMod.IsEnabled() Then Continue For
                ' Enabled hack entries are passed even while mods are off. Mods add their required
                ' hacks and a -mod argument only while mods are enabled.
                If LoadedMod.Hack IsNot Nothing Then
                    HackNames.Add(LoadedMod.Hack.InternalName)
                ElseIf ModsEnabled Then
                    HackNames.AddRange(LoadedMod.RequiredHackNames)
                    ModArguments &= " -mod """ & LoadedMod.Path & """"
                End If
            Next
            Dim Arguments As String = ""
            ' Duplicate hack names are dropped without regard to case, keeping the first spelling.
            ' For example, an enabled hack "Foo" listed first and a mod requiring "foo" give a
            ' single -hack "Foo".
            For Each HackName As String In HackNames.Distinct(StringComparer.OrdinalIgnoreCase)
                Arguments &= " -hack """ & HackName & """"
            Next
            ' The argument order is hacks, then mods, then screenshots, then saved games. For
            ' example: -hack "A" -mod "C:\M\B" -screenshots "…". Trim removes the leading space.
            Arguments &= ModArguments
            If ScreenshotsPath IsNot Nothing Then Arguments &= " -screenshots """ & ScreenshotsPath & """"
            ' Passing True creates the saved-games folder when the "Saved Games" hack is loaded.
            ' Otherwise it returns Nothing and no -savedgames argument is added.
            Dim SavedGamesFolder As String = GetCustomSavedGamesFolder(True)
            If SavedGamesFolder IsNot Nothing Then Arguments &= " -savedgames """ & SavedGamesFolder & """"
            Dim StartInfo As New ProcessStartInfo(GameEXEPath, Arguments.Trim())
            StartInfo.WorkingDirectory = GamePath
            ' With UseShellExecute off, the EXE is started directly, with the game folder as its
            ' working directory.
            StartInfo.UseShellExecute = False
            ' Dispose releases only this Process object; the game keeps running.
            Process.Start(StartInfo).Dispose()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Disposing only clears the loaded mods and hacks. The callbacks stay assigned.
            UnloadModsAndHacks()
        End Sub
    End Class
End Namespace
