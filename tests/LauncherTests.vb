''' <summary>
''' The launcher's own logic, through Launcher as the windows use it.
''' </summary>
Public Class LauncherTests

    ''' <summary>
    ''' Names that the launcher's first callback treats as enabled. Tests add or remove names to
    ''' switch mods on and off.
    ''' </summary>
    Private Enabled As New List(Of String)
    ''' <summary>
    ''' The third callback returns this. Setting it False turns mods off as a whole while hacks
    ''' still launch, as the second Launch shows.
    ''' </summary>
    Private ModsOn As Boolean = True
    ''' <summary>
    ''' Collects the messages LoadMod and LoadHacks append. Tests clear it between checks.
    ''' </summary>
    Private Errors As New List(Of String)

    Private Function NewLauncher() As Launcher
        ' The second callback sets each mod's Tag to its name, which the BigHeads check reads
        ' back.
        Return New Launcher(Function(M) Enabled.Contains(M.Name), Sub(M) M.Tag = M.Name, Function() ModsOn)
    End Function

    <Fact>
    Public Sub LoadsModsAndHacksWithWhatTheirMetaSays()
        Dim UserData As String = StartFresh()
        MakeMod(UserData & "/Hacks", "Screenshots", "Title=Screenshots Hack")
        MakeMod(UserData & "/Mods", "HoverCars", "Title=Hover Cars", "Version=1.2", "Authors=Alice;Bob",
                                          "Categories=Vehicles;Fun", "RequiredHacks=Screenshots", "Main=1")
        ' The semicolon line is skipped, and the Title after the [Other] header is not read, so
        ' BigHeads keeps its folder name as its title.
        MakeMod(UserData & "/Mods", "BigHeads", "; a comment", "Authors=Alice", "[Other]", "Title=Not this")
        Dim Launcher As Launcher = NewLauncher()

        ' CloseMessages gives back the text of any message boxes shown during the call, so an
        ' empty result means nothing was reported.
        Assert.Empty(CloseMessages(Sub() LauncherWindow.LoadModsAndHacks(Launcher)))

        ' Hacks also appear in LoadedMods, ahead of the mods. BigHeads comes before HoverCars even
        ' though it was made second.
        Assert.Equal({"Screenshots", "BigHeads", "HoverCars"}, Launcher.LoadedMods.Keys.ToArray())
        ' The hack's LoadedMods entry and its LoadedHacks entry are the same object.
        Assert.Same(Launcher.LoadedHacks("Screenshots"), Launcher.LoadedMods("Screenshots").Hack)
        With Launcher.LoadedMods("HoverCars")
            Assert.Equal("Hover Cars", .Title)
            Assert.Equal("1.2", .Version)
            ' Authors and Categories are split on semicolons, and RequiredHacks resolves to the
            ' loaded hack, not just its name.
            Assert.Equal({"Alice", "Bob"}, .Authors.Select(Function(Author) Author.Name))
            Assert.Equal({"Vehicles", "Fun"}, .Categories)
            Assert.Equal("Screenshots Hack", .RequiredHacks.Single().Title)
            Assert.True(.Main)
        End With
        With Launcher.LoadedMods("BigHeads")
            Assert.Equal("BigHeads", .Title)
            ' HasAuthor ignores case: "alice" finds Alice.
            Assert.True(.HasAuthor("alice"))
            Assert.False(.Main)
            Assert.True(.Mod)
            Assert.Null(.Hack)
            Assert.Equal("BigHeads", .Tag)
        End With
    End Sub

    <Fact>
    Public Sub EachLoadErrorGivesOneLineAndLoadsNothing()
        Dim Folder As String = NewFolder()
        Dim Launcher As Launcher = NewLauncher()
        Dim Good As String = MakeMod(Folder, "Good")
        ' Each failed load below adds exactly one message and leaves LoadedMods as it was.
        Launcher.LoadMod("Good", Good, Errors)
        Assert.Empty(Errors)

        Directory.CreateDirectory(Folder & "/Empty")
        ' A folder without Meta.ini fails with a message naming that file.
        Launcher.LoadMod("Empty", Folder & "/Empty", Errors)
        Assert.Contains("Meta.ini", Errors.Single())

        Errors.Clear()
        ' A second mod under a name already loaded is refused, and the first one keeps its path.
        Launcher.LoadMod("Good", MakeMod(NewFolder(), "Good"), Errors)
        Assert.Contains("already loaded", Errors.Single())
        Assert.Equal(Good, Launcher.LoadedMods("Good").Path)

        Errors.Clear()
        ' A required hack that was never loaded is named in quotes in the message.
        Launcher.LoadMod("NeedsHack", MakeMod(Folder, "NeedsHack", "RequiredHacks=Missing"), Errors)
        Assert.Contains("'Missing'", Errors.Single())

        Assert.Equal({"Good"}, Launcher.LoadedMods.Keys.ToArray())
    End Sub

    <Fact>
    Public Sub EnabledModsSharingAFileConflict()
        Dim Folder As String = NewFolder()
        Dim Launcher As Launcher = NewLauncher()
        For Each Name As String In {"A", "B", "C"}
            Directory.CreateDirectory(MakeMod(Folder, Name, "Main=1") & "/art")
            ' A and B both hold art/car.p3d, while C holds only art/other.p3d, so only A and B
            ' overlap.
            File.WriteAllText(Folder & "/" & Name & "/art/" & If(Name = "C", "other.p3d", "car.p3d"), Name)
            Launcher.LoadMod(Name, Folder & "/" & Name, Errors)
        Next
        ' A itself stays disabled. It is checked against the other mods that are enabled.
        Enabled.AddRange({"B", "C"})

        Dim Conflict As Launcher.ConflictingMod = Launcher.GetConflictingMods(Launcher.LoadedMods("A")).Single()
        Assert.Same(Launcher.LoadedMods("B"), Conflict.ConflictingMod)
        ' Each conflict gives the other mod and the relative paths the two share.
        Assert.Equal({Path.Combine("art", "car.p3d")}, Conflict.Paths)
        ' FormatConflicts writes each conflict as title, colon, then the shared paths.
        Assert.Contains("B: " & Path.Combine("art", "car.p3d"), Util.FormatConflicts({Conflict}))

        Enabled.Remove("B")
        Assert.Empty(Launcher.GetConflictingMods(Launcher.LoadedMods("A")))
        ' With B off, C is the only enabled main mod, so it is what A gets. Asked for C itself,
        ' the call gives Nothing, since C does not count against itself.
        Assert.Same(Launcher.LoadedMods("C"), Launcher.GetCurrentMainMod(Launcher.LoadedMods("A")))
        Assert.Null(Launcher.GetCurrentMainMod(Launcher.LoadedMods("C")))
        ' C is the only enabled mod and is left out of its own count, so this is False.
        Assert.False(Launcher.AreAnyModsEnabled(Launcher.LoadedMods("C")))
    End Sub

    <Fact>
    Public Sub CompilePacksTheModBesideItsFolder()
        Dim Launcher As Launcher = NewLauncher()
        Dim ModPath As String = MakeMod(NewFolder(), "Packed")
        File.WriteAllText(ModPath & "/data.txt", "data")
        Launcher.LoadMod("Packed", ModPath, Errors)
        Dim [Mod] As Launcher.Mod = Launcher.LoadedMods("Packed")
        ' Before Compile there is no packed copy, so Compiled is False.
        Assert.False([Mod].Compiled())

        [Mod].Compile()

        Assert.True([Mod].Compiled())
        ' Compile writes the zip next to the mod's folder, with the folder's files at the archive
        ' root.
        Using Archive = IO.Compression.ZipFile.OpenRead(ModPath & ".zip")
            Assert.Equal({"Meta.ini", "data.txt"}, Archive.Entries.Select(Function(Entry) Entry.FullName).OrderBy(Function(Name) Name, StringComparer.Ordinal))
        End Using
    End Sub

    <Fact>
    Public Sub LaunchPassesExactlyTheEnabledHacksAndMods()
        Dim Folder As String = NewFolder()
        Dim Launcher As Launcher = NewLauncher()
        MakeMod(Folder & "/Hacks", "Screenshots")
        MakeMod(Folder & "/Hacks", "Widescreen")
        MakeMod(Folder & "/Hacks", "Unused")
        ' LoadHacks loads every hack folder, Unused included. Launch passes only the hacks that
        ' are enabled or required by enabled mods.
        Launcher.LoadHacks(Folder & "/Hacks", Errors)
        Dim Wanted As String = MakeMod(Folder, "Wanted", "RequiredHacks=Screenshots")
        Launcher.LoadMod("Wanted", Wanted, Errors)
        Launcher.LoadMod("Unwanted", MakeMod(Folder, "Unwanted", "RequiredHacks=Unused"), Errors)
        ' Widescreen is enabled directly. Screenshots comes in only through Wanted, and Unwanted,
        ' with its Unused hack, stays off.
        Enabled.AddRange({"Widescreen", "Wanted"})
        Dim GameEXEPath As String = MakeGame()
        Dim GamePath As String = Path.GetDirectoryName(GameEXEPath)

        Launcher.Launch(GamePath, GameEXEPath, "/tmp/Shots")
        ' Enabled hacks come first, then required hacks, then one -mod per enabled mod, then
        ' -screenshots with the folder given. The game folder leads the log.
        Assert.Equal({GamePath, "-hack", "Widescreen", "-hack", "Screenshots", "-mod", Wanted, "-screenshots", "/tmp/Shots"}, ReadLaunchLog(GamePath))

        File.Delete(GamePath & "/launch.log")
        ' With mods off, Screenshots is dropped too, since only a mod brought it in.
        ModsOn = False
        Launcher.Launch(GamePath, GameEXEPath, Nothing)
        Assert.Equal({GamePath, "-hack", "Widescreen"}, ReadLaunchLog(GamePath))

        ' A missing EXE surfaces from Launch as FileNotFoundException rather than a message.
        Assert.Throws(Of FileNotFoundException)(Sub() Launcher.Launch(GamePath, GamePath & "/Missing.exe", Nothing))
    End Sub

    <Fact>
    Public Sub SavedGamesFollowTheSavedGamesHack()
        Dim UserData As String = StartFresh()
        Dim Launcher As Launcher = NewLauncher()
        ' With no Saved Games hack loaded, there is no custom folder.
        Assert.Null(Launcher.GetCustomSavedGamesFolder(True))

        ' LoadHacks is given the parent folder, so the new Saved Games folder loads as a hack.
        Launcher.LoadHacks(Path.GetDirectoryName(MakeMod(NewFolder(), "Saved Games")), Errors)

        Dim SavedGames As String = Launcher.GetCustomSavedGamesFolder(True)
        ' The folder is Saved Games under the user data folder, and after a call with True it
        ' exists on disk.
        Assert.Equal(UserData & "\Saved Games", SavedGames)
        Assert.True(Directory.Exists(SavedGames))
    End Sub

End Class
