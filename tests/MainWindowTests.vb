''' <summary>
''' The program's window, shown under Xvfb with three mods in the user data Mods folder: one a
''' Settings mod, one by two authors.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this field gives every test fresh user data
    ''' before the constructor adds the three mods.
    ''' </summary>
    Private UserData As String = StartFresh()

    Public Sub New()
        MakeMod(UserData & "/Mods", "HoverCars", "Title=Hover Cars", "Authors=Alice;Bob")
        MakeMod(UserData & "/Mods", "BigHeads", "Title=Big Heads", "Authors=Alice")
        ' Setting=1 makes FPS Counter list on the Settings tab instead of the Mods tab.
        MakeMod(UserData & "/Mods", "FpsCounter", "Title=FPS Counter", "Setting=1")
    End Sub

    Private Function ShowWindow() As MainWindow
        Dim Window As New MainWindow()
        Window.Show()
        Return Window
    End Function

    Private Function Listed(Window As MainWindow) As String()
        ' Gives the item texts, which are the mod titles, in list order.
        Return Window.ListView1.Items.Cast(Of ListViewItem)().Select(Function(Item) Item.Text).ToArray()
    End Function

    Private Sub Choose(Box As ComboBox, Title As String)
        ' A title not in the box gives index -1, which clears the selection.
        Box.SelectedIndex = Box.Items.Cast(Of Object)().Select(Function(Item) Item.ToString()).ToList().IndexOf(Title)
    End Sub

    <Fact>
    Public Sub PagesListTheirModsAndTheSettingsTabTakesTheList()
        Using Window As MainWindow = ShowWindow()
            Assert.Equal({"Mods", "Settings"}, Window.TabControl2.TabPages.Cast(Of TabPage)().Select(Function(Tab) Tab.Text))
            ' The Mods page lists titles in order, Big Heads before Hover Cars, and leaves the
            ' Settings mod out.
            Assert.Equal({"Big Heads", "Hover Cars"}, Listed(Window))

            Window.TabControl2.SelectedIndex = 1

            ' Switching tabs moves Panel1, and the list in it, onto the selected page.
            Assert.Same(Window.TabControl2.TabPages(1), Window.Panel1.Parent)
            Assert.Equal({"FPS Counter"}, Listed(Window))
        End Using
    End Sub

    <Fact>
    Public Sub AnAuthorLeavesOnlyThatAuthorsMods()
        Using Window As MainWindow = ShowWindow()
            Choose(Window.ComboBox2, "Author")
            Assert.True(Window.ComboBox1.Enabled)
            ' Anonymous leads the author list, ahead of Alice and Bob.
            Assert.Equal({"Anonymous", "Alice", "Bob"}, Window.ComboBox1.Items.Cast(Of Object)().Select(Function(Item) Item.ToString()))

            Choose(Window.ComboBox1, "Bob")
            Assert.Equal({"Hover Cars"}, Listed(Window))

            ' Sole Author keeps only mods whose single author is the one chosen, so Hover Cars,
            ' shared by Alice and Bob, drops out.
            Choose(Window.ComboBox2, "Sole Author")
            Choose(Window.ComboBox1, "Alice")
            Assert.Equal({"Big Heads"}, Listed(Window))
        End Using
    End Sub

    <Fact>
    Public Sub EachCategoryHoldsTheModsItsMemberNames()
        MakeMod(UserData & "/Hacks", "Widescreen")
        MakeMod(UserData & "/Mods", "Engine", "Title=Engine", "Framework=1")
        MakeMod(UserData & "/Mods", "Racer", "Title=Racer", "RequiredMods=Engine", "RequiredHacks=Widescreen", "Default=1", "Configurable=1")
        MakeMod(UserData & "/Mods", "Secret", "Title=Secret")
        ' Flagging Secret under Hidden Mods keeps it out of the main list; it shows only under the
        ' Hidden category.
        Util.LauncherSettings.SetFlag("Hidden Mods", "Secret", True)
        ' Testing is reset in Finally so the flag does not reach other tests' windows.
        MainWindow.Testing = True
        Try
            Using Window As MainWindow = ShowWindow()
                ' Engine (a framework), Secret (hidden) and FPS Counter (a Settings mod) stay out
                ' of the main list, while the hack Widescreen is listed.
                Assert.Equal({"Big Heads", "Hover Cars", "Racer", "Widescreen"}, Listed(Window))
                ' Each pair holds the category for ComboBox2, with an optional ComboBox1 choice,
                ' and the titles that category should leave.
                For Each Expected In {({"Frameworks"}, {"Engine"}), ({"Hidden"}, {"Secret"}), ({"Defaults"}, {"Racer"}),
                                      ({"Configurable"}, {"Racer"}), ({"Descriptionless Hacks"}, {"Widescreen"}),
                                      ({"Required Framework", "Engine"}, {"Racer"}), ({"Required Hack", "None/Hack Support"}, {"Big Heads", "Hover Cars", "Widescreen"})}
                    Choose(Window.ComboBox2, Expected.Item1(0))
                    If (Expected.Item1.Length > 1) Then Choose(Window.ComboBox1, Expected.Item1(1))
                    Assert.Equal(Expected.Item2, Listed(Window))
                Next

                ' Compiling through the window's own launcher is enough for the Compiled category
                ' to pick the mod up without a reload.
                Window.Launcher.LoadedMods("BigHeads").Compile()
                Choose(Window.ComboBox2, "Compiled")
                Assert.Equal({"Big Heads"}, Listed(Window))
            End Using
        Finally
            MainWindow.Testing = False
        End Try
    End Sub

    <Fact>
    Public Sub ATickedModStaysEnabledInANewWindow()
        Using Window As MainWindow = ShowWindow()
            ' Item 0 is Big Heads. Its tick is still there when the second window opens.
            Window.ListView1.Items(0).Checked = True
        End Using

        Using Window As MainWindow = ShowWindow()
            Assert.Equal({True, False}, Window.ListView1.Items.Cast(Of ListViewItem)().Select(Function(Item) Item.Checked))
            Choose(Window.ComboBox2, "Enabled")
            Assert.Equal({"Big Heads"}, Listed(Window))
        End Using
    End Sub

    <Fact>
    Public Sub LaunchStartsTheGameWithTheEnabledModsOrShowsWhyNot()
        Dim GameEXEPath As String = MakeGame()
        Dim GamePath As String = Path.GetDirectoryName(GameEXEPath)
        Util.SharedSettings.Set(Nothing, "Game Path", GamePath)
        Util.SharedSettings.Set(Nothing, "Game EXE Path", GameEXEPath)
        Using Window As MainWindow = ShowWindow()
            ' Item 1 is Hover Cars, so the log should hold only its -mod path.
            Window.ListView1.Items(1).Checked = True

            Assert.Empty(CloseMessages(Sub() Window.Button1.PerformClick()))
            Assert.Equal({GamePath, "-mod", Window.Launcher.LoadedMods("HoverCars").Path}, ReadLaunchLog(GamePath))

            File.Delete(GamePath & "/launch.log")
            ' With the saved EXE path pointing at a missing file, the click shows one message
            ' naming the file instead of throwing, and the game never writes its log.
            Util.SharedSettings.Set(Nothing, "Game EXE Path", GamePath & "/Missing.exe")
            Assert.Contains("Missing.exe", CloseMessages(Sub() Window.Button1.PerformClick()).Single())
            Assert.False(File.Exists(GamePath & "/launch.log"))
        End Using
    End Sub

End Class
