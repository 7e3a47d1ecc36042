Imports DalnoZo.Radical.Generic
Imports DalnoZo.Radical.Simpsons.HitAndRun.ModLauncherSupport

Namespace DalnoZo.Radical.Simpsons.HitAndRun.ModLauncher
Partial Friend Class MainWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read by the categories a page creates: NonModMods adds the non-mods category, and Testing the
    ''' hack categories that testers use.
    ''' </summary>
    Public Shared NonModMods As Boolean = False
    Public Shared Testing As Boolean = False

#Region "Launcher callbacks"

    ''' <summary>
    ''' Matches the signature of Launcher's IsModEnabledCallback and reads the Enabled flag from the
    ''' ModTag that OnModCreatedCallback attached, so it can only be called for a mod whose Tag has
    ''' already been set.
    ''' </summary>
    Private Function IsModEnabledCallback([Mod] As Launcher.Mod) As Boolean

        Return (DirectCast([Mod].Tag, ModTag).Enabled)

    End Function

    ''' <summary>
    ''' Matches Launcher's OnModCreatedCallback, which Launcher.AddMod calls right after a mod is
    ''' added to LoadedMods. The enabled flag comes from the current configuration's enabled-mods
    ''' section, and the favourite and hidden flags come from fixed sections, all keyed by the mod's
    ''' Name. ListView1_ItemChecked writes the enabled flag back under that same key.
    ''' </summary>
    Private Sub OnModCreatedCallback([Mod] As Launcher.Mod)

        With My.Application.LauncherSettings

            [Mod].Tag = New ModTag(.GetFlag(Configurations.GetEnabledModsSection(Configuration), [Mod].Name),
                                   .GetFlag("Favourite Mods", [Mod].Name), .GetFlag("Hidden Mods", [Mod].Name))

        End With

    End Sub

    ''' <summary>
    ''' The section name is built from the configuration, the mod's name and the setting, and the
    ''' setting name is also the key looked up inside that section.
    ''' </summary>
    Private Function GetModSetting([Mod] As Launcher.Mod, Setting As String) As String

        Return (My.Application.LauncherSettings.GetString(Configurations.GetModSettingsSection(Configuration, [Mod].Name, Setting), Setting))

    End Function

#End Region

#Region "Load"

    Private Sub MainWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The column-0 sorter is current from the start. Because of this, the first click on
        ' column 0 flips that sorter's order instead of starting an ascending sort.
        ListView1.ListViewItemSorter = ItemSorters(0)

        ' Pages(0) ends up as the Mods page when there are pages, or as the All page otherwise.
        ' ShowPage below opens that page first.
        If (HasPages) Then
            AddPage(New ModsPage(Me, "Mods", "Mods", "All Mods", True, False, False))
            AddPage(New ModsPage(Me, "Settings", "Settings", "All Settings", False, True, False))
            If (DeveloperPageEnabled) Then
                DeveloperPage = New ModsPage(Me, "Developer", "Developer", "All Developer Mods", False, False, True)
                AddPage(DeveloperPage)
            End If
            If (UnreleasedPageEnabled) Then
                UnreleasedPage = New ModsPage(Me, "Unreleased", "Unreleased", "All Unreleased Mods", True, True, True, False, True)
                AddPage(UnreleasedPage)
            End If
        Else
            AllPage = New ModsPage(Me, "All", "All", "All Mods", True, True, True, True, True)
            AddPage(AllPage)
        End If

        ' Mods must be loaded before ShowPage runs. ShowMods walks Launcher.LoadedMods and casts
        ' each mod's Tag to a ModTag, which only exists once OnModCreatedCallback has run.
        LauncherWindow.LoadModsAndHacks(Launcher)

        ' Releasing the lock here lets the tab, combo box and list handlers react from now on.
        ' ShowPage takes the lock again around its own combo box changes.
        UpdateLock.Unlock()
        ShowPage(DirectCast(Pages(0), ModsPage))

    End Sub

#End Region
#Region "Pages and categories"

    ''' <summary>
    ''' Rebuilds the categories for the page and shows the first.
    ''' </summary>
    Private Sub ShowPage(Page As ModsPage)

        ' Categories is rebuilt from scratch, so ComboBox2's indexes line up one to one with the
        ' list. ShowCategory and ShowMods rely on that.
        Categories.Clear()
        Page.AddCategories(Categories)
        For Each Category1 In Categories
            Category1.AddNamedSubCategories(Launcher)
        Next

        ' The lock stops setting SelectedIndex from firing ComboBox2_SelectedIndexChanged, so
        ' ShowCategory runs only once, after the unlock. The page must add at least one category,
        ' because index 0 is selected.
        UpdateLock.Lock()
        ComboBox2.Items.Clear()
        ComboBox2.Items.AddRange(Categories.ToArray())
        ComboBox2.SelectedIndex = 0
        UpdateLock.Unlock()
        ShowCategory()

    End Sub

    Private Sub ShowCategory()

        Dim Category1 = Categories(ComboBox2.SelectedIndex)

        UpdateLock.Lock()
        ComboBox1.Items.Clear()
        For Index = 0 To Category1.GetSubCategoryCount() - 1
            ComboBox1.Items.Add(Category1.GetSubCategoryAt(Index))
        Next
        ' A category without sub-categories leaves ComboBox1 empty with no selection. ShowMods
        ' then passes Nothing instead of indexing into it.
        If (ComboBox1.Items.Count > 0) Then ComboBox1.SelectedIndex = 0
        ComboBox1.Enabled = Category1.HasSubCategory
        UpdateLock.Unlock()
        ShowMods()

    End Sub

    ''' <summary>
    ''' Lists the mods in the chosen category and sub-category. A mod that is not listed keeps no
    ''' row in its ModTag.
    ''' </summary>
    Private Sub ShowMods()

        Dim Category1 = Categories(ComboBox2.SelectedIndex)
        ' When the category has sub-categories, ComboBox1's selected index points into the same
        ' order in which ShowCategory added them.
        Dim SubCategory1 = If(Category1.HasSubCategory, Category1.GetSubCategoryAt(ComboBox1.SelectedIndex), Nothing)

        ' The lock keeps ListView1_ItemChecked from writing the Checked state of new rows back to
        ' the settings while the list is being filled.
        UpdateLock.Lock()
        ListView1.BeginUpdate()
        ListView1.Items.Clear()
        For Each Mod1 In Launcher.LoadedMods

            With DirectCast(Mod1.Value.Tag, ModTag)

                ' The row is cleared before the filter test, so a mod that is filtered out keeps
                ' no row from an earlier listing.
                .Item = Nothing
                If Not (Category1.IsModInSubCategory(Mod1.Value, SubCategory1)) Then Continue For

                .Item = New ListViewItem(Mod1.Value.ToString())
                .Item.SubItems.Add(If(Mod1.Value.Version, ""))
                .Item.SubItems.Add(If(Mod1.Value.DateModified.HasValue, Mod1.Value.DateModified.Value.ToString(), ""))
                .Item.Checked = .Enabled
                ' The row's Tag points back to the mod, and ListView1_ItemChecked uses it to find
                ' the mod's ModTag.
                .Item.Tag = Mod1.Value
                ListView1.Items.Add(.Item)

            End With

        Next
        ListView1.EndUpdate()
        UpdateLock.Unlock()

    End Sub

    Private Sub TabControl2_Selected(sender As Object, e As TabControlEventArgs) Handles TabControl2.Selected

        ' A Nothing tab page is ignored. Adding Panel1 to the new page's controls moves the single
        ' shared panel from its previous tab.
        If (UpdateLock.IsLocked) OrElse (e.TabPage Is Nothing) Then Return
        e.TabPage.Controls.Add(Panel1)
        ShowPage(DirectCast(e.TabPage.Tag, ModsPage))

    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged

        If (UpdateLock.IsLocked) Then Return
        ShowCategory()

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

        If (UpdateLock.IsLocked) Then Return
        ShowMods()

    End Sub

#End Region
#Region "Mods list"

    ''' <summary>
    ''' Updates the mod's ModTag and saves the new state in the current configuration's enabled-mods
    ''' section, under the mod's Name.
    ''' </summary>
    Private Sub ListView1_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles ListView1.ItemChecked

        If (UpdateLock.IsLocked) Then Return
        Dim Mod1 = DirectCast(e.Item.Tag, Launcher.Mod)
        DirectCast(Mod1.Tag, ModTag).Enabled = e.Item.Checked
        My.Application.LauncherSettings.SetFlag(Configurations.GetEnabledModsSection(Configuration), Mod1.Name, e.Item.Checked)

    End Sub

    ''' <summary>
    ''' A click on the sorted column flips its order; another column sorts ascending.
    ''' </summary>
    Private Sub ListView1_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView1.ColumnClick

        ' Each column keeps its own sorter, and that sorter's direction is reset only when the
        ' user switches to it. For example: with column 1 sorted ascending, a click on column 1
        ' turns it descending; a click on column 2 then sorts ascending.
        Dim ItemSorter1 = ItemSorters(e.Column)
        ItemSorter1.Descending = (ListView1.ListViewItemSorter Is ItemSorter1) AndAlso Not (ItemSorter1.Descending)
        ListView1.ListViewItemSorter = ItemSorter1
        ListView1.Sort()

    End Sub

#End Region
#Region "Launch"

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim GamePath = Util.SharedSettings.GetString(Nothing, "Game Path")
        Dim GameEXEPath = Util.SharedSettings.GetString(Nothing, "Game EXE Path")
        ' Nothing is launched when BrowseForGame returns False.
        If Not (Util.BrowseForGame(False, GamePath, GameEXEPath, My.Application.ApplicationContext, My.Application.Info)) Then Return

        ' The Screenshots folder is passed only while the "Screenshots" hack is loaded.
        Dim ScreenshotsPath = Launcher.GetHackFolder("Screenshots", True)
        ' A failure such as Launch's FileNotFoundException for a missing EXE is shown to the user.
        ' The window then stays open, because the Close check below is skipped.
        Try
            Launcher.Launch(GamePath, GameEXEPath, ScreenshotsPath)
        Catch Ex As Exception
            TaskMessage.Show(My.Application.ApplicationContext, My.Application.Info, TaskMessage.TaskMessageIcon.Error,
                             TaskMessage.TaskMessageButtons.OK, Ex.Message, Nothing, False, False)
            Return
        End Try
        If (CheckBox2.Checked) Then Close()

    End Sub

#End Region

End Class
End Namespace
