' Loads hacks and mods into a Launcher, shows them in a filterable, sortable list whose check
' boxes enable mods, and starts the game with the enabled set. The type combo box picks an entry
' of CategoryTypes. For types with sub-categories, a second combo box lists hard-coded entries
' first, then names gathered from the loaded mods. Each mod carries a ModTag holding its enabled
' and favourite flags and its current list row, so settings writes, row checks and launcher
' callbacks all share one state. An UpdateLock silences the control handlers while the form
' restores settings or rebuilds lists. Refreshes flow from UpdateCategories to UpdateModsList to
' UpdateSelectedMods.
Imports DalnoZo.Radical.Simpsons.HitAndRun.ModLauncherSupport

Namespace DalnoZo.Radical.Simpsons.HitAndRun.ModLauncher
Public Class LauncherWindow
    ''' <summary>
    ''' Created with the form, before Form1_Load assigns Util.LauncherSettings. The two Shared
    ''' callbacks read that setting, so mods must not be created before the load handler has run;
    ''' the shown code creates them only from LoadModsAndHacks.
    ''' </summary>
    Public Launcher As New Launcher(AddressOf IsModEnabledCallback, AddressOf OnModCreatedCallback, AddressOf AreModsEnabledCallback)
    ''' <summary>
    ''' Per-mod state stored in Launcher.Mod.Tag by OnModCreatedCallback. Every DirectCast of Tag in
    ''' this form assumes it is set. Enabled and Favourite mirror the "Enabled Mods" and "Favourite
    ''' Mods" setting flags.
    ''' </summary>
    Public Class ModTag
        Public Enabled As Boolean
        Public Favourite As Boolean
        ''' <summary>
        ''' Snapshot of Favourite taken when a mixed selection puts CheckBox3 in the indeterminate
        ''' state, so cycling back to indeterminate restores each mod's own value.
        ''' </summary>
        Public OldFavourite As Boolean
        ''' <summary>
        ''' Row currently showing this mod. UpdateModsList resets it to Nothing for mods filtered
        ''' out of the current category, and DisableMod uses Nothing to tell that the mod has no row
        ''' to uncheck.
        ''' </summary>
        Public Item As ListViewItem = Nothing
        Public Sub New(ByVal Enabled As Boolean, ByVal Favourite As Boolean)
            Me.Enabled = Enabled
            Me.Favourite = Favourite
        End Sub
    End Class
    ''' <summary>
    ''' A way of filtering the mod list. HasCategory is True when the type offers a second list of
    ''' categories in ComboBox1. Those categories form one index space: hard-coded entries first,
    ''' then named entries gathered from loaded mods.
    ''' </summary>
    Public MustInherit Class CategoryType
        Public Name As String
        Public Title As String
        Public Class Category
            Public Name As String
            Public Title As String
            Public Overrides Function ToString() As String
                Return Title
            End Function
            Public Sub New(ByVal Name As String, ByVal Title As String)
                Me.Name = Name
                Me.Title = Title
            End Sub
        End Class
        Private HardCodedCategories As New List(Of Category)
        Private NamedCategories As New List(Of Category)
        ''' <summary>
        ''' Names of hard-coded categories registered with Named True. AddNamedCategory refuses
        ''' these names, so a mod that lists "miscellaneous" does not produce a second Miscellaneous
        ''' entry.
        ''' </summary>
        Private NamedHardCodedCategoryNames As New List(Of String)
        Private NamedCategoryNames As New List(Of String)
        Public HasCategory As Boolean
        Public Function IsCategoryHardCoded(ByVal Category As Category) As Boolean
            Return HardCodedCategories.Contains(Category)
        End Function
        ''' <summary>
        ''' Category is Nothing for types whose HasCategory is False, because GetCurrentCategory
        ''' returns Nothing for them; those overrides ignore it.
        ''' </summary>
        Public MustOverride Function IsModInCategory(ByVal [Mod] As Launcher.Mod, ByVal Category As Category) As Boolean
        ''' <summary>
        ''' Only named entries are dropped; hard-coded ones are created once per instance and
        ''' survive reloads.
        ''' </summary>
        Public Sub ClearNamedCategories()
            NamedCategories.Clear()
            NamedCategoryNames.Clear()
        End Sub
        Public Overrides Function ToString() As String
            Return Title
        End Function
        Public Sub New(ByVal Name As String, ByVal Title As String, ByVal HasCategory As Boolean)
            Me.Name = Name
            Me.Title = Title
            Me.HasCategory = HasCategory
        End Sub
        ''' <summary>
        ''' Duplicates are skipped case-insensitively against both hard-coded names and earlier
        ''' named ones. The first spelling seen keeps its Title, so the order in which mods are
        ''' loaded decides which spelling is shown.
        ''' </summary>
        Public Sub AddNamedCategory(ByVal Name As String, ByVal Title As String)
            If NamedHardCodedCategoryNames.Contains(Name, StringComparer.OrdinalIgnoreCase) Then Return
            If NamedCategoryNames.Contains(Name, StringComparer.OrdinalIgnoreCase) Then Return
            NamedCategories.Add(New Category(Name, Title))
            NamedCategoryNames.Add(Name)
        End Sub
        Public Sub AddNamedCategory(ByVal Name As String)
            AddNamedCategory(Name, Name)
        End Sub
        ''' <summary>
        ''' Called from field initializers of subclasses. Those run after the base constructor, so
        ''' the lists already exist and the returned entry sits at index 0.
        ''' </summary>
        Protected Function AddHardCodedCategory(ByVal Name As String, ByVal Title As String, ByVal Named As Boolean) As Category
            Dim Category As New Category(Name, Title)
            HardCodedCategories.Add(Category)
            If Named Then NamedHardCodedCategoryNames.Add(Name)
            Return Category
        End Function
        Public Overridable Sub AddNamedCategories(ByVal Launcher As Launcher)

        End Sub
        ''' <summary>
        ''' With hard-coded Miscellaneous and named "Cars" and "Maps", index 0 returns Miscellaneous
        ''' and index 2 returns NamedCategories item 1, "Maps". An index outside 0 to
        ''' GetCategoryCount minus 1 throws from List.Item.
        ''' </summary>
        Public Function GetCategoryAt(ByVal Index As Integer) As Category
            If Index < HardCodedCategories.Count Then
                Return HardCodedCategories.Item(Index)
            Else
                Return NamedCategories.Item(Index - HardCodedCategories.Count)
            End If
        End Function
        Public Function GetCategoryCount() As Integer
            Return HardCodedCategories.Count + NamedCategories.Count
        End Function
    End Class
    Public Class AllCategoryType
        Inherits CategoryType
        Public Overrides Function IsModInCategory(ByVal [Mod] As Launcher.Mod, ByVal Category As Category) As Boolean
            Return True
        End Function
        Public Sub New()
            MyBase.New("All", "All", False)
        End Sub
    End Class
    Public Class MainCategoryType
        Inherits CategoryType
        Public Overrides Function IsModInCategory(ByVal [Mod] As Launcher.Mod, ByVal Category As Category) As Boolean
            Return [Mod].Main
        End Function
        Public Sub New()
            MyBase.New("Main", "Main", False)
        End Sub
    End Class
    Public Class NonMainCategoryType
        Inherits CategoryType
        Public Overrides Function IsModInCategory(ByVal [Mod] As Launcher.Mod, ByVal Category As Category) As Boolean
            Return Not [Mod].Main
        End Function
        Public Sub New()
            MyBase.New("Non-main", "Non-main", False)
        End Sub
    End Class
    Public Class HacksCategoryType
        Inherits CategoryType
        Public Overrides Function IsModInCategory(ByVal [Mod] As Launcher.Mod, ByVal Category As Category) As Boolean
            Return [Mod].Hack IsNot Nothing
        End Function
        Public Sub New()
            MyBase.New("Hacks", "Hacks", False)
        End Sub
    End Class
    Public Class EnabledCategoryType
        Inherits CategoryType
        Public Overrides Function IsModInCategory(ByVal [Mod] As Launcher.Mod, ByVal Category As Category) As Boolean
            Return [Mod].IsEnabled()
        End Function
        Public Sub New()
            MyBase.New("Enabled", "Enabled", False)
        End Sub
    End Class
    Public Class FavouritesCategoryType
        Inherits CategoryType
        Public Overrides Function IsModInCategory(ByVal [Mod] As Launcher.Mod, ByVal Category As Category) As Boolean
            ' Relies on the ModTag set when the mod was created; favourites are read from the tag,
            ' not from settings.
            Return DirectCast([Mod].Tag, ModTag).Favourite
        End Function
        Public Sub New()
            MyBase.New("Favourites", "Favourites", False)
        End Sub
    End Class
    Public Class CategoryCategoryType
        Inherits CategoryType
        Private MiscellaneousCategory As Category = AddHardCodedCategory("Miscellaneous", "Miscellaneous", True)
        Public Overrides Function IsModInCategory(ByVal [Mod] As Launcher.Mod, ByVal Category As Category) As Boolean
            ' Mods listing no categories at all fall into Miscellaneous, as do mods that name it
            ' explicitly. UpdateSelectedMods shows "Miscellaneous" for the same empty case.
            If Category Is MiscellaneousCategory Then
                If [Mod].Categories.Count < 1 Then Return True
                Return [Mod].Categories.Contains("Miscellaneous", StringComparer.OrdinalIgnoreCase)
            Else
                Return [Mod].Categories.Contains(Category.Name, StringComparer.OrdinalIgnoreCase)
            End If
        End Function
        ''' <summary>
        ''' Collects every category named by any loaded mod; AddNamedCategory removes duplicates
        ''' across mods.
        ''' </summary>
        Public Overrides Sub AddNamedCategories(ByVal Launcher As Launcher)
            For Each LoadedModPair As KeyValuePair(Of String, Launcher.Mod) In Launcher.LoadedMods
                For Each Category As String In LoadedModPair.Value.Categories
                    AddNamedCategory(Category)
                Next
            Next
        End Sub
        Public Sub New()
            MyBase.New("Category", "Category", True)
        End Sub
    End Class
    Public Class AuthorCategoryType
        Inherits CategoryType
        Private AnonymousCategory As Category = AddHardCodedCategory("Anonymous", "Anonymous", True)
        Public Overrides Function IsModInCategory(ByVal [Mod] As Launcher.Mod, ByVal Category As Category) As Boolean
            ' Mods with no authors count as Anonymous, alongside mods that list an author named
            ' "Anonymous".
            If Category Is AnonymousCategory Then
                If [Mod].Authors.Count < 1 Then Return True
                Return [Mod].HasAuthor("Anonymous")
            Else
                Return [Mod].HasAuthor(Category.Name)
            End If
        End Function
        Public Overrides Sub AddNamedCategories(ByVal Launcher As Launcher)
            For Each LoadedModPair As KeyValuePair(Of String, Launcher.Mod) In Launcher.LoadedMods
                For Each Author As Launcher.Resource.Author In LoadedModPair.Value.Authors
                    AddNamedCategory(Author.Name)
                Next
            Next
        End Sub
        Public Sub New()
            MyBase.New("Author", "Author", True)
        End Sub
    End Class
    Public Class RequiredHackCategoryType
        Inherits CategoryType
        ''' <summary>
        ''' Registered with Named False, so a hack whose internal name is "None" still gets its own
        ''' named entry. UpdateCategories tells the two apart by the "Hard Coded" setting.
        ''' </summary>
        Private NoneCategory As Category = AddHardCodedCategory("None", "None", False)
        Public Overrides Function IsModInCategory(ByVal [Mod] As Launcher.Mod, ByVal Category As Category) As Boolean
            If Category Is NoneCategory Then
                Return [Mod].RequiredHacks.Count < 1
            Else
                Return [Mod].RequiresHack(Category.Name)
            End If
        End Function
        ''' <summary>
        ''' Keys entries by the hack's InternalName but displays its Title, so RequiresHack matches
        ''' on the internal name.
        ''' </summary>
        Public Overrides Sub AddNamedCategories(ByVal Launcher As Launcher)
            For Each LoadedModPair As KeyValuePair(Of String, Launcher.Mod) In Launcher.LoadedMods
                For Each RequiredHack As Launcher.Hack In LoadedModPair.Value.RequiredHacks
                    AddNamedCategory(RequiredHack.InternalName, RequiredHack.Title)
                Next
            Next
        End Sub
        Public Sub New()
            MyBase.New("Required Hack", "Required Hack", True)
        End Sub
    End Class
    Public Class CompiledCategoryType
        Inherits CategoryType
        Public Overrides Function IsModInCategory(ByVal [Mod] As Launcher.Mod, ByVal Category As Category) As Boolean
            Return [Mod].Compiled
        End Function
        Public Sub New()
            MyBase.New("Compiled", "Compiled", False)
        End Sub
    End Class
    Public Class CompilableCategoryType
        Inherits CategoryType
        Public Overrides Function IsModInCategory(ByVal [Mod] As Launcher.Mod, ByVal Category As Category) As Boolean
            Return Util.IsModCompilable([Mod])
        End Function
        Public Sub New()
            MyBase.New("Compilable", "Compilable", False)
        End Sub
    End Class
    ''' <summary>
    ''' Order matters: ComboBox2 is filled in this order in Form1_Load, and GetCurrentCategoryType
    ''' indexes this array by ComboBox2.SelectedIndex. The saved choice is stored by Name, so
    ''' reordering keeps saved settings valid.
    ''' </summary>
    Public CategoryTypes As CategoryType() = {New AllCategoryType, New MainCategoryType, New NonMainCategoryType, New HacksCategoryType, _
        New EnabledCategoryType, New FavouritesCategoryType, New CategoryCategoryType, New AuthorCategoryType, _
        New RequiredHackCategoryType, New CompiledCategoryType, New CompilableCategoryType}
    ''' <summary>
    ''' Compares ListViewItems whose Tag is the Launcher.Mod. Descending multiplies each result by
    ''' -1 to invert the order.
    ''' </summary>
    Public MustInherit Class ItemSorter
        Implements System.Collections.IComparer
        Public Descending As Boolean
        Public MustOverride Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
    End Class
    Public Class TitleItemSorter
        Inherits ItemSorter
        Public Overrides Function Compare(ByVal x As Object, ByVal y As Object) As Integer
            Dim XMod As Launcher.Mod = DirectCast(DirectCast(x, ListViewItem).Tag, Launcher.Mod)
            Dim YMod As Launcher.Mod = DirectCast(DirectCast(y, ListViewItem).Tag, Launcher.Mod)
            Return String.Compare(XMod.Title, YMod.Title, True) * If(Descending, -1, 1)
        End Function
    End Class
    Public Class VersionItemSorter
        Inherits ItemSorter
        ''' <summary>
        ''' Mods without a Version sort after those with one in ascending order and before them in
        ''' descending. With both present, comparing Y against X puts the greater string first. For
        ''' example, with x "2.0" and y "1.5", String.Compare("1.5", "2.0") is negative, so "2.0"
        ''' comes first.
        ''' </summary>
        Public Overrides Function Compare(ByVal x As Object, ByVal y As Object) As Integer
            Dim XMod As Launcher.Mod = DirectCast(DirectCast(x, ListViewItem).Tag, Launcher.Mod)
            Dim YMod As Launcher.Mod = DirectCast(DirectCast(y, ListViewItem).Tag, Launcher.Mod)
            If XMod.Version Is Nothing OrElse YMod.Version Is Nothing Then
                If XMod.Version Is Nothing AndAlso YMod.Version Is Nothing Then
                    Return 0 * If(Descending, -1, 1)
                ElseIf XMod.Version Is Nothing Then
                    Return 1 * If(Descending, -1, 1)
                Else
                    Return -1 * If(Descending, -1, 1)
                End If
            End If
            Return String.Compare(YMod.Version, XMod.Version, True) * If(Descending, -1, 1)
        End Function
    End Class
    Public Class ModifiedDateItemSorter
        Inherits ItemSorter
        ''' <summary>
        ''' Same scheme as versions: missing dates go last in ascending order, and Date.Compare(Y,
        ''' X) makes the newest date come first. Form1_Load selects this sorter as the default.
        ''' </summary>
        Public Overrides Function Compare(ByVal x As Object, ByVal y As Object) As Integer
            Dim XMod As Launcher.Mod = DirectCast(DirectCast(x, ListViewItem).Tag, Launcher.Mod)
            Dim YMod As Launcher.Mod = DirectCast(DirectCast(y, ListViewItem).Tag, Launcher.Mod)
            If Not XMod.DateModified.HasValue OrElse Not YMod.DateModified.HasValue Then
                If Not XMod.DateModified.HasValue AndAlso Not YMod.DateModified.HasValue Then
                    Return 0 * If(Descending, -1, 1)
                ElseIf Not XMod.DateModified.HasValue Then
                    Return 1 * If(Descending, -1, 1)
                Else
                    Return -1 * If(Descending, -1, 1)
                End If
            End If
            Return Date.Compare(YMod.DateModified.Value, XMod.DateModified.Value) * If(Descending, -1, 1)
        End Function
    End Class
    ''' <summary>
    ''' Indexed by ListView column number in ListView1_ColumnClick. Index 0 is the item text
    ''' (title), 1 the version subitem and 2 the date subitem, matching the order UpdateModsList
    ''' adds them.
    ''' </summary>
    Public ItemSorters As ItemSorter() = {New TitleItemSorter, New VersionItemSorter, New ModifiedDateItemSorter}
    Public GamePath As String = Nothing
    Public GameEXEPath As String = Nothing
    ''' <summary>
    ''' Handlers that check IsLocked return early while it is held. Form1_Load unlocks only after
    ''' restoring controls from settings. Lock and Unlock calls nest, for example LoadModsAndHacks,
    ''' then UpdateCategories, then UpdateModsList, so each Lock must be paired with exactly one
    ''' Unlock.
    ''' </summary>
    Private UpdateLock As New UpdateLock(1)
    ''' <summary>
    ''' Button1 passes False before launching and Button2 passes True to browse explicitly. On
    ''' success the path box, the Explorer button and the saved games menu are refreshed from
    ''' GamePath and GameEXEPath.
    ''' </summary>
    Public Function BrowseForGame(ByVal Force As Boolean) As Boolean
        If Not Util.BrowseForGame(Force, GamePath, GameEXEPath, My.Application.ApplicationContext, My.Application.Info) Then _
            Return False
        TextBox1.Text = GameEXEPath
        Button6.Enabled = True
        UpdateSavedGamesButtonEnabled()
        Return True
    End Function
    Public Sub UpdateSavedGamesButtonEnabled()
        ' Enabled when either a custom saved games folder exists or a game path is known, because
        ' GetSavedGamesFolder falls back to GamePath.
        SavedGamesToolStripMenuItem.Enabled = GetSavedGamesFolder(False) IsNot Nothing
    End Sub
    Public Function GetScreenshotsPath(ByVal Create As Boolean) As String
        Return Launcher.GetHackFolder("Screenshots", Create)
    End Function
    Public Sub UpdateScreenshotsButtonEnabled()
        ScreenshotsToolStripMenuItem.Enabled = GetScreenshotsPath(False) IsNot Nothing
    End Sub
    ''' <summary>
    ''' Launch is skipped if no game is chosen. On a launch exception the message is shown and the
    ''' window stays open; it closes only after a successful launch when "Close Launcher"
    ''' (CheckBox2) is ticked.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Not BrowseForGame(False) Then Return
        Try
            Launcher.Launch(GamePath, GameEXEPath, GetScreenshotsPath(True))
        Catch Ex As Exception
            TaskMessage.Show(My.Application.ApplicationContext, My.Application.Info, TaskMessage.TaskMessageIcon.Error, _
                TaskMessage.TaskMessageButtons.OK, Ex.Message, Nothing, False, False)
            Return
        End Try
        If CheckBox2.Checked Then Close()
    End Sub
    ''' <summary>
    ''' Requires ComboBox2 to have a selection; Form1_Load guarantees one by falling back to index
    ''' 0.
    ''' </summary>
    Public Function GetCurrentCategoryType() As CategoryType
        Return CategoryTypes(ComboBox2.SelectedIndex)
    End Function
    Public Function GetCurrentCategory() As CategoryType.Category
        Dim CategoryType As CategoryType = GetCurrentCategoryType()
        If Not CategoryType.HasCategory Then Return Nothing
        ' ComboBox1 indexes line up with GetCategoryAt because UpdateCategories fills the box in
        ' that same order.
        Return CategoryType.GetCategoryAt(ComboBox1.SelectedIndex)
    End Function
    ''' <summary>
    ''' Named categories and rows refer to the old mod objects, so both are cleared along with the
    ''' launcher's mods.
    ''' </summary>
    Public Sub UnloadModsAndHacks()
        Launcher.UnloadModsAndHacks()
        For Each CategoryType As CategoryType In CategoryTypes
            CategoryType.ClearNamedCategories()
        Next
        ListView1.Items.Clear()
        ComboBox1.Items.Clear()
    End Sub
    ''' <summary>
    ''' Named categories can only be collected once mods are loaded. The lock keeps combo box and
    ''' check handlers from writing settings while UpdateCategories repopulates the controls.
    ''' </summary>
    Public Sub LoadModsAndHacks()
        LoadModsAndHacks(Launcher)
        UpdateLock.Lock()
        For Each CategoryType As CategoryType In CategoryTypes
            CategoryType.AddNamedCategories(Launcher)
        Next
        UpdateCategories()
        OnEnabledModsChanged()
        UpdateLock.Unlock()
        UpdateScreenshotsButtonEnabled()
    End Sub
    ''' <summary>
    ''' Loads the hacks and mods from the settings and folders into the launcher, and shows the
    ''' errors. MainWindow loads its launcher through this too.
    ''' </summary>
    Public Shared Sub LoadModsAndHacks(ByVal Launcher As Launcher)
        ' Mods are gathered from explicit registry entries, then each configured "Mods Folders"
        ' path, then the user data Mods folder, then a Mods folder relative to the working
        ' directory. All hacks load before any mod, and failures are collected instead of stopping
        ' the load.
        Dim Errors As New List(Of String)
        Dim Dirs As String()
        Dim ModsToLoad As New List(Of Launcher.ModToLoad)
        For Each ModName As String In Util.LauncherSettings.GetValueNames("Mods")
            Dim ModDirPath As String = Util.LauncherSettings.GetString("Mods", ModName)
            ModsToLoad.Add(New Launcher.ModToLoad(ModName, ModDirPath))
        Next
        Dirs = Util.LauncherSettings.GetStrings(Nothing, "Mods Folders")
        If Dirs IsNot Nothing Then
            For Each Dir_ As String In Dirs
                Launcher.GetModsToLoad(Dir_, ModsToLoad)
            Next
        End If
        Launcher.GetModsToLoad(Util.GetUserDataPath() & "\Mods", ModsToLoad)
        Launcher.GetModsToLoad("Mods", ModsToLoad)
        Launcher.LoadHacks(Util.GetUserDataPath() & "\Hacks", Errors)
        Launcher.LoadHacks(Application.StartupPath & "\Hacks", Errors)
        For Each ModToLoad As Launcher.ModToLoad In ModsToLoad
            Launcher.LoadMod(ModToLoad.Name, ModToLoad.Path, Errors)
        Next
        ' One error is shown on its own, several are joined under a heading, and none shows
        ' nothing.
        If Errors.Count = 1 Then
            TaskMessage.Show(My.Application.ApplicationContext, My.Application.Info, TaskMessage.TaskMessageIcon.Warning, _
                TaskMessage.TaskMessageButtons.OK, Errors.Item(0), Nothing, False, False)
        ElseIf Errors.Count > 1 Then
            TaskMessage.Show(My.Application.ApplicationContext, My.Application.Info, TaskMessage.TaskMessageIcon.Warning, _
                TaskMessage.TaskMessageButtons.OK, "The following errors occurred when attempting to load hacks and mods:" & ControlChars.NewLine & _
                ControlChars.NewLine & Join(Errors.ToArray(), ControlChars.NewLine), Nothing, False, False)
        End If
    End Sub
    ''' <summary>
    ''' ComboBox1 needs both the global mods switch and a category type that has sub-categories.
    ''' </summary>
    Public Sub UpdateModsListEnabled()
        SplitContainer1.Enabled = CheckBox1.Checked
        ComboBox1.Enabled = CheckBox1.Checked AndAlso GetCurrentCategoryType.HasCategory
        ComboBox2.Enabled = CheckBox1.Checked
        Button7.Enabled = CheckBox1.Checked
    End Sub
    Private Sub LauncherWindow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Launcher.Dispose()
    End Sub
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Me.Text & " " & Application.ProductVersion
        ' Builds the registry settings chain from the shared parent down to the launcher's own
        ' key. It must run before anything reads Util.LauncherSettings, including the mod-created
        ' callback.
        Util.DalnoZoSettings = New RegistrySettings("DalnoZo")
        Util.SharedSettings = New RegistrySettings(Util.DalnoZoSettings, "Meldara' Simpsons Hit & Run Tools")
        Util.LauncherSettings = New RegistrySettings(Util.SharedSettings, "Meldara' Simpsons Hit & Run Mod Launcher")
        ' ImageList1 holds small icons and ImageList2 large ones; CheckBox4 swaps which one the
        ' ListView uses as its small image list.
        ImageList1.ImageSize = SystemInformation.SmallIconSize
        ImageList2.ImageSize = SystemInformation.IconSize
        ListView1.ListViewItemSorter = ItemSorters(2)

        GamePath = Util.SharedSettings.GetString(Nothing, "Game Path")
        GameEXEPath = Util.SharedSettings.GetString(Nothing, "Game EXE Path")
        TextBox1.Text = If(GameEXEPath, "")
        Button6.Enabled = GameEXEPath IsNot Nothing

        CheckBox1.Checked = Util.LauncherSettings.GetBoolean(Nothing, "Mods Enabled", True)
        CheckBox2.Checked = Util.LauncherSettings.GetBoolean(Nothing, "Close Launcher", True)
        CheckBox4.Checked = Util.LauncherSettings.GetBoolean(Nothing, "Large Icons", False)
        CheckBox5.Checked = Util.LauncherSettings.GetBoolean(Nothing, "Details", True)
        If CheckBox4.Checked Then ListView1.SmallImageList = ImageList2
        If Not CheckBox5.Checked Then ListView1.View = View.List
        Dim CategoryTypeName As String = Util.LauncherSettings.GetString("Category", "Type Name")
        For Each CategoryType As CategoryType In CategoryTypes
            ComboBox2.Items.Add(CategoryType.Name)
            ' The saved type name is matched against each entry. If nothing matches or nothing was
            ' saved, index 0, "All", is selected below.
            If CategoryTypeName IsNot Nothing AndAlso CategoryType.Name = CategoryTypeName Then _
                ComboBox2.SelectedIndex = ComboBox2.Items.Count - 1
        Next
        If ComboBox2.SelectedIndex = -1 Then ComboBox2.SelectedIndex = 0

        ' Releases the lock held since construction, so restoring the check boxes and combo box
        ' above did not run their handlers or write settings back.
        UpdateLock.Unlock()
        LoadModsAndHacks()
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles Button2.Click
        BrowseForGame(True)
    End Sub
    ''' <summary>
    ''' If the mod has a row, unchecking it fires ItemCheck and ItemChecked, which persist the
    ''' change and refresh the buttons; unchecking does not run conflict checks. Mods hidden by the
    ''' current filter are updated directly instead.
    ''' </summary>
    Public Sub DisableMod(ByVal [Mod] As Launcher.Mod)
        If DirectCast([Mod].Tag, ModTag).Item IsNot Nothing Then
            DirectCast([Mod].Tag, ModTag).Item.Checked = False
        Else
            SetModEnabled([Mod], False)
            OnEnabledModsChanged()
        End If
    End Sub
    ''' <summary>
    ''' Writes only the setting and the tag, never the list row, so callers with a visible row must
    ''' change the row instead to keep it in step.
    ''' </summary>
    Public Shared Sub SetModEnabled(ByVal [Mod] As Launcher.Mod, ByVal Enabled As Boolean)
        Util.LauncherSettings.SetFlag("Enabled Mods", [Mod].Name, Enabled)
        DirectCast([Mod].Tag, ModTag).Enabled = Enabled
    End Sub
    Public Shared Function IsModEnabledCallback(ByVal [Mod] As Launcher.Mod) As Boolean
        Return DirectCast([Mod].Tag, ModTag).Enabled
    End Function
    ''' <summary>
    ''' Runs once per mod created by the launcher, seeding the tag from the per-mod flags keyed by
    ''' the mod's Name.
    ''' </summary>
    Public Shared Sub OnModCreatedCallback(ByVal [Mod] As Launcher.Mod)
        [Mod].Tag = New ModTag(Util.LauncherSettings.GetFlag("Enabled Mods", [Mod].Name), _
                              Util.LauncherSettings.GetFlag("Favourite Mods", [Mod].Name))
    End Sub
    ''' <summary>
    ''' Global switch given to the Launcher; individual mod flags are kept even while it is off.
    ''' </summary>
    Public Function AreModsEnabledCallback() As Boolean
        Return CheckBox1.Checked
    End Function
    ''' <summary>
    ''' Passing Nothing disables every loaded mod, as Button4 does.
    ''' </summary>
    Public Sub DisableAllOtherMods(ByVal NewMod As Launcher.Mod)
        For Each LoadedModPair As KeyValuePair(Of String, Launcher.Mod) In Launcher.LoadedMods
            If NewMod IsNot Nothing AndAlso LoadedModPair.Value Is NewMod Then Continue For
            DisableMod(LoadedModPair.Value)
        Next
    End Sub
    ''' <summary>
    ''' Returns False when the user declines either prompt, and ItemCheck then cancels the tick. A
    ''' Yes in the main-mod stage has already disabled the other main mod by the time the second
    ''' stage asks about part conflicts.
    ''' </summary>
    Public Function CheckConflicts(ByVal NewMod As Launcher.Mod) As Boolean
        If NewMod.Main Then
            Dim CurrentMainMod As Launcher.Mod = Launcher.GetCurrentMainMod(NewMod)
            If CurrentMainMod IsNot Nothing Then
                If TaskMessage.Show(My.Application.ApplicationContext, My.Application.Info, TaskMessage.TaskMessageIcon.Warning, _
                TaskMessage.TaskMessageButtons.YesNo, "The mod '" & NewMod.ToString() & "' and the mod '" & CurrentMainMod.ToString() & _
                "' are both main mods. Would you like to disable '" & CurrentMainMod.ToString() & "'?", Nothing, False, False) = _
                TaskMessage.TaskMessageResult.Yes Then
                    DisableMod(CurrentMainMod)
                Else
                    Return False
                End If
            End If
        End If
        Dim ConflictingMods As Launcher.ConflictingMod() = Launcher.GetConflictingMods(NewMod)
        If ConflictingMods.Length > 0 Then
            If TaskMessage.Show(My.Application.ApplicationContext, My.Application.Info, TaskMessage.TaskMessageIcon.Warning, _
            TaskMessage.TaskMessageButtons.YesNo, "The mod '" & NewMod.ToString() & "' conflicts with the following parts of the following mods:" & ControlChars.NewLine & _
            ControlChars.NewLine & Util.FormatConflicts(ConflictingMods) & ControlChars.NewLine & ControlChars.NewLine & _
            "Would you like to disable the mods?", Nothing, False, False) = TaskMessage.TaskMessageResult.Yes Then
                For Each ConflictingMod As Launcher.ConflictingMod In ConflictingMods
                    DisableMod(ConflictingMod.ConflictingMod)
                Next
            Else
                Return False
            End If
        End If
        Return True
    End Function
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Ignored while the lock is held, so restoring the setting in Form1_Load does not write it
        ' straight back.
        If UpdateLock.IsLocked() Then Return
        UpdateModsListEnabled()
        Util.LauncherSettings.Set(Nothing, "Mods Enabled", CheckBox1.Checked)
        OnEnabledModsChanged()
    End Sub
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If UpdateLock.IsLocked() Then Return
        Util.LauncherSettings.Set(Nothing, "Close Launcher", CheckBox2.Checked)
    End Sub
    ''' <summary>
    ''' Button4 (untick all) is offered only when mods are globally on and at least one mod is
    ''' enabled. The saved games menu is re-evaluated alongside it.
    ''' </summary>
    Public Sub OnEnabledModsChanged()
        Button4.Enabled = CheckBox1.Checked AndAlso Launcher.AreAnyModsEnabled(Nothing)
        UpdateSavedGamesButtonEnabled()
    End Sub
    Public Function GetSavedGamesFolder(ByVal Create As Boolean) As String
        ' A custom saved games folder takes priority; otherwise the game folder is used, which is
        ' Nothing until a game has been chosen.
        Dim SavedGamesFolderPath As String = Launcher.GetCustomSavedGamesFolder(Create)
        If SavedGamesFolderPath IsNot Nothing Then Return SavedGamesFolderPath
        Return GamePath
    End Function
    Public Function GetSelectedMods() As Launcher.Mod()
        If ListView1.SelectedItems.Count < 1 Then Return (New Launcher.Mod() {})
        Dim Mods As New List(Of Launcher.Mod)
        For Each ListViewItem As ListViewItem In ListView1.SelectedItems
            Mods.Add(DirectCast(ListViewItem.Tag, Launcher.Mod))
        Next
        Return Mods.ToArray()
    End Function
    Public Function GetFirstSelectedMod() As Launcher.Mod
        If ListView1.SelectedItems.Count < 1 Then Return Nothing
        Return DirectCast(ListView1.SelectedItems.Item(0).Tag, Launcher.Mod)
    End Function
    ''' <summary>
    ''' Builds the details text in sections separated by blank lines, with FirstStr suppressing the
    ''' separator before the first section. A multi-selection shows a count, while a single
    ''' selection shows its description.
    ''' </summary>
    Public Sub UpdateSelectedMods()
        Dim SelectedMods As Launcher.Mod() = GetSelectedMods()
        If SelectedMods.Length > 0 Then
            Dim NewStr As String = ""
            Dim FirstStr As Boolean = True
            If SelectedMods.Count > 1 Then
                If FirstStr Then
                    FirstStr = False
                Else
                    NewStr = NewStr & ControlChars.NewLine & ControlChars.NewLine
                End If
                NewStr = NewStr & "Mods:"
                NewStr = NewStr & ControlChars.NewLine & SelectedMods.Count.ToString()
            End If
            If SelectedMods.Count = 1 Then
                Dim SelectedMod As Launcher.Mod = SelectedMods(0)
                If SelectedMod.Description IsNot Nothing Then
                    If FirstStr Then
                        FirstStr = False
                    Else
                        NewStr = NewStr & ControlChars.NewLine & ControlChars.NewLine
                    End If
                    NewStr = NewStr & "Description:"
                    NewStr = NewStr & ControlChars.NewLine & SelectedMod.Description
                End If
            End If
            ' Authors and required hacks are merged case-insensitively by name and internal name,
            ' and categories are merged by string, keeping the first spelling seen. For example,
            ' two mods listing "Cars" and "cars" show one "Cars" line.
            Dim Authors As New Dictionary(Of String, Launcher.Resource.Author)(StringComparer.OrdinalIgnoreCase)
            Dim Categories As New List(Of String)
            Dim RequiredHacks As New Dictionary(Of String, Launcher.Hack)(StringComparer.OrdinalIgnoreCase)
            For Each SelectedMod As Launcher.Mod In SelectedMods
                For Each Author As Launcher.Resource.Author In SelectedMod.Authors
                    If Not Authors.ContainsKey(Author.Name) Then Authors.Add(Author.Name, Author)
                Next
                For Each Category As String In SelectedMod.Categories
                    If Not Categories.Contains(Category, StringComparer.OrdinalIgnoreCase) Then Categories.Add(Category)
                Next
                For Each RequiredHack As Launcher.Hack In SelectedMod.RequiredHacks
                    If Not RequiredHacks.ContainsKey(RequiredHack.InternalName) Then RequiredHacks.Add(RequiredHack.InternalName, RequiredHack)
                Next
            Next
            If Authors.Count > 0 Then
                If FirstStr Then
                    FirstStr = False
                Else
                    NewStr = NewStr & ControlChars.NewLine & ControlChars.NewLine
                End If
                NewStr = NewStr & If(Authors.Count = 1, "Author:", "Authors:")
                For Each Author As KeyValuePair(Of String, Launcher.Resource.Author) In Authors
                    ' A single mod shows each author's full ToString form; a multi-selection shows
                    ' names only.
                    If SelectedMods.Count = 1 Then
                        NewStr = NewStr & ControlChars.NewLine & Author.Value.ToString()
                    Else
                        NewStr = NewStr & ControlChars.NewLine & Author.Value.Name
                    End If
                Next
            End If
            If FirstStr Then
                FirstStr = False
            Else
                NewStr = NewStr & ControlChars.NewLine & ControlChars.NewLine
            End If
            NewStr = NewStr & "Categories:"
            ' An empty list shows "Miscellaneous" and "None", matching how the Category and
            ' Required Hack filters treat mods with no entries.
            If Categories.Count > 0 Then
                For Each Category As String In Categories
                    NewStr = NewStr & ControlChars.NewLine & Category
                Next
            Else
                NewStr = NewStr & ControlChars.NewLine & "Miscellaneous"
            End If
            If FirstStr Then
                FirstStr = False
            Else
                NewStr = NewStr & ControlChars.NewLine & ControlChars.NewLine
            End If
            NewStr = NewStr & "Required Hacks:"
            If RequiredHacks.Count > 0 Then
                For Each RequiredHack As KeyValuePair(Of String, Launcher.Hack) In RequiredHacks
                    NewStr = NewStr & ControlChars.NewLine & RequiredHack.Value.Title
                Next
            Else
                NewStr = NewStr & ControlChars.NewLine & "None"
            End If
            RichTextBox1.Text = NewStr
            Button5.Enabled = SelectedMods.Count = 1
            ' Setting CheckBox3 here must not count as a user edit, so CheckStateChanged is
            ' silenced. The three states are: all favourite, checked; some, indeterminate; none,
            ' unchecked.
            UpdateLock.Lock()
            If AreModsFavourite(SelectedMods, True) Then
                CheckBox3.CheckState = CheckState.Checked
                CheckBox3.ThreeState = False
            ElseIf AreModsFavourite(SelectedMods, False) Then
                CheckBox3.CheckState = CheckState.Indeterminate
                ' ThreeState is turned on only for mixed selections, so the user can cycle back to
                ' the mixed state, which CheckBox3_CheckStateChanged restores from OldFavourite.
                CheckBox3.ThreeState = True
                For Each SelectedMod As Launcher.Mod In SelectedMods
                    DirectCast(SelectedMod.Tag, ModTag).OldFavourite = DirectCast(SelectedMod.Tag, ModTag).Favourite
                Next
            Else
                CheckBox3.CheckState = CheckState.Unchecked
                CheckBox3.ThreeState = False
            End If
            UpdateLock.Unlock()
            Button9.Enabled = Util.AreModsCompilable(SelectedMods)
            SplitContainer1.Panel2.Enabled = True
        Else
            SplitContainer1.Panel2.Enabled = False
        End If
        UpdatePanel2Collapsed()
    End Sub
    Public Sub UpdatePanel2Collapsed()
        ' The details panel is hidden only in details view with nothing selected; in list view it
        ' stays visible.
        SplitContainer1.Panel2Collapsed = CheckBox5.Checked AndAlso GetSelectedMods().Length < 1
    End Sub
    Public Sub UpdateModsList(ByVal RestoreSelectedItem As Boolean)
        ListView1.BeginUpdate()
        ' The sorter is detached while rows are added and reassigned at the end, which applies it
        ' once to the rebuilt rows.
        Dim OldItemSorter As ItemSorter = DirectCast(ListView1.ListViewItemSorter, ItemSorter)
        ListView1.ListViewItemSorter = Nothing
        ' Selection must be captured before Items.Clear wipes it.
        Dim SelectedMods As Launcher.Mod() = If(RestoreSelectedItem, GetSelectedMods, (New Launcher.Mod() {}))
        Dim CategoryType As CategoryType = GetCurrentCategoryType()
        Dim Category As CategoryType.Category = GetCurrentCategory()
        ' Held so that setting Checked on new rows does not run conflict prompts or settings
        ' writes, and selection changes do not rebuild the details for every row.
        UpdateLock.Lock()
        ListView1.Items.Clear()
        ImageList1.Images.Clear()
        ImageList2.Images.Clear()
        Dim Mods As New List(Of Launcher.Mod)
        For Each LoadedModPair As KeyValuePair(Of String, Launcher.Mod) In Launcher.LoadedMods
            ' Every mod's row is reset first, so mods filtered out below keep Item as Nothing.
            DirectCast(LoadedModPair.Value.Tag, ModTag).Item = Nothing
            If CategoryType.IsModInCategory(LoadedModPair.Value, Category) Then Mods.Add(LoadedModPair.Value)
        Next
        For Each Mod_ As Launcher.Mod In Mods
            ' Both image lists get an icon at the same index, so swapping SmallImageList keeps row
            ' image indexes valid. For example, mods A with an icon, B without and C with get
            ' indexes 0, -1 and 1.
            If Mod_.HasIcon() Then
                ImageList1.Images.Add(Mod_.GetIcon(ImageList1.ImageSize.Width))
                ImageList2.Images.Add(Mod_.GetIcon(ImageList2.ImageSize.Width))
            End If
            DirectCast(Mod_.Tag, ModTag).Item = _
                ListView1.Items.Add(Mod_.ToString(), _
                If(Mod_.HasIcon(), ImageList1.Images.Count - 1, -1))
            ' Subitem order, version then date, must match ItemSorters indexes 1 and 2.
            DirectCast(Mod_.Tag, ModTag).Item.SubItems.Add(If(Mod_.Version IsNot Nothing, Mod_.Version, ""))
            DirectCast(Mod_.Tag, ModTag).Item.SubItems.Add(If(Mod_.DateModified IsNot Nothing, Mod_.DateModified.ToString(), ""))
            DirectCast(Mod_.Tag, ModTag).Item.Checked = Mod_.IsEnabled()
            ' GetSelectedMods and the sorters read the Mod back from this row Tag.
            DirectCast(Mod_.Tag, ModTag).Item.Tag = Mod_
        Next

        For Each Mod_ As Launcher.Mod In SelectedMods
            DirectCast(Mod_.Tag, ModTag).Item.Selected = True
            ListView1.EnsureVisible(DirectCast(Mod_.Tag, ModTag).Item.Index)
        Next

        ' Called inside the lock, so the favourite check box update within it does not fire its
        ' handler.
        UpdateSelectedMods()

        UpdateLock.Unlock()
        ListView1.ListViewItemSorter = OldItemSorter
        ListView1.EndUpdate()
    End Sub
    Public Sub UpdateCategories()
        UpdateLock.Lock()
        Dim CategoryType As CategoryType = GetCurrentCategoryType()
        If CategoryType.HasCategory Then
            ComboBox1.Items.Clear()
            ' The saved choice is keyed by type name and must match both Name and the hard-coded
            ' flag. This tells a hard-coded entry from a named one with the same Name, such as
            ' Required Hack's "None" and a hack whose internal name is "None".
            Dim CurrentCategoryName As String = Util.LauncherSettings.GetString("Category\" & CategoryType.Name, "Name")
            Dim CurrentCategoryHardCoded As Boolean = Util.LauncherSettings.GetBoolean("Category\" & CategoryType.Name, "Hard Coded", False)
            For CategoryI As Integer = 0 To CategoryType.GetCategoryCount() - 1
                Dim Category As CategoryType.Category = CategoryType.GetCategoryAt(CategoryI)
                ComboBox1.Items.Add(Category.ToString())
                If CurrentCategoryName IsNot Nothing AndAlso Category.Name = CurrentCategoryName AndAlso _
                   CurrentCategoryHardCoded = CategoryType.IsCategoryHardCoded(Category) Then _
                    ComboBox1.SelectedIndex = ComboBox1.Items.Count - 1
            Next
            ' Falls back to the first entry, which is the hard-coded one for every type with
            ' sub-categories shown here.
            If ComboBox1.SelectedIndex = -1 Then ComboBox1.SelectedIndex = 0
        End If
        UpdateModsListEnabled()
        UpdateModsList(False)
        UpdateLock.Unlock()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Skipped while UpdateCategories repopulates the box, so only user choices are saved.
        If UpdateLock.IsLocked() Then Return
        Dim CategoryType As CategoryType = GetCurrentCategoryType()
        Dim Category As CategoryType.Category = GetCurrentCategory()
        If CategoryType.HasCategory Then
            Util.LauncherSettings.Set("Category\" & CategoryType.Name, "Name", Category.Name)
            Util.LauncherSettings.Set("Category\" & CategoryType.Name, "Hard Coded", CategoryType.IsCategoryHardCoded(Category))
        End If
        UpdateModsList(False)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles Button4.Click
        If TaskMessage.Show(My.Application.ApplicationContext, My.Application.Info, TaskMessage.TaskMessageIcon.Information, _
        TaskMessage.TaskMessageButtons.YesNo, "This will untick all mods. Do you wish to continue?", Nothing, False, False) = _
        TaskMessage.TaskMessageResult.Yes Then
            DisableAllOtherMods(Nothing)
        End If
    End Sub
    Public Shared Sub ShowInExplorer(ByVal Path As String)
        ' Quoting keeps paths with spaces intact; /select opens the containing folder with the
        ' item highlighted.
        Process.Start("explorer", "/e,/select,""" & Path & """")
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles Button5.Click
        ' Button5 is enabled only for exactly one selected mod, so a first selected mod exists
        ' here.
        ShowInExplorer(GetFirstSelectedMod().Path)
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Skipped while Form1_Load restores the saved type.
        If UpdateLock.IsLocked() Then Return
        Dim CategoryType As CategoryType = GetCurrentCategoryType()
        Util.LauncherSettings.Set("Category", "Type Name", CategoryType.Name)
        UpdateCategories()
    End Sub
    Public Sub SetModFavourite(ByVal [Mod] As Launcher.Mod, ByVal Favourite As Boolean)
        Util.LauncherSettings.SetFlag("Favourite Mods", [Mod].Name, Favourite)
        DirectCast([Mod].Tag, ModTag).Favourite = Favourite
    End Sub
    Public Sub SetModsFavourite(ByVal Mods As Launcher.Mod(), ByVal Favourite As Boolean)
        For Each Mod_ As Launcher.Mod In Mods
            SetModFavourite(Mod_, Favourite)
        Next
    End Sub
    Public Function IsModFavourite(ByVal [Mod] As Launcher.Mod) As Boolean
        Return DirectCast([Mod].Tag, ModTag).Favourite
    End Function
    ''' <summary>
    ''' With All True the result is True only if every mod is a favourite, and an empty array gives
    ''' True. With All False it is True if any mod is, and an empty array gives False.
    ''' </summary>
    Public Function AreModsFavourite(ByVal Mods As Launcher.Mod(), ByVal All As Boolean) As Boolean
        If All Then
            For Each Mod_ As Launcher.Mod In Mods
                If Not IsModFavourite(Mod_) Then Return False
            Next
            Return True
        Else
            For Each Mod_ As Launcher.Mod In Mods
                If IsModFavourite(Mod_) Then Return True
            Next
            Return False
        End If
    End Function
    Private Sub Button6_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles Button6.Click
        ShowInExplorer(GameEXEPath)
    End Sub

    Private Sub RichTextBox1_LinkClicked(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
        Dim LinkUri As Uri = Nothing
        If Not Uri.TryCreate(e.LinkText, UriKind.Absolute, LinkUri) Then
            If Not e.LinkText.StartsWith("www.", StringComparison.OrdinalIgnoreCase) OrElse _
                Not Uri.TryCreate(Uri.UriSchemeHttp & Uri.SchemeDelimiter & e.LinkText, UriKind.Absolute, LinkUri) Then Return
        End If
        ' Only http, https and mailto links are handed to the shell; other schemes, such as file,
        ' are dropped.
        If LinkUri.Scheme <> Uri.UriSchemeHttp AndAlso LinkUri.Scheme <> Uri.UriSchemeHttps AndAlso _
            LinkUri.Scheme <> Uri.UriSchemeMailto Then Return
        Process.Start(LinkUri.AbsoluteUri)
    End Sub
    Public Sub Reload()
        ' Unloading first clears named categories and rows tied to the old mod objects before
        ' LoadModsAndHacks rebuilds them from fresh ones.
        UnloadModsAndHacks()
        GC.Collect()
        LoadModsAndHacks()
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles Button7.Click
        Reload()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles Button8.Click
        Using Settings_ As New Settings
            ' Mods are reloaded only when the settings dialog closes with OK.
            If Settings_.ShowDialog(Me) = DialogResult.OK Then Reload()
        End Using
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles Button9.Click
        Dim Errors As New List(Of String)
        ' Each selected mod is compiled independently; one failure is recorded and the rest still
        ' run.
        For Each Mod_ As Launcher.Mod In GetSelectedMods()
            Try
                Mod_.Compile()
            Catch Ex As Exception
                Errors.Add("The mod '" & Mod_.Title & "' could not be compiled. " & Ex.Message)
            End Try
        Next
        If Errors.Count > 0 Then
            Dim Msg As String = "The following errors occurred:" & ControlChars.NewLine
            For Each Error_ As String In Errors
                Msg = Msg & ControlChars.NewLine & Error_
            Next
            TaskMessage.Show(My.Application.ApplicationContext, My.Application.Info, TaskMessage.TaskMessageIcon.Error, _
                             TaskMessage.TaskMessageButtons.OK, Msg, Nothing, False, False)
        Else
            TaskMessage.Show(My.Application.ApplicationContext, My.Application.Info, TaskMessage.TaskMessageIcon.Information, _
                             TaskMessage.TaskMessageButtons.OK, If(GetSelectedMods().Count = 1, "Mod compiled successfully.", "Mods compiled successfully."), Nothing, False, False)
        End If
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Clicking the active column flips Descending and needs an explicit Sort, because the
        ' sorter object is unchanged. A new column starts ascending, and assigning it as the
        ' sorter sorts the list.
        If ListView1.ListViewItemSorter Is ItemSorters(e.Column) Then
            DirectCast(ListView1.ListViewItemSorter, ItemSorter).Descending = _
                Not DirectCast(ListView1.ListViewItemSorter, ItemSorter).Descending
            ListView1.Sort()
        Else
            ItemSorters(e.Column).Descending = False
            ListView1.ListViewItemSorter = ItemSorters(e.Column)
        End If
    End Sub

    ''' <summary>
    ''' Raised before the check changes. Setting NewValue to Unchecked cancels a tick the user
    ''' declined in CheckConflicts. Unticking passes straight through.
    ''' </summary>
    Private Sub ListView1_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListView1.ItemCheck
        If UpdateLock.IsLocked() Then Return
        Dim Mod_ As Launcher.Mod = DirectCast(ListView1.Items.Item(e.Index).Tag, Launcher.Mod)
        If e.NewValue = CheckState.Checked AndAlso Not CheckConflicts(Mod_) Then
            e.NewValue = CheckState.Unchecked
            Return
        End If
    End Sub

    ''' <summary>
    ''' Raised after the check changes; the new state is persisted to settings and the tag.
    ''' </summary>
    Private Sub ListView1_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListView1.ItemChecked
        If UpdateLock.IsLocked() Then Return
        Dim Mod_ As Launcher.Mod = DirectCast(e.Item.Tag, Launcher.Mod)
        SetModEnabled(Mod_, e.Item.Checked)
        OnEnabledModsChanged()
        Dim CategoryType As CategoryType = GetCurrentCategoryType()
        ' Under the Enabled filter an unticked mod must leave the list. The rebuild is posted with
        ' BeginInvoke so it runs after this handler returns, instead of clearing Items while the
        ' ListView is still raising the event for one of them.
        If CategoryType.GetType() Is GetType(EnabledCategoryType) Then BeginInvoke(New Action(Of Boolean)(AddressOf UpdateModsList), False)
    End Sub

    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        If UpdateLock.IsLocked() Then Return
        UpdateSelectedMods()
    End Sub

    Private Sub CheckBox3_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckStateChanged
        If UpdateLock.IsLocked() Then Return
        Dim SelectedMods As Launcher.Mod() = GetSelectedMods()
        ' Indeterminate is reachable only when UpdateSelectedMods enabled ThreeState for a mixed
        ' selection, so each mod gets back the value saved in OldFavourite.
        If CheckBox3.CheckState = CheckState.Indeterminate Then
            For Each SelectedMod As Launcher.Mod In SelectedMods
                SetModFavourite(SelectedMod, DirectCast(SelectedMod.Tag, ModTag).OldFavourite)
            Next
        Else
            SetModsFavourite(GetSelectedMods(), CheckBox3.CheckState = CheckState.Checked)
        End If
        Dim CategoryType As CategoryType = GetCurrentCategoryType()
        ' Under the Favourites filter the list is rebuilt at once so changed mods appear or
        ' disappear.
        If CategoryType.GetType() Is GetType(FavouritesCategoryType) Then UpdateModsList(False)
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        ' Ctrl+A selects every row one at a time, so ItemSelectionChanged rebuilds the details
        ' once per row.
        If e.Control AndAlso e.KeyCode = Keys.A Then
            For Each Item As ListViewItem In ListView1.Items
                Item.Selected = True
            Next
        End If
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If UpdateLock.IsLocked() Then Return
        ' Large icons are shown by using the large image list as the small one; icon indexes match
        ' in both lists.
        ListView1.SmallImageList = If(CheckBox4.Checked, ImageList2, ImageList1)
        Util.LauncherSettings.Set(Nothing, "Large Icons", CheckBox4.Checked)
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If UpdateLock.IsLocked() Then Return
        ListView1.View = If(CheckBox5.Checked, View.Details, View.List)
        ' Switching views can change whether the details panel should collapse.
        UpdatePanel2Collapsed()
        Util.LauncherSettings.Set(Nothing, "Details", CheckBox5.Checked)
    End Sub

    Private Sub LauncherWindow_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The size grip is hidden while maximized, when the window cannot be resized by dragging.
        Me.SizeGripStyle = If(Me.WindowState = FormWindowState.Maximized, SizeGripStyle.Hide, SizeGripStyle.Show)
    End Sub

    Private Sub ScreenshotsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScreenshotsToolStripMenuItem.Click
        ' Passing True to GetScreenshotsPath lets the launcher create the Screenshots folder
        ' before the shell opens it.
        Process.Start(GetScreenshotsPath(True))
    End Sub

    Private Sub SavedGamesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavedGamesToolStripMenuItem.Click
        Process.Start(GetSavedGamesFolder(True))
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ContextMenuStrip1.Show(Cursor.Position)
    End Sub

    Private Sub ModsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModsToolStripMenuItem.Click
        Dim ModsDirPath As String = Util.GetUserDataPath() & "\Mods"
        ' CreateDirectory does nothing if the folder already exists, so the shell always has a
        ' folder to open.
        IO.Directory.CreateDirectory(ModsDirPath)
        Process.Start(ModsDirPath)
    End Sub
End Class
End Namespace
