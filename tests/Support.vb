Imports System.Collections.ObjectModel
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32

''' <summary>
''' What the tests share: a fresh start of the launcher's settings and user data, mod folders, the
''' game stand-in, and answering the message boxes a window shows.
''' </summary>
Friend Module Support

    ''' <summary>
    ''' Deletes the launcher's registry keys and user data, then starts the application's settings
    ''' as the program does. Returns the user data folder.
    ''' </summary>
    Public Function StartFresh() As String
        Registry.CurrentUser.DeleteSubKeyTree("Software\DalnoZo", False)
        Dim UserData As String = Util.GetUserDataPath()
        If Directory.Exists(UserData) Then Directory.Delete(UserData, True)
        My.Application.MyApplication_Startup(My.Application, New StartupEventArgs(New ReadOnlyCollection(Of String)(New String() {})))
        Return UserData
    End Function

    ''' <summary>
    ''' Makes a folder holding a Meta.ini with the given lines under [Miscellaneous].
    ''' </summary>
    Public Function MakeMod(Folder As String, Name As String, ParamArray Lines As String()) As String
        Dim ModPath As String = Path.Combine(Folder, Name)
        Directory.CreateDirectory(ModPath)
        File.WriteAllLines(Path.Combine(ModPath, "Meta.ini"), (New String() {"[Miscellaneous]"}).Concat(Lines))
        Return ModPath
    End Function

    Public Function NewFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ''' <summary>
    ''' Copies the game stand-in into a new game folder and returns the EXE's path.
    ''' </summary>
    Public Function MakeGame() As String
        Dim Stub As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(Support).Assembly.Location), "..", "..", "..", "..", "stubs", "game", "Simpsons.exe"))
        Dim GameEXEPath As String = Path.Combine(NewFolder(), "Simpsons.exe")
        File.Copy(Stub, GameEXEPath)
        Return GameEXEPath
    End Function

    ''' <summary>
    ''' The lines the game stand-in wrote: the folder it ran in, then its arguments. Nothing when
    ''' it did not start within a few seconds.
    ''' </summary>
    Public Function ReadLaunchLog(GameFolder As String) As String()
        Dim LogPath As String = Path.Combine(GameFolder, "launch.log")
        For Attempt As Integer = 1 To 50
            If File.Exists(LogPath) Then
                Threading.Thread.Sleep(300)
                Return File.ReadAllLines(LogPath)
            End If
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs the action, closing each message box it shows, and returns their texts.
    ''' </summary>
    Public Function CloseMessages(Action As Action) As List(Of String)
        Dim Texts As New List(Of String)
        Using Timer As New Timer With {.Interval = 50}
            AddHandler Timer.Tick,
                Sub()
                    For Each OpenForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                        If OpenForm.GetType().Name <> "MessageBoxForm" Then Continue For
                        Texts.Add(CStr(OpenForm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(OpenForm)))
                        OpenForm.Close()
                    Next
                End Sub
            Timer.Start()
            Action()
        End Using
        Return Texts
    End Function

End Module
