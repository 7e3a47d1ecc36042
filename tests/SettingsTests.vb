''' <summary>
''' The rules the launcher's settings rest on.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub MissingSettingsReadAsDefaultsAndSectionsNest()
        StartFresh()
        Dim Settings As RegistrySettings = Util.LauncherSettings
        ' A section never written reads as Nothing, the given default or empty lists, without
        ' throwing.
        Assert.Null(Settings.GetString("No Section", "Name"))
        Assert.Null(Settings.GetStrings(Nothing, "Name"))
        Assert.True(Settings.GetBoolean("No Section", "Name", True))
        Assert.Empty(Settings.GetValueNames("No Section"))
        Assert.Empty(Settings.GetKeyNames("No Section"))
        Assert.False(Settings.KeyExists("No Section"))

        ' Writing into a nested path creates each level, so the outer section exists too.
        Settings.SetFlag("Outer\Inner", "Flag", True)
        Settings.Set(Nothing, "List", {"One", "Two"})
        Assert.True(Settings.KeyExists("Outer"))
        Assert.True(Settings.GetFlag("Outer\Inner", "Flag"))
        ' A second instance over the same store sees the list, so writes outlive one object.
        Dim Reopened As New RegistrySettings(Util.SharedSettings, "Meldara' Simpsons Hit & Run Mod Launcher")
        Assert.Equal({"One", "Two"}, Reopened.GetStrings(Nothing, "List"))

        ' Clearing a flag removes its value instead of storing False.
        Settings.SetFlag("Outer\Inner", "Flag", False)
        Assert.Empty(Settings.GetValueNames("Outer\Inner"))
        Settings.Delete("Outer")
        Assert.False(Settings.KeyExists("Outer\Inner"))
    End Sub

End Class
