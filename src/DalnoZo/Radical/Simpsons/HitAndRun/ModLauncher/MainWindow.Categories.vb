' Decides which loaded mods appear on each page of the mod list and under each filter on that
' page. A ModsPage first screens a mod by release state and by its General, Setting and Developer
' flags. Its AddCategories then fills a list with Category objects in a fixed order, and each
' Category screens the mod again in IsModInSubCategory, reading per-mod state from the ModTag held
' in the mod's Tag. Grouping categories (category, author, required hack, mod or framework) hold
' hard-coded sub-categories made in their constructors, followed by named ones gathered from
' Launcher.LoadedMods by AddNamedSubCategories. Overridable capability methods such as
' CanModsBeEnabled, AreHacks and HaveIcons let subclasses switch features off, and several
' defaults are derived from one another.
Imports System.StringComparer
Imports System.Globalization
Imports System.ComponentModel

Imports DalnoZo.Radical.Simpsons.HitAndRun.ModLauncherSupport
Imports DalnoZo.Radical.Simpsons.HitAndRun.ModLauncherSupport.Launcher
Imports DalnoZo.Radical.Simpsons.HitAndRun.ModLauncherSupport.Launcher.Resource
Imports Hack = DalnoZo.Radical.Simpsons.HitAndRun.ModLauncherSupport.Launcher.Hack

Namespace DalnoZo.Radical.Simpsons.HitAndRun.ModLauncher
Partial Class MainWindow
    Inherits System.Windows.Forms.Form

#Region "ModTag"

    ''' <summary>
    ''' Per-mod state that the category tests read through DirectCast([Mod].Tag, ModTag), so each
    ''' mod's Tag must hold one before those tests run. A Tag of Nothing makes the field access
    ''' throw NullReferenceException, and a Tag of any other type throws InvalidCastException.
    ''' </summary>
    Private Class ModTag

#Region "Values"

        Public Enabled As Boolean
        Public Favourite As Boolean

        Public OldFavourite As Boolean

        Public Hidden As Boolean
        Public OldHidden As Boolean

        Public Item As ListViewItem

#End Region
#Region "Constructor"

        ''' <summary>
        ''' Sets only the three current values, so OldFavourite and OldHidden start False and Item
        ''' starts Nothing until they are assigned.
        ''' </summary>
        Public Sub New(Enabled As Boolean, Favourite As Boolean, Hidden As Boolean)

            Me.Enabled = Enabled
            Me.Favourite = Favourite

            Me.Hidden = Hidden

        End Sub

#End Region

    End Class

#End Region
#Region "Page"

    ''' <summary>
    ''' Pairs a page key with a title. The title is stored as given and passed through
    ''' LanguageLocalisation.Apply on every read, so the text is produced afresh each time rather
    ''' than fixed at construction.
    ''' </summary>
    Public Class Page

#Region "Values"

        Public Name As String

        Private _Title As String
        Public ReadOnly Property Title As String
            Get
                Return LanguageLocalisation.Apply(_Title)
            End Get
        End Property

#End Region
#Region "Constructor"

        Public Sub New(Name As String, Title As String)

            Me.Name = Name
            _Title = Title

        End Sub

#End Region

    End Class

#End Region

#Region "ModsPage"

    ''' <summary>
    ''' A page of the mod list, defined by which kinds of mod it admits and whether it admits
    ''' released or unreleased ones. It decides page membership and builds the page's category list.
    ''' </summary>
    Public Class ModsPage
        Inherits Page

#Region "Values"

        Private MainWindow As MainWindow

        Private _AllModsTitle As String
        Public ReadOnly Property AllModsTitle As String
            Get
                Return LanguageLocalisation.Apply(_AllModsTitle)
            End Get
        End Property

        ''' <summary>
        ''' Mods, Settings and Developer choose which mod kinds the page shows, and Released and
        ''' Unreleased choose release state. The constructor defaults these two to True and False,
        ''' so a page built without them admits unreleased mods only when MainWindow.NoUnreleased is
        ''' set, because that flag routes unreleased mods through the Released test.
        ''' </summary>
        Public Mods, Settings, Developer, Released, Unreleased As Boolean

#End Region
#Region "Constructor"

        Public Sub New(MainWindow As MainWindow, Name As String, Title As String, AllModsTitle As String, Mods As Boolean, Settings As Boolean, Developer As Boolean, Optional Released As Boolean = True, Optional Unreleased As Boolean = False)

            MyBase.New(Name, Title)

            Me.MainWindow = MainWindow
            _AllModsTitle = AllModsTitle

            Me.Mods = Mods
            Me.Settings = Settings
            Me.Developer = Developer

            Me.Released = Released
            Me.Unreleased = Unreleased

        End Sub

#End Region
#Region "IsModOnPage"

        ''' <summary>
        ''' Applies two screens in turn. Release: when MainWindow.NoUnreleased is False and the mod
        ''' reports itself unreleased, the page needs Unreleased, and in every other case it needs
        ''' Released. Kind: a Mods page takes a mod that is General or is neither Setting nor
        ''' Developer; failing that, Settings takes Setting mods and Developer takes Developer mods.
        ''' For example, a released mod with Setting True and General False fails on a page with
        ''' only Mods set, while a mod with General and Setting both True passes on a Mods page and
        ''' on a Settings page.
        ''' </summary>
        Public Function IsModOnPage([Mod] As [Mod]) As Boolean

            If Not (Me.MainWindow.NoUnreleased) AndAlso ([Mod].IsUnreleased(True, True)) Then
                If Not (Me.Unreleased) Then Return (False)
            ElseIf Not (Me.Released) Then
                Return (False)
            End If

            If (Me.Mods) AndAlso (([Mod].General) OrElse (Not ([Mod].Setting) AndAlso Not ([Mod].Developer))) Then
                Return (True)
            End If

            ' Reached only when the Mods test did not pass. A mod with neither Setting nor
            ' Developer set ends here as False, because nothing else admits it on a page without
            ' Mods.
            If (Me.Settings) AndAlso ([Mod].Setting) Then
                Return (True)
            ElseIf (Me.Developer) AndAlso ([Mod].Developer) Then
                Return (True)
            Else
                Return (False)
            End If

        End Function

#End Region
#Region "HaveIcons"

        ''' <summary>
        ''' Icons follow the Mods flag alone. Category.HaveIcons checks this first, so no category
        ''' on a page without Mods shows icons.
        ''' </summary>
        Public Function HaveIcons() As Boolean

            If Not (Me.Mods) Then Return (False)
            Return (True)

        End Function

#End Region
#Region "AddCategories"

        ''' <summary>
        ''' Appends this page's categories in display order, always starting with All and ending
        ''' with Hidden. A Mods page gets 19 entries, plus Non-mods when NonModMods is set and
        ''' Descriptionless Hacks when Testing is set. A page without Mods gets 8 entries, plus
        ''' Hacks and Descriptionless Hacks when Testing is set. The list is appended to, not
        ''' cleared, so any entries already in it stay ahead of these.
        ''' </summary>
        Public Sub AddCategories(Categories As List(Of Category))

            Categories.Add(New AllModsCategory(Me.AllModsTitle, Me))
            If (Me.Mods) Then
                Categories.Add(New MainModsCategory(Me))
                Categories.Add(New NonMainCategory(Me))
                Categories.Add(New HacksCategory(Me))
                If (NonModMods) Then Categories.Add(New NonModsCategory(Me))
                Categories.Add(New FrameworksCategory(Me))
            ElseIf (Testing) Then
                Categories.Add(New HacksCategory(Me))
            End If
            Categories.Add(New EnabledCategory(Me))
            Categories.Add(New FavouritesCategory(Me))
            Categories.Add(New EnabledNonFavouritesCategory(Me))
            Categories.Add(New NonEnabledFavouritesCategory(Me))
            Categories.Add(New DefaultsCategory(Me))

            If (Me.Mods) Then

                ' These grouping categories carry sub-categories and are added only on Mods pages.
                Categories.Add(New CategoryCategory(Me))
                Categories.Add(New AuthorCategory(Me))
                Categories.Add(New SoleAuthorCategory(Me))

                Categories.Add(New RequiredHackCategory(Me))
                Categories.Add(New RequiredModCategory(Me))
                Categories.Add(New RequiredFrameworkCategory(Me))

                Categories.Add(New CompiledCategory(Me))

            End If

            ' Configurable is added on every page, unlike the grouping categories above it.
            Categories.Add(New ConfigurableCategory(Me))

            If (Testing) Then

                Categories.Add(New DescriptionlessHacksCategory(Me))

            End If

            Categories.Add(New HiddenCategory(Me))

        End Sub

#End Region

        ''' <summary>
        ''' Any page without Mods counts as a settings page, whatever its Settings and Developer
        ''' flags say.
        ''' </summary>
        Public Function IsSettings() As Boolean

            Return (Not (Mods))

        End Function

    End Class

#End Region

#Region "Category"

    ''' <summary>
    ''' Base for a filter over mods. IsModInSubCategory decides membership for a mod and a chosen
    ''' sub-category. Categories with HasSubCategory True expose their sub-categories through
    ''' GetSubCategoryCount and GetSubCategoryAt, hard-coded ones first and named ones after. The
    ''' IsAffectedBy methods report which ModTag values membership depends on, and the Can and Are
    ''' methods report which features the category allows.
    ''' </summary>
    Public MustInherit Class Category

#Region "Values"

        Public Name, Title As String

#End Region
#Region "IsAffectedByHidden"

        Public MustOverride Function IsAffectedByHidden() As Boolean

#End Region
#Region "IsModInSubCategory"

        Public MustOverride Function IsModInSubCategory([Mod] As [Mod], SubCategory As SubCategory) As Boolean

#End Region
#Region "CanModsBeEnabled"

        ''' <summary>
        ''' CanModsBeInFavourites and CanModsBeHidden both default to this result, so a subclass
        ''' that overrides only this method changes all three answers for the sub-category.
        ''' </summary>
        Public Overridable Function CanModsBeEnabled(SubCategory As SubCategory) As Boolean

            Return (True)

        End Function

#End Region
#Region "CanModsBeInFavourites"

        Public Overridable Function CanModsBeInFavourites(SubCategory As SubCategory) As Boolean

            Return (CanModsBeEnabled(SubCategory))

        End Function

#End Region
#Region "CanModsBeHidden"

        Public Overridable Function CanModsBeHidden(SubCategory As SubCategory) As Boolean

            Return (CanModsBeEnabled(SubCategory))

        End Function

#End Region
#Region "IsAffectedByFavourites"

        ''' <summary>
        ''' Default False; overridden to True by the categories whose membership reads
        ''' ModTag.Favourite.
        ''' </summary>
        Public Overridable Function IsAffectedByFavourites() As Boolean

            Return (False)

        End Function

#End Region
#Region "IsAffectedByEnabled"

        ''' <summary>
        ''' Default False; overridden to True by the categories whose membership reads
        ''' ModTag.Enabled.
        ''' </summary>
        Public Overridable Function IsAffectedByEnabled() As Boolean

            Return (False)

        End Function

#End Region

#Region "SubCategory"

        ''' <summary>
        ''' A group within a category. Name is the key that subclasses compare against mod data
        ''' (category names, authors, hack or mod names), and Title is the display text that
        ''' ToString returns.
        ''' </summary>
        Public Class SubCategory

#Region "Values"

            Public Name, Title As String

#End Region
#Region "ToString"

            Public Overrides Function ToString() As String

                Return (Title)

            End Function

#End Region
#Region "Constructor"

            Public Sub New(Name As String, Title As String)

                Me.Name = Name
                Me.Title = Title

            End Sub

#End Region

        End Class

#End Region

#Region "Values"

        ''' <summary>
        ''' Set from the constructor's HasCategory argument; True only for the grouping categories
        ''' that build sub-category lists.
        ''' </summary>
        Public HasSubCategory As Boolean

        ''' <summary>
        ''' Hard-coded sub-categories come from subclass constructors and survive
        ''' ClearNamedSubCategories, while named ones come from AddNamedSubCategory. The two name
        ''' lists are keys for case-insensitive duplicate checks: one reserves hard-coded names
        ''' added with Named True, and the other tracks names already added.
        ''' </summary>
        Private HardCodedSubCategories As New List(Of SubCategory)
        Private NamedSubCategories As New List(Of SubCategory)
        Private NamedHardCodedSubCategoryNames As New List(Of String)
        Private NamedSubCategoryNames As New List(Of String)

        Public Page As ModsPage

#End Region
#Region "IsSubCategoryHardCoded"

        ''' <summary>
        ''' Compares by reference, because SubCategory does not override Equals, so a SubCategory
        ''' with the same Name built elsewhere does not count as hard-coded.
        ''' </summary>
        Public Function IsSubCategoryHardCoded(SubCategory As SubCategory) As Boolean

            Return (HardCodedSubCategories.Contains(SubCategory))

        End Function

#End Region
#Region "ClearNamedSubCategories"

        ''' <summary>
        ''' Empties only the named entries and their key list. Hard-coded entries and reserved names
        ''' remain, so a following AddNamedSubCategories call rebuilds the named part without
        ''' duplicating the fixed entries.
        ''' </summary>
        Public Sub ClearNamedSubCategories()

            NamedSubCategories.Clear()
            NamedSubCategoryNames.Clear()

        End Sub

#End Region
#Region "ToString"

        Public Overrides Function ToString() As String

            Return (Title)

        End Function

#End Region
#Region "Constructor"

        Public Sub New(Name As String, Title As String, HasCategory As Boolean, Page As ModsPage)

            Me.Name = Name
            Me.Title = Title
            Me.HasSubCategory = HasCategory
            Me.Page = Page

        End Sub

#End Region
#Region "AddNamedSubCategory"

        ''' <summary>
        ''' Skips a name that matches, ignoring case, a reserved hard-coded name or an earlier named
        ''' one, so the first Title seen for a name wins. For example, adding "Racing" and then
        ''' "racing" keeps one entry with the first title. Adding "miscellaneous" to the category
        ''' filter does nothing, because its hard-coded Miscellaneous entry reserved that name.
        ''' </summary>
        Public Sub AddNamedSubCategory(Name As String, Title As String)

            If (NamedHardCodedSubCategoryNames.Contains(Name, StringComparer.OrdinalIgnoreCase)) OrElse (NamedSubCategoryNames.Contains(Name, StringComparer.OrdinalIgnoreCase)) Then Return

            NamedSubCategories.Add(New SubCategory(Name, Title))
            NamedSubCategoryNames.Add(Name)

        End Sub

        ''' <summary>
        ''' Uses the name as its own title.
        ''' </summary>
        Public Sub AddNamedSubCategory(Name As String)

            AddNamedSubCategory(Name, Name)

        End Sub

#End Region
#Region "AddHardCodedSubCategory"

        ''' <summary>
        ''' Named True also reserves the name, so AddNamedSubCategory will not add a second entry
        ''' with it. Named False leaves the name free, so a named entry with the same text can sit
        ''' beside the hard-coded one. Subclasses keep the returned object and match it by reference
        ''' in IsModInSubCategory.
        ''' </summary>
        Protected Function AddHardCodedSubCategory(Name As String, Title As String, Named As Boolean) As SubCategory

            Dim SubCategory As New SubCategory(Name, Title)
            HardCodedSubCategories.Add(SubCategory)
            If (Named) Then NamedHardCodedSubCategoryNames.Add(Name)
            Return (SubCategory)

        End Function

#End Region
#Region "AddNamedSubCategories"

        ''' <summary>
        ''' The default adds nothing; grouping subclasses override it to gather names from the
        ''' loaded mods.
        ''' </summary>
        Public Overridable Sub AddNamedSubCategories(Launcher As Launcher)

        End Sub

#End Region
#Region "GetSubCategoryAt"

        ''' <summary>
        ''' Indexes hard-coded entries first, then named ones. With 1 hard-coded and 3 named
        ''' entries, index 0 gives the hard-coded entry and index 2 gives NamedSubCategories(1). An
        ''' index below 0, or at or above GetSubCategoryCount, makes the List indexer throw
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Function GetSubCategoryAt(Index As Integer) As SubCategory

            If (Index < HardCodedSubCategories.Count) Then Return (HardCodedSubCategories(Index))
            Return (NamedSubCategories(Index - HardCodedSubCategories.Count))

        End Function

#End Region
#Region "GetSubCategoryCount"

        Public Function GetSubCategoryCount() As Integer

            Return (HardCodedSubCategories.Count + NamedSubCategories.Count)

        End Function

#End Region

#Region "CanBeCompilable"

        Public Overridable Function CanBeCompilable() As Boolean

            If (Me.AreHacks()) Then Return (False)
            Return (True)

        End Function

#End Region
#Region "CanHaveNewestFile"

        Public Overridable Function CanHaveNewestFile() As Boolean

            If (Me.AreHacks()) Then Return (False)
            Return (True)

        End Function

#End Region
#Region "CanBeDecompilable"

        Public Overridable Function CanBeDecompilable() As Boolean

            If (Me.AreHacks()) Then Return (False)
            Return (True)

        End Function

#End Region
#Region "AreNonModHacks"

        Public Overridable Function AreNonModHacks() As Boolean

            Return (False)

        End Function

#End Region
#Region "AreHacks"

        ''' <summary>
        ''' Defaults to AreNonModHacks, so a category that reports non-mod hacks also reports hacks.
        ''' HacksCategory and DescriptionlessHacksCategory report hacks without reporting non-mod
        ''' hacks.
        ''' </summary>
        Public Overridable Function AreHacks() As Boolean

            Return (Me.AreNonModHacks)

        End Function

#End Region
#Region "HaveIcons"

        ''' <summary>
        ''' Needs both a page with Mods and a category that does not report non-mod hacks. For
        ''' NonModsCategory this is always False; for HacksCategory it follows the page, because
        ''' only AreHacks is overridden there.
        ''' </summary>
        Public Overridable Function HaveIcons() As Boolean

            If Not (Me.Page.HaveIcons) Then Return (False)
            Return (Not (Me.AreNonModHacks))

        End Function

#End Region
#Region "CanBeSortedByEnabled"

        ''' <summary>
        ''' Default True; overridden to False where every member shares one Enabled value, which
        ''' leaves nothing to sort by.
        ''' </summary>
        Public Overridable Function CanBeSortedByEnabled() As Boolean

            Return (True)

        End Function

#End Region

    End Class

#End Region
#Region "ModCategory"

    ''' <summary>
    ''' Base for categories that hold only entries with the Mod flag set and Framework clear, taken
    ''' from those that IsModOnPage admits. It does not read ModTag, so hidden mods pass here.
    ''' </summary>
    Public MustInherit Class ModCategory
        Inherits Category

#Region "IsAffectedByHidden"

        Public Overrides Function IsAffectedByHidden() As Boolean

            Return (True)

        End Function

#End Region
#Region "Constructor"

        Public Sub New(Name As String, Title As String, HasCategory As Boolean, Page As ModsPage)

            MyBase.New(Name, Title, HasCategory, Page)

        End Sub

#End Region
#Region "IsModInSubCategory"

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], SubCategory As Category.SubCategory) As Boolean

            If Not (Me.Page.IsModOnPage([Mod])) Then Return (False)
            ' Frameworks are excluded even when Mod is set; NonModsCategory and FrameworksCategory
            ' cover the entries left out here.
            Return ((Not ([Mod].Framework)) AndAlso ([Mod].Mod))

        End Function

#End Region

    End Class

#End Region
#Region "NonHiddenModCategory"

    ''' <summary>
    ''' Adds a Hidden check after the ModCategory tests, so its subclasses drop mods whose ModTag
    ''' has Hidden set. HiddenCategory inherits ModCategory instead, so that it can list exactly
    ''' those mods.
    ''' </summary>
    Public MustInherit Class NonHiddenModCategory
        Inherits ModCategory

#Region "IsAffectedByHidden"

        Public Overrides Function IsAffectedByHidden() As Boolean

            Return (True)

        End Function

#End Region
#Region "Constructor"

        Public Sub New(Name As String, Title As String, HasCategory As Boolean, Page As ModsPage)

            MyBase.New(Name, Title, HasCategory, Page)

        End Sub

#End Region
#Region "IsModInSubCategory"

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], SubCategory As Category.SubCategory) As Boolean

            If Not (MyBase.IsModInSubCategory([Mod], SubCategory)) Then Return (False)
            ' Reached only after the base tests pass, so the Tag cast is not evaluated for mods
            ' that fail them.
            Return (Not (DirectCast([Mod].Tag, ModTag).Hidden))

        End Function

#End Region

    End Class

#End Region

#Region "All Mods"

    ''' <summary>
    ''' Takes its title from the page's AllModsTitle, which is read once when the page builds its
    ''' categories, and adds no test beyond the non-hidden mod checks.
    ''' </summary>
    Public Class AllModsCategory
        Inherits NonHiddenModCategory

        Public Sub New(Title As String, Page As ModsPage)

            MyBase.New("All", Title, False, Page)

        End Sub

    End Class

#End Region
#Region "Main Mods"

    ''' <summary>
    ''' Together with NonMainCategory this splits the non-hidden mods by the Main flag, so each such
    ''' mod falls in exactly one of the two.
    ''' </summary>
    Public Class MainModsCategory
        Inherits NonHiddenModCategory

        Public Sub New(Page As ModsPage)

            MyBase.New("Main", LanguageLocalisation.Apply("Main Mods"), False, Page)

        End Sub

#Region "IsModInSubCategory"

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As SubCategory) As Boolean

            If Not (MyBase.IsModInSubCategory([Mod], Category)) Then Return (False)
            Return ([Mod].Main)

        End Function

#End Region

    End Class

#End Region
#Region "Non-main"

    Public Class NonMainCategory
        Inherits NonHiddenModCategory

        Public Sub New(Page As ModsPage)

            MyBase.New("Non-main", LanguageLocalisation.Apply("Non-main Mods"), False, Page)

        End Sub

#Region "IsModInSubCategory"

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As SubCategory) As Boolean

            If Not (MyBase.IsModInSubCategory([Mod], Category)) Then Return (False)
            Return (Not ([Mod].Main))

        End Function

#End Region

    End Class

#End Region
#Region "Hacks"

    Public Class HacksCategory
        Inherits NonHiddenModCategory

        Public Sub New(Page As ModsPage)

            MyBase.New("Hacks", LanguageLocalisation.Apply("Hacks"), False, Page)

        End Sub

#Region "IsModInSubCategory"

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As SubCategory) As Boolean

            If Not (MyBase.IsModInSubCategory([Mod], Category)) Then Return (False)
            Return ([Mod].Hack IsNot Nothing)

        End Function

#End Region
#Region "AreHacks"

        Public Overrides Function AreHacks() As Boolean

            Return (True)

        End Function

#End Region

    End Class

#End Region
#Region "Non-mods"

    ''' <summary>
    ''' Inherits Category directly, since ModCategory leaves these entries out.
    ''' </summary>
    Public Class NonModsCategory
        Inherits Category

#Region "IsAffectedByHidden"

        Public Overrides Function IsAffectedByHidden() As Boolean

            Return (True)

        End Function

#End Region
#Region "Constructor"

        Public Sub New(Page As ModsPage)

            MyBase.New("Non-mods", LanguageLocalisation.Apply("Non-mods"), False, Page)

        End Sub

#End Region
#Region "IsModInSubCategory"

        ''' <summary>
        ''' Repeats the page and Hidden checks itself because it bypasses ModCategory. It takes
        ''' entries with the Mod flag clear, whatever their Framework flag.
        ''' </summary>
        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As Category.SubCategory) As Boolean

            If Not (Me.Page.IsModOnPage([Mod])) Then Return (False)
            Return (Not ([Mod].Mod)) AndAlso (Not (DirectCast([Mod].Tag, ModTag).Hidden))

        End Function

#End Region
#Region "AreNonModHacks"

        ''' <summary>
        ''' Reporting non-mod hacks also makes AreHacks True through the base default, and makes
        ''' HaveIcons False.
        ''' </summary>
        Public Overrides Function AreNonModHacks() As Boolean

            Return (True)

        End Function

#End Region

    End Class

#End Region
#Region "Frameworks"

    ''' <summary>
    ''' Inherits Category directly, since ModCategory leaves these entries out.
    ''' </summary>
    Public Class FrameworksCategory
        Inherits Category

#Region "IsAffectedByHidden"

        Public Overrides Function IsAffectedByHidden() As Boolean

            Return (True)

        End Function

#End Region
#Region "Constructor"

        Public Sub New(Page As ModsPage)

            MyBase.New("Frameworks", LanguageLocalisation.Apply("Frameworks"), False, Page)

        End Sub

#End Region
#Region "IsModInSubCategory"

        ''' <summary>
        ''' Takes framework entries whatever their Mod flag, and applies the page and Hidden checks
        ''' directly.
        ''' </summary>
        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As Category.SubCategory) As Boolean

            If Not (Me.Page.IsModOnPage([Mod])) Then Return (False)
            Return ([Mod].Framework) AndAlso (Not (DirectCast([Mod].Tag, ModTag).Hidden))

        End Function

#End Region

    End Class

#End Region
#Region "Enabled"

    ''' <summary>
    ''' Lists every page entry whose ModTag has Enabled set, hidden or not, because its test never
    ''' reads Hidden; IsAffectedByHidden returns False to match.
    ''' </summary>
    Public Class EnabledCategory
        Inherits Category

#Region "IsAffectedByHidden"

        Public Overrides Function IsAffectedByHidden() As Boolean

            Return (False)

        End Function

#End Region
#Region "IsAffectedByEnabled"

        Public Overrides Function IsAffectedByEnabled() As Boolean

            Return (True)

        End Function

#End Region
#Region "Constructor"

        Public Sub New(Page As ModsPage)

            MyBase.New("Enabled", LanguageLocalisation.Apply("Enabled"), False, Page)

        End Sub

#End Region
#Region "IsModInSubCategory"

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As Category.SubCategory) As Boolean

            If Not (Me.Page.IsModOnPage([Mod])) Then Return (False)
            Return (DirectCast([Mod].Tag, ModTag).Enabled)

        End Function

#End Region
#Region "CanBeSortedByEnabled"

        Public Overrides Function CanBeSortedByEnabled() As Boolean

            Return (False)

        End Function

#End Region

    End Class

#End Region
#Region "Favourites"

    ''' <summary>
    ''' Lists page entries whose ModTag has Favourite set, including hidden ones, frameworks and
    ''' non-mod entries, because it goes straight to IsModOnPage.
    ''' </summary>
    Public Class FavouritesCategory
        Inherits Category

#Region "IsAffectedByFavourites"

        Public Overrides Function IsAffectedByFavourites() As Boolean

            Return (True)

        End Function

#End Region
#Region "Constructor"

        Public Sub New(Page As ModsPage)

            MyBase.New("Favourites", LanguageLocalisation.Apply("Favourites"), False, Page)

        End Sub

#End Region
#Region "IsModInSubCategory"

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As SubCategory) As Boolean

            If Not (Me.Page.IsModOnPage([Mod])) Then Return (False)
            Return (DirectCast([Mod].Tag, ModTag).Favourite)

        End Function

#End Region
#Region "IsAffectedByHidden"

        Public Overrides Function IsAffectedByHidden() As Boolean

            Return (False)

        End Function

#End Region

    End Class

#End Region
#Region "EnabledNonFavourites"

    ''' <summary>
    ''' Members are page entries with Enabled set and Favourite clear, and
    ''' NonEnabledFavouritesCategory takes the opposite pairing. A mod that is both enabled and a
    ''' favourite therefore appears in neither. Both classes report dependence on Enabled and
    ''' Favourite, and neither on Hidden.
    ''' </summary>
    Public Class EnabledNonFavouritesCategory
        Inherits Category

#Region "IsAffectedByEnabled"

        Public Overrides Function IsAffectedByEnabled() As Boolean

            Return (True)

        End Function

#End Region
#Region "IsAffectedByFavourites"

        Public Overrides Function IsAffectedByFavourites() As Boolean

            Return (True)

        End Function

#End Region
#Region "Constructor"

        Public Sub New(Page As ModsPage)

            MyBase.New("Enabled Non-favourites", LanguageLocalisation.Apply("Enabled Non-favourites"), False, Page)

        End Sub

#End Region
#Region "IsModInSubCategory"

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As Category.SubCategory) As Boolean

            If Not (Me.Page.IsModOnPage([Mod])) Then Return (False)

            With DirectCast([Mod].Tag, ModTag)

                Return (.Enabled) AndAlso (Not (.Favourite))

            End With

        End Function

#End Region
#Region "IsAffectedByHidden"

        Public Overrides Function IsAffectedByHidden() As Boolean

            Return (False)

        End Function

#End Region
#Region "CanBeSortedByEnabled"

        Public Overrides Function CanBeSortedByEnabled() As Boolean

            Return (False)

        End Function

#End Region

    End Class

#End Region
#Region "NonEnabledFavourites"

    Public Class NonEnabledFavouritesCategory
        Inherits Category

#Region "IsAffectedByEnabled"

        Public Overrides Function IsAffectedByEnabled() As Boolean

            Return (True)

        End Function

#End Region
#Region "IsAffectedByFavourites"

        Public Overrides Function IsAffectedByFavourites() As Boolean

            Return (True)

        End Function

#End Region
#Region "Constructor"

        Public Sub New(Page As ModsPage)

            MyBase.New("Non-enabled Favourites", LanguageLocalisation.Apply("Non-enabled Favourites"), False, Page)

        End Sub

#End Region
#Region "IsModInSubCategory"

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As Category.SubCategory) As Boolean

            If Not (Me.Page.IsModOnPage([Mod])) Then Return (False)

            With DirectCast([Mod].Tag, ModTag)

                Return (Not (.Enabled)) AndAlso (.Favourite)

            End With

        End Function

#End Region
#Region "IsAffectedByHidden"

        Public Overrides Function IsAffectedByHidden() As Boolean

            Return (False)

        End Function

#End Region
#Region "CanBeSortedByEnabled"

        Public Overrides Function CanBeSortedByEnabled() As Boolean

            Return (False)

        End Function

#End Region

    End Class

#End Region
#Region "Defaults"

    Public Class DefaultsCategory
        Inherits NonHiddenModCategory

        Public Sub New(Page As ModsPage)

            MyBase.New("Defaults", LanguageLocalisation.Apply("Defaults"), False, Page)

        End Sub

#Region "IsModInSubCategory"

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As SubCategory) As Boolean

            If Not (MyBase.IsModInSubCategory([Mod], Category)) Then Return (False)
            Return ([Mod].Default)

        End Function

#End Region

    End Class

#End Region

#Region "Category"

    ''' <summary>
    ''' Groups non-hidden mods by the category names they list. The hard-coded Miscellaneous entry
    ''' is created with Named True, which reserves that name.
    ''' </summary>
    Public Class CategoryCategory
        Inherits NonHiddenModCategory

        Private MiscellaneousSubCategory As SubCategory

        Public Sub New(Page As ModsPage)

            MyBase.New("Category", LanguageLocalisation.Apply("Category"), True, Page)

            MiscellaneousSubCategory = AddHardCodedSubCategory("Miscellaneous", LanguageLocalisation.Apply("Miscellaneous"), True)

        End Sub

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As SubCategory) As Boolean

            If Not (MyBase.IsModInSubCategory([Mod], Category)) Then Return (False)

            ' Miscellaneous also catches mods that list no category at all. For example, a mod
            ' whose Categories list is empty matches Miscellaneous only, and a mod listing
            ' "miscellaneous" matches it through the case-insensitive compare.
            If (Category Is MiscellaneousSubCategory) Then

                If ([Mod].Categories.Count < 1) Then Return (True)

                Return ([Mod].Categories.Contains("Miscellaneous", StringComparer.OrdinalIgnoreCase))

            Else

                Return ([Mod].Categories.Contains(Category.Name, StringComparer.OrdinalIgnoreCase))

            End If

        End Function

        ''' <summary>
        ''' Collects category names from loaded mods that pass the page test and the Framework and
        ''' Mod test of ModCategory.IsModInSubCategory. Hidden is not checked here, so names from
        ''' hidden mods are listed too.
        ''' </summary>
        Public Overrides Sub AddNamedSubCategories(Launcher As Launcher)

            For Each Mod1 In Launcher.LoadedMods

                If Not (Me.Page.IsModOnPage(Mod1.Value)) Then Continue For
                If (Mod1.Value.Framework) OrElse Not (Mod1.Value.Mod) Then Continue For

                For Each Category1 In Mod1.Value.Categories

                    AddNamedSubCategory(Category1)

                Next

            Next

        End Sub

    End Class

#End Region
#Region "Author"

    ''' <summary>
    ''' The Anonymous entry reserves its name. It matches mods with no authors and mods whose
    ''' HasAuthor accepts "Anonymous".
    ''' </summary>
    Public Class AuthorCategory
        Inherits NonHiddenModCategory

        Private AnonymousSubCategory As SubCategory

        Public Sub New(Page As ModsPage)

            MyBase.New("Author", LanguageLocalisation.Apply("Author"), True, Page)

            AnonymousSubCategory = AddHardCodedSubCategory("Anonymous", LanguageLocalisation.Apply("Anonymous"), True)

        End Sub

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As SubCategory) As Boolean

            If Not (MyBase.IsModInSubCategory([Mod], Category)) Then Return (False)

            If (Category Is AnonymousSubCategory) Then

                If ([Mod].Authors.Count < 1) Then Return (True)

                Return ([Mod].HasAuthor("Anonymous"))

            Else

                Return ([Mod].HasAuthor(Category.Name))

            End If

        End Function

        ''' <summary>
        ''' Adds every author of each page mod by Name with its Title. Unlike the category filter,
        ''' it does not skip frameworks or non-mod entries, and duplicate names keep the first
        ''' Title.
        ''' </summary>
        Public Overrides Sub AddNamedSubCategories(Launcher As Launcher)

            For Each Mod1 In Launcher.LoadedMods

                If Not (Me.Page.IsModOnPage(Mod1.Value)) Then Continue For

                For Each Author1 In Mod1.Value.Authors

                    AddNamedSubCategory(Author1.Name, Author1.Title)

                Next

            Next

        End Sub

    End Class

#End Region

#Region "Sole Author"

    ''' <summary>
    ''' Matches mods with exactly one author, comparing the name with the sub-category name while
    ''' ignoring case, under the invariant culture.
    ''' </summary>
    Public Class SoleAuthorCategory
        Inherits NonHiddenModCategory

        Private AnonymousSubCategory As SubCategory

        Public Sub New(Page As ModsPage)

            MyBase.New("Sole Author", LanguageLocalisation.Apply("Sole Author"), True, Page)

            AnonymousSubCategory = AddHardCodedSubCategory("Anonymous", LanguageLocalisation.Apply("Anonymous"), True)

        End Sub

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As SubCategory) As Boolean

            If Not (MyBase.IsModInSubCategory([Mod], Category)) Then Return (False)

            ' A mod with no authors matches only Anonymous, and any author count other than one
            ' fails every entry. A mod with two authors is therefore in none of them, not even its
            ' own authors' entries. A single author named "anonymous" also matches Anonymous,
            ' because the final compare ignores case.
            If (Category Is AnonymousSubCategory) AndAlso ([Mod].Authors.Count < 1) Then Return (True)
            If ([Mod].Authors.Count <> 1) Then Return (False)

            Return (String.Compare([Mod].Authors(0).Name, Category.Name, True, CultureInfo.InvariantCulture) = 0)

        End Function

        ''' <summary>
        ''' Only mods with exactly one author contribute, which keeps this in line with the test
        ''' above.
        ''' </summary>
        Public Overrides Sub AddNamedSubCategories(Launcher As Launcher)

            For Each Mod1 In Launcher.LoadedMods

                If Not (Me.Page.IsModOnPage(Mod1.Value)) Then Continue For
                If (Mod1.Value.Authors.Count <> 1) Then Continue For

                AddNamedSubCategory(Mod1.Value.Authors(0).Name, Mod1.Value.Authors(0).Title)

            Next

        End Sub

    End Class

#End Region

#Region "Required Hack"

    ''' <summary>
    ''' Groups non-hidden mods by required hack. The None entry is created with Named False, so it
    ''' does not reserve the name "None".
    ''' </summary>
    Public Class RequiredHackCategory
        Inherits NonHiddenModCategory

        Private NoneSubCategory As SubCategory

        Public Sub New(Page As ModsPage)

            MyBase.New("Required Hack", LanguageLocalisation.Apply("Required Hack"), True, Page)

            ' Builds the None title from the "None/{0}" pattern filled with the "Hack Support"
            ' text, after registering a fallback for that pattern on a local context.
            Dim Context As New LanguageLocalisation.Context()
            Context.AddFallback("None/{0}", "None/Hack Support")
            NoneSubCategory = AddHardCodedSubCategory("None", Context.ApplyFormat("None/{0}", New LanguageLocalisation.DelayedApply("Hack Support")), False)

        End Sub

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As SubCategory) As Boolean

            If Not (MyBase.IsModInSubCategory([Mod], Category)) Then Return (False)
            ' None needs both the required and the optional hack name lists to be empty, so a mod
            ' with only optional hacks is not counted under None.
            If (Category Is NoneSubCategory) Then
                Return ([Mod].RequiredHackNames.Count < 1) AndAlso ([Mod].OptionalHackNames.Count < 1)
            Else
                Return ([Mod].RequiresHack(Category.Name))
            End If

        End Function

        ''' <summary>
        ''' Entries are keyed by each required hack's InternalName, the same key that
        ''' IsModInSubCategory passes to RequiresHack.
        ''' </summary>
        Public Overrides Sub AddNamedSubCategories(Launcher As Launcher)

            For Each Mod1 In Launcher.LoadedMods

                If Not (Me.Page.IsModOnPage(Mod1.Value)) Then Continue For

                For Each Hack1 In Mod1.Value.RequiredHacks

                    AddNamedSubCategory(Hack1.InternalName, Hack1.Title)

                Next

            Next

        End Sub

    End Class

#End Region
#Region "Required Mod"

    ''' <summary>
    ''' None matches mods with an empty RequiredMods list. Other entries are keyed by the required
    ''' mod name and titled through Util.GetRequiredModDisplayName.
    ''' </summary>
    Public Class RequiredModCategory
        Inherits NonHiddenModCategory

        Private NoneSubCategory As SubCategory

        Public Sub New(Page As ModsPage)

            MyBase.New("Required Mod", LanguageLocalisation.Apply("Required Mod"), True, Page)

            NoneSubCategory = AddHardCodedSubCategory("None", LanguageLocalisation.Apply("None"), False)

        End Sub

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As SubCategory) As Boolean

            If Not (MyBase.IsModInSubCategory([Mod], Category)) Then Return (False)
            If (Category Is NoneSubCategory) Then
                Return ([Mod].RequiredMods.Count < 1)
            Else
                Return ([Mod].RequiredMods.Contains(Category.Name))
            End If

        End Function

        Public Overrides Sub AddNamedSubCategories(Launcher As Launcher)

            For Each Mod1 In Launcher.LoadedMods

                If Not (Me.Page.IsModOnPage(Mod1.Value)) Then Continue For

                For Each RequiredMod1 In Mod1.Value.RequiredMods

                    AddNamedSubCategory(RequiredMod1, Util.GetRequiredModDisplayName(Launcher, RequiredMod1))

                Next

            Next

        End Sub

    End Class

#End Region
#Region "Required Framework"

    Partial Public Class RequiredFrameworkCategory
        Inherits NonHiddenModCategory

        ''' <summary>
        ''' Same pattern as the required mod filter, applied to the RequiredFrameworks list.
        ''' </summary>
        Private NoneSubCategory As SubCategory

        Public Sub New(Page As ModsPage)

            MyBase.New("Required Framework", LanguageLocalisation.Apply("Required Framework"), True, Page)

            NoneSubCategory = AddHardCodedSubCategory("None", LanguageLocalisation.Apply("None"), False)

        End Sub

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As SubCategory) As Boolean

            If Not (MyBase.IsModInSubCategory([Mod], Category)) Then Return (False)
            If (Category Is NoneSubCategory) Then
                Return ([Mod].RequiredFrameworks.Count < 1)
            Else
                Return ([Mod].RequiredFrameworks.Contains(Category.Name))
            End If

        End Function

        Public Overrides Sub AddNamedSubCategories(Launcher As Launcher)

            For Each Mod1 In Launcher.LoadedMods

                If Not (Me.Page.IsModOnPage(Mod1.Value)) Then Continue For

                For Each RequiredFramework1 In Mod1.Value.RequiredFrameworks

                    AddNamedSubCategory(RequiredFramework1, Util.GetRequiredModDisplayName(Launcher, RequiredFramework1))

                Next

            Next

        End Sub

    End Class

#End Region
#Region "Compiled"

    Public Class CompiledCategory
        Inherits NonHiddenModCategory

        Public Sub New(Page As ModsPage)

            MyBase.New("Compiled", LanguageLocalisation.Apply("Compiled"), False, Page)

        End Sub

#Region "IsModInSubCategory"

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As SubCategory) As Boolean

            If Not (MyBase.IsModInSubCategory([Mod], Category)) Then Return (False)
            Return ([Mod].Compiled)

        End Function

#End Region

    End Class

#End Region
#Region "Configurable"

    Public Class ConfigurableCategory
        Inherits NonHiddenModCategory

        Public Sub New(Page As ModsPage)

            MyBase.New("Configurable", LanguageLocalisation.Apply("Configurable"), False, Page)

        End Sub

#Region "IsModInSubCategory"

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As SubCategory) As Boolean

            If Not (MyBase.IsModInSubCategory([Mod], Category)) Then Return (False)
            Return ([Mod].Configurable)

        End Function

#End Region

    End Class

#End Region
#Region "Descriptionless Hacks"

    ''' <summary>
    ''' Non-hidden entries that have a Hack object and a Description of Nothing; an empty but
    ''' non-Nothing description does not count. The page adds this filter only when Testing is set,
    ''' and AreHacks returns True for it.
    ''' </summary>
    Public Class DescriptionlessHacksCategory
        Inherits NonHiddenModCategory

        Public Sub New(Page As ModsPage)

            MyBase.New("Descriptionless Hacks", LanguageLocalisation.Apply("Descriptionless Hacks"), False, Page)

        End Sub

#Region "IsModInSubCategory"

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As SubCategory) As Boolean

            If Not (MyBase.IsModInSubCategory([Mod], Category)) Then Return (False)
            Return (([Mod].Hack IsNot Nothing) AndAlso ([Mod].Description Is Nothing))

        End Function

#End Region
#Region "AreHacks"

        Public Overrides Function AreHacks() As Boolean

            Return (True)

        End Function

#End Region

    End Class

#End Region
#Region "Hidden"

    ''' <summary>
    ''' Inherits ModCategory rather than NonHiddenModCategory so that hidden mods reach the final
    ''' test. It keeps the page, Framework and Mod checks, and its IsAffectedByHidden is True
    ''' through ModCategory.
    ''' </summary>
    Public Class HiddenCategory
        Inherits ModCategory

        Public Sub New(Page As ModsPage)

            MyBase.New("Hidden", LanguageLocalisation.Apply("Hidden"), False, Page)

        End Sub

#Region "IsModInSubCategory"

        Public Overrides Function IsModInSubCategory([Mod] As [Mod], Category As SubCategory) As Boolean

            If Not (MyBase.IsModInSubCategory([Mod], Category)) Then Return (False)
            Return (DirectCast([Mod].Tag, ModTag).Hidden)

        End Function

#End Region

    End Class

#End Region

End Class
End Namespace
