''' <summary>
''' The older version's windows, which the program does not open, work when created.
''' </summary>
Public Class OlderWindowsTests

    <Fact>
    Public Sub LauncherWindowListsModsAndItsEnabledCategoryTheTickedOne()
        ' StartFresh empties the settings and user data, so the window can list only the two mods
        ' made here, exactly 2.
        Dim UserData As String = StartFresh()
        MakeMod(UserData & "/Mods", "HoverCars", "Title=Hover Cars")
        MakeMod(UserData & "/Mods", "BigHeads", "Title=Big Heads")
        Using Window As New LauncherWindow()
            Window.Show()
            Assert.Equal(2, Window.ListView1.Items.Count)

            ' Items show each mod's Meta.ini Title, while the saved flag is read under the folder
            ' name HoverCars.
            Dim Ticked As ListViewItem = Window.ListView1.Items.Cast(Of ListViewItem)().First(Function(Item) Item.Text = "Hover Cars")
            Ticked.Checked = True
            ' Switching to the Enabled category after ticking must leave only the ticked mod
            ' listed.
            Window.ComboBox2.SelectedItem = "Enabled"

            Assert.Equal({"Hover Cars"}, Window.ListView1.Items.Cast(Of ListViewItem)().Select(Function(Item) Item.Text))
            Assert.True(Util.LauncherSettings.GetFlag("Enabled Mods", "HoverCars"))
        End Using
    End Sub

    <Fact>
    Public Sub ModsDialogRefusesBadModsAndSavesWhereTheLauncherReads()
        StartFresh()
        Dim Folder As String = NewFolder()
        Dim Kept As String = MakeMod(Folder, "Kept")
        Dim Disabled As String = MakeMod(Folder, "Disabled")
        Using Dialog As New Mods()
            Dialog.Show()
            ' An empty folder has no Meta.ini, so it must be refused with FileNotFoundException.
            Assert.Throws(Of FileNotFoundException)(Sub() Dialog.AddMod(NewFolder()))
            Dialog.AddMod(Kept)
            Dialog.AddMod(Disabled)
            ' A folder name already added is refused even from another folder; xUnit's
            ' Assert.Throws matches exactly Exception, not a subclass.
            Assert.Throws(Of Exception)(Sub() Dialog.AddMod(MakeMod(NewFolder(), "Kept")))
            Dialog.ListBox1.SelectedItem = "Disabled"
            ' With Disabled selected, ticking this box files it under Mods\Disabled instead of
            ' Mods.
            Dialog.CheckBox2.Checked = True
            Dialog.AddModsFolder(Folder)

            Dialog.Button1.PerformClick()

            Assert.Equal(DialogResult.OK, Dialog.DialogResult)
        End Using
        Assert.Equal({"Kept"}, Util.LauncherSettings.GetValueNames("Mods"))
        Assert.Equal(Kept, Util.LauncherSettings.GetString("Mods", "Kept"))
        Assert.Equal(Disabled, Util.LauncherSettings.GetString("Mods\Disabled", "Disabled"))
        Assert.Equal({Folder}, Util.LauncherSettings.GetStrings(Nothing, "Mods Folders"))
    End Sub

End Class
