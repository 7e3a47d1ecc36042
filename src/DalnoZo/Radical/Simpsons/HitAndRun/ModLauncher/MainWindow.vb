' Hosts a mod launcher form. A Launcher is built from this form's callbacks, so it can ask whether
' a mod is enabled, report each mod it creates and read mod settings. Mod pages appear as tabs in
' TabControl2: the first page reuses TabPage5 and later pages get new tabs. List columns are
' sorted by the sorter at the clicked column's index. Win32 imports read display modes into
' DEVMODE, send list view and edit messages, and probe ntdll for a Wine version export.
Imports DalnoZo.Radical.Simpsons.HitAndRun.ModLauncherSupport
Imports System.ComponentModel
Imports Microsoft.Win32
Imports IWshRuntimeLibrary
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Threading
Imports System.IO.Compression
Imports System.Runtime.InteropServices

Namespace DalnoZo.Radical.Simpsons.HitAndRun.ModLauncher
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MainWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DEVMODE is passed ByRef so the function fills it in, and Win32 expects dmSize to hold the
    ''' structure size before the call. With no CharSet given, the import defaults to Ansi and binds
    ''' to EnumDisplaySettingsA, which matches the ANSI ByValTStr fields of DEVMODE.
    ''' </summary>
    <DllImport("user32", EntryPoint:="EnumDisplaySettings")> Private Shared Function EnumDisplaySettings( _
        ByVal deviceName As String, ByVal modeNum As Integer, ByRef devMode As DEVMODE) As Boolean
    End Function

    ''' <summary>
    ''' Runs as a field initializer, so it is created before the constructor body calls
    ''' InitializeComponent and no designer control exists yet. Each of the six GetModSetting
    ''' arguments binds to whichever GetModSetting overload fits that parameter's delegate type. The
    ''' ninth argument is left as Nothing.
    ''' </summary>
    Public Launcher As New Launcher(
        AddressOf IsModEnabledCallback, AddressOf OnModCreatedCallback,
        AddressOf GetModSetting, AddressOf GetModSetting, AddressOf GetModSetting, AddressOf GetModSetting, AddressOf GetModSetting, AddressOf GetModSetting,
        Nothing, AddressOf Settings.OnHackCreatedCallback
    )

    Private Categories As New List(Of Category)
    Private AllPage As ModsPage
    Private DeveloperPage As ModsPage
    Private UnreleasedPage As ModsPage
    ''' <summary>
    ''' Holds pages in the order AddPage received them, and AddPage uses its count as the tab index
    ''' for the next page.
    ''' </summary>
    Private Pages As New List(Of Page)
    ''' <summary>
    ''' The order must match the list columns Title, Version, Modified Date, because ColumnClick
    ''' indexes this array by the column.
    ''' </summary>
    Private ItemSorters As LauncherWindow.ItemSorter() = {
        New LauncherWindow.TitleItemSorter, New LauncherWindow.VersionItemSorter, New LauncherWindow.ModifiedDateItemSorter
    }
    Private UpdateChecker As UpdateChecker
    Private UpdateLock5 As New UpdateLock(0)
    Private Resolutions As New List(Of Resolution)
    Private Const ENUM_CURRENT_SETTINGS As Integer = -1
    Private Const ENUM_REGISTRY_SETTINGS As Integer = -2
    ''' <summary>
    ''' This overload sends LVM_SETBKIMAGEW. The structure is passed ByRef so its marshalled copy,
    ''' including the Unicode pszImage, reaches the list view.
    ''' </summary>
    <DllImport("user32", EntryPoint:="SendMessage")> Private Shared Function SendMessage( _
    ByVal [Handle] As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, _
    ByRef lParam As LVBKIMAGE) As IntPtr
    End Function
    ''' <summary>
    ''' The string overload marshals lParam as a wide string, which suits messages such as
    ''' EM_SETCUEBANNER whose lParam points to Unicode text.
    ''' </summary>
    <DllImport("user32.dll", charset:=CharSet.Auto)>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Int32, ByVal wParam As Int32, <MarshalAs(UnmanagedType.LPWStr)> ByVal lParam As String) As Boolean
    End Function
    Private Const LVM_FIRST = &H1000
    ''' <summary>
    ''' LVM_FIRST + 138 gives 0x108A, the wide-character form of the message, which agrees with the
    ''' LPWStr pszImage field.
    ''' </summary>
    Private Const LVM_SETBKIMAGEW As Int32 = LVM_FIRST + 138
    ''' <summary>
    ''' These flag bits are meant to be combined with Or in LVBKIMAGE.ulFlags. They ask for a
    ''' watermark image that is alpha-blended with the list background.
    ''' </summary>
    Private Const LVBKIF_TYPE_WATERMARK As Int32 = &H10000000
    Private Const LVBKIF_FLAG_ALPHABLEND As Int32 = &H20000000
    ''' <summary>
    ''' With a Boolean wParam, this overload fits WM_SETREDRAW, where False stops a window from
    ''' redrawing and True lets it redraw again.
    ''' </summary>
    <DllImport("user32.dll")>
    Private Shared Function SendMessage(
    ByVal hWnd As IntPtr, ByVal Msg As Int32, ByVal wParam As Boolean, ByVal lParam As IntPtr) As Int32
    End Function
    Private CheckingForUpdatesSemaphore As Semaphore
    Private Const EM_SETCUEBANNER As Int32 = &H1501
    Private LoadOnMainThread As Boolean
    Private AllowPartialLoad As Boolean
    Private NoLoadHide As Boolean
    Private NoModsLabel As Boolean
    Private Watermark As Boolean
    Private NoCheckModChanges As Boolean
    Private NoCloseLauncherTickBox As Boolean
    Private NoUnreleased As Boolean
    Private WatermarkOpacity As Single = 0.24
    Private UpdateMessage As Boolean = False
    Private UpdateLink As Boolean = True
    Private SaveUnreleased As Boolean = False
    Private CommsOptOutDeauthenticate As Boolean = False
    Private NoUpdateJumpList As Boolean
    Private NoJumpList As Boolean
    Private GameAppId As Boolean
    Private BaseTitle As String
    Private UpdateInfo As UpdateChecker.Info
    Public HasJumpList As Boolean = False
    Private NoCheckForUpdates As Boolean
    Private NoDTComms As Boolean
    Private IgnoreLoadErrors As Boolean

    Private Edition As String = Nothing

    ''' <summary>
    ''' These dictionaries are keyed by the control or item instance, so each one keeps at most one
    ''' saved text.
    ''' </summary>
    Private OldControlTexts As New Dictionary(Of Control, OldControlText)
    Private OldToolStripItemTexts As New Dictionary(Of ToolStripItem, String)
    Private OldColumnTexts As New Dictionary(Of ColumnHeader, String)

    Private SuspendedPaintBackground As Boolean = False
    Private SuspendedTitle As String = Nothing
    Private UpdateLock As New UpdateLock(1)
    Private UpdateLock2 As New UpdateLock(0)
    Private Configuration As String
    Private CompileEnabledAndNotHaveOutputPaths As Boolean

    Private UpdateLock4 As New UpdateLock(0)
    Private NoCompileInternalNameCheck As Boolean = False
    Private NoModEnableWarnings As Boolean = False
    Private UpdateLock3 As New UpdateLock(0)
    Private MouseLook As Boolean
    ''' <summary>
    ''' Starts at -1, which can never be a valid index into Resolutions.
    ''' </summary>
    Private ResolutionIndex As Integer = -1
    Private HasCompilePaths As Boolean
    Private HiddenToolStripMenuItemThreeState As Boolean
    ''' <summary>
    ''' Starts at 1 by 1, meaning no scaling.
    ''' </summary>
    Private Scale2 As New SizeF(1.0, 1.0)
    Private Const WM_SETREDRAW As Integer = 11

    Private HasPages As Boolean = True
    Private DeveloperPageEnabled As Boolean = False
    Private UnreleasedPageEnabled As Boolean = False

    Private SearchVisible As Boolean = False

    Private ConfigurationItems As New List(Of ToolStripItem) ' must be in the order they appear in
    Private ConfigurationsInvalid As Boolean = True

    ''' <summary>
    ''' Nullable, so it stays Nothing until a logging mode is assigned.
    ''' </summary>
    Private LoggingFileMode As LoggingFileModes?
    Private LoggingPath As String
    Private LoggingFileName As String
    Private LoggingPath2 As String

    ''' <summary>
    ''' Field initializers, including Launcher and the lists, have already run when this line
    ''' executes, and InitializeComponent then builds the designer controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' For the first page the title and Tag go onto the existing TabPage5, so no tab is created.
    ''' Each later page gets a new TabPage that copies TabPage5's padding and visual style and is
    ''' inserted at index Pages.Count. For example, the second page goes to index 1 and the third to
    ''' index 2, so page tabs keep the order in which they were added. The Tag lets a tab be mapped
    ''' back to its Page.
    ''' </summary>
    Private Sub AddPage(ByVal Page As Page)
        If Pages.Count < 1 Then
            Me.TabPage5.Text = Page.Title
            Me.TabPage5.Tag = Page
        Else
            Dim TabPage = New TabPage(Page.Title)
            TabPage.Padding = Me.TabPage5.Padding
            TabPage.UseVisualStyleBackColor = TabPage5.UseVisualStyleBackColor
            TabPage.Tag = Page
            Me.TabControl2.TabPages.Insert(Pages.Count, TabPage)
        End If
        ' Adding only after the branch matters, because the Count test and the insert index both
        ' need the count from before this page. Adding first would make the first page create an
        ' extra tab, and every later index would be off by one.
        Pages.Add(Page)
    End Sub

#Region " Designer "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses on methods of this class attach to these controls' events.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents ListView1 As ExplorerThemedListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SavedGamesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScreenshotsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents RichTextBox2 As ThemedRichTextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents HiddenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowInExplorerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FavouriteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CompilableOnlyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LargeIconsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DisableAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReloadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyRequireLineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CrashesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents LauncherSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DecompileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DecompilableOnlyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ShowSavedGamesToolStripMenuItem As ToolStripMenuItem
#End Region

    ''' <summary>
    ''' Shared across all instances. Nothing means the Wine check has not yet been made, and True or
    ''' False caches its result.
    ''' </summary>
    Private Shared IsWine As Boolean? = Nothing
    ''' <summary>
    ''' Only Wine's ntdll exports this entry point. On Windows, calling it raises
    ''' EntryPointNotFoundException rather than returning a value.
    ''' </summary>
    <DllImport("ntdll.dll", EntryPoint:="wine_get_version")>
    Private Shared Function wine_get_version() As IntPtr
    End Function

#Region "Field types"

    ''' <summary>
    ''' Sequential layout keeps the fields in declared order so they line up with the native
    ''' structure. Each ByValTStr field is marshalled as an inline buffer of 32 characters.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure DEVMODE
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public dmDeviceName As String
        Public dmSpecVersion As Short
        Public dmDriverVersion As Short
        Public dmSize As Short
        Public dmDriverExtra As Short
        Public dmFields As Integer
        Public dmPositionX As Integer
        Public dmPositionY As Integer
        Public dmDisplayOrientation As Integer
        Public dmDisplayFixedOutput As Integer
        Public dmColor As Short
        Public dmDuplex As Short
        Public dmYResolution As Short
        Public dmTTOption As Short
        Public dmCollate As Short
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public dmFormName As String
        Public dmLogPixels As Short
        Public dmBitsPerPel As Integer
        ''' <summary>
        ''' dmPelsWidth and dmPelsHeight hold a display mode's size in pixels.
        ''' </summary>
        Public dmPelsWidth As Integer
        Public dmPelsHeight As Integer
        Public dmDisplayFlags As Integer
        Public dmDisplayFrequency As Integer
        Public dmICMMethod As Integer
        Public dmICMIntent As Integer
        Public dmMediaType As Integer
        Public dmDitherType As Integer
        Public dmReserved1 As Integer
        Public dmReserved2 As Integer
        Public dmPanningWidth As Integer
        Public dmPanningHeight As Integer
    End Structure

    ''' <summary>
    ''' The field order matches the native LVBKIMAGE structure. hbm and pszImage are alternative
    ''' image sources, and ulFlags picks between them.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure LVBKIMAGE
        Public ulFlags As Integer
        Public hbm As IntPtr
        <MarshalAs(UnmanagedType.LPWStr)> Public pszImage As String
        Public cchImageMax As Integer
        Public xOffsetPercent As Integer
        Public yOffsetPercent As Integer
    End Structure

    Private Class Resolution
        Public Width, Height As Integer
    End Class

    ''' <summary>
    ''' Wrapping the text in a class lets a dictionary entry record a saved text even when that text
    ''' is Nothing.
    ''' </summary>
    Private Class OldControlText
        Public Text As String
    End Class

    ''' <summary>
    ''' Overwrite has the value 0 and Append has the value 1.
    ''' </summary>
    Private Enum LoggingFileModes
        Overwrite
        Append
    End Enum

#End Region

End Class
End Namespace
