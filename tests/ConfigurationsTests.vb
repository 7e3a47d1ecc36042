Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Configurations and UsageStatistics, which the program does not call, work for a caller.
''' </summary>
Public Class ConfigurationsTests

    ''' <summary>
    ''' Section names are plain strings built from the configuration name, so this test needs no
    ''' settings to exist and only checks the paths that come back.
    ''' </summary>
    <Fact>
    Public Sub ConfigurationsNameTheirSectionsAndShareTheMultiplayerToken()
        StartFresh()
        ' Nothing stands for the default configuration, whose sections sit at the top level. A
        ' named configuration nests them under Configurations\<name>, so "Race" gives
        ' Configurations\Race\Enabled Mods.
        Assert.Equal("Enabled Mods", Configurations.GetEnabledModsSection(Nothing))
        Assert.Equal("Configurations\Race\Enabled Mods", Configurations.GetEnabledModsSection("Race"))
        ' The third argument, Speed, does not show in the path: mod settings get one section per
        ' mod, not one per setting.
        Assert.Equal("Configurations\Race\Mod Settings\HoverCars", Configurations.GetModSettingsSection("Race", "HoverCars", "Speed"))
        ' The multiplayer mod's settings keep their top-level section even when asked for Race, so
        ' every configuration reads the same TOKEN value.
        Assert.Equal("Mod Settings\multiplayer", Configurations.GetModSettingsSection("Race", "multiplayer", "TOKEN"))
        ' A named configuration has no comms section of its own, and the call gives Nothing rather
        ' than a path.
        Assert.Null(Configurations.GetCommsSection("Race"))
    End Sub

    <Fact>
    Public Sub AConfigurationIsResetThenDeleted()
        StartFresh()
        Dim Settings As RegistrySettings = My.Application.LauncherSettings
        ' Nothing creates Race beforehand. Writing values under its sections is all that makes
        ' Exists("Race") true below.
        Settings.SetFlag(Configurations.GetEnabledModsSection("Race"), "HoverCars", True)
        Settings.Set(Configurations.GetModSettingsSection("Race", "HoverCars", "Speed"), "Speed", "9")
        ' The ReadOnly flag goes in the section GetSection gives for Race, apart from its Enabled
        ' Mods and Mod Settings subsections.
        Settings.SetFlag(Configurations.GetSection("Race"), "ReadOnly", True)

        Assert.True(Configurations.Exists("Race"))
        ' The default configuration counts as existing though only Race was written. Drift, never
        ' written, does not.
        Assert.True(Configurations.Exists(Nothing))
        Assert.False(Configurations.Exists("Drift"))
        Assert.True(Configurations.IsReadOnly("Race"))
        ' IsReadOnly is per configuration: the flag set on Race does not carry over to the
        ' default.
        Assert.False(Configurations.IsReadOnly(Nothing))
        ' Mono's registry gives key names back in lower case.
        Assert.Equal("Race", Configurations.Get().Single(), ignoreCase:=True)

        ' Reset empties Race's enabled mods and mod settings but keeps Race itself. Exists stays
        ' true while the flag reads False and the string reads Nothing.
        Configurations.Reset("Race")
        Assert.True(Configurations.Exists("Race"))
        Assert.False(Settings.GetFlag(Configurations.GetEnabledModsSection("Race"), "HoverCars"))
        Assert.Null(Settings.GetString(Configurations.GetModSettingsSection("Race", "HoverCars", "Speed"), "Speed"))

        ' Delete removes Race entirely, and Get then has no names left.
        Configurations.Delete("Race")
        Assert.False(Configurations.Exists("Race"))
        Assert.Empty(Configurations.Get())
    End Sub

    <Fact>
    Public Sub UsageStatisticsPostsWithItsUserAgent()
        ' Binding to port 0 lets the system choose a free port. The listener is stopped at once so
        ' that HttpListener can claim that port for its prefix.
        Dim Port As New TcpListener(IPAddress.Loopback, 0)
        Port.Start()
        Dim URL As String = "http://127.0.0.1:" & CType(Port.LocalEndpoint, IPEndPoint).Port & "/"
        Port.Stop()
        Using Listener As New HttpListener()
            Listener.Prefixes.Add(URL)
            Listener.Start()
            Dim Statistics As New UsageStatistics("Launcher/1.0", "Launcher", "LSUS", URL)

            ' Start has to return before any reply is written, because GetContext on this same
            ' thread is what accepts the request.
            Statistics.Start("launches=1")
            Dim Context As HttpListenerContext = Listener.GetContext()
            Dim Body As String = New StreamReader(Context.Request.InputStream).ReadToEnd()
            ' The reply starts with the same LSUS string given to the constructor.
            Dim Reply As Byte() = Text.Encoding.ASCII.GetBytes("LSUS" & ChrW(1))
            Context.Response.OutputStream.Write(Reply, 0, Reply.Length)
            Context.Response.Close()

            ' Process is polled up to 100 times, 50 ms apart (about five seconds), until it
            ' reports the reply handled.
            Dim Processed As Boolean = False
            For Attempt As Integer = 1 To 100
                Processed = Statistics.Process()
                If Processed Then Exit For
                Threading.Thread.Sleep(50)
            Next
            Assert.True(Processed)
            Assert.Equal("launches=1", Body)
            Assert.Equal("POST", Context.Request.HttpMethod)
            ' The architecture token is there only where the operating system is x64 (none on Arm).
            Dim Architecture As String = If(Runtime.InteropServices.RuntimeInformation.OSArchitecture = Runtime.InteropServices.Architecture.X64, "; Win64; x64", "")
            ' The expected agent is the given product string, then the Windows NT major.minor
            ' version in parentheses, plus the x64 token where it applies.
            Assert.Equal("Launcher/1.0 (Windows NT " & Environment.OSVersion.Version.Major & "." & Environment.OSVersion.Version.Minor & Architecture & ")",
                         Context.Request.UserAgent)
        End Using
    End Sub

End Class
