Imports DalnoZo.Radical.Simpsons.HitAndRun.ModLauncher

Namespace DalnoZo.Radical.Simpsons.HitAndRun.ModLauncher
    Public Class Configurations
        ' Returns true if the DTComms settings for the configuration
        ' should be shared across all configurations.
        Public Shared Function IsDTCommsShared() As Boolean
            Return IsModSettingShared("Multiplayer", "Token")
        End Function

        ' Returns the name of the configuration section.
        Public Shared Function GetSection() As String
            Return "Configurations"
        End Function

        ' Returns the name of the configuration sub-section (Configuration != null) or
        ' null (Configuration == null).
        Public Shared Function GetSection(ByVal Configuration As String) As String
            ' Nothing stands for the global settings and stays Nothing. A named one nests under
            ' the parent, e.g. "Race" becomes "Configurations" + separator + "Race".
            Return If(Configuration Is Nothing, Nothing, GetSection() & My.Application.LauncherSettings.SectionSeparator & Configuration)
        End Function

        ' Returns the settings section prefix of the configuration (Configuration != null) or
        ' an empty prefix (Configuration == null).
        Public Shared Function GetSectionPrefix(ByVal Configuration As String) As String
            Dim Prefix As String = GetSection(Configuration)

            ' With the empty prefix the global sub-sections sit at top level ("Enabled Mods"). A
            ' named one gives "Configurations" + separator + "Race" + separator + "Enabled Mods".
            Return If(Prefix Is Nothing, "", (Prefix & My.Application.LauncherSettings.SectionSeparator))
        End Function
        ' Returns the settings section name of this configuration.
        Public Shared Function GetCommsSection(ByVal Configuration As String) As String
            ' If game communication settings are shared we always return null.
            If Configuration IsNot Nothing AndAlso IsDTCommsShared() Then
                ' When the token is shared this returns Nothing for every configuration, not the
                ' "Configurations" section.
                Configuration = Nothing
            End If

            Return GetSection(Configuration)
        End Function

        ' Returns the settings section that lists the enabled mods of this configuration.
        Public Shared Function GetEnabledModsSection(ByVal Configuration As String) As String
            Return GetSectionPrefix(Configuration) & "Enabled Mods"
        End Function

        ' Returns the available configurations.
        Public Shared Function [Get]() As String()
            ' Only named configurations are listed here. The global settings (Nothing) never
            ' appear.
            Return My.Application.LauncherSettings.GetKeyNames(GetSection())
        End Function

        ' Returns true iff the setting is a common setting.
        Public Shared Function IsModSettingShared(ByVal ModInternalName As String, ByVal SettingName As String) As Boolean
            ' Matching ignores case, and no other mod or setting is shared.
            Return (String.Equals(ModInternalName, "Multiplayer", StringComparison.OrdinalIgnoreCase) AndAlso _
                   String.Equals(SettingName, "Token", StringComparison.OrdinalIgnoreCase))
        End Function

        ' Returns the mod settings section prefix of this configuration.
        Public Shared Function GetModSettingsSection(ByVal Configuration As String) As String
            Return GetSectionPrefix(Configuration) & "Mod Settings"
        End Function
        ' Returns the mod settings section of the specified mod in this configuration.
        Public Shared Function GetModSettingsSection(ByVal Configuration As String, ByVal ModInternalName As String) As String
            Return GetModSettingsSection(Configuration) & My.Application.LauncherSettings.SectionSeparator & ModInternalName
        End Function
        ' Returns the mod settings section of the specified setting of a mod in this configuration.
        Public Shared Function GetModSettingsSection(ByVal Configuration As String, ByVal ModInternalName As String, ByVal SettingName As String) As String
            ' If this setting is shared we always return the global section.
            If Configuration IsNot Nothing AndAlso IsModSettingShared(ModInternalName, SettingName) Then
                ' Only the Multiplayer Token pair is redirected, so every profile reads and writes
                ' one value under the top-level "Mod Settings" + separator + "Multiplayer".
                Configuration = Nothing
            End If

            Return GetModSettingsSection(Configuration, ModInternalName)
        End Function

        ' Resets the enabled mods of this configuration back to the default.
        Public Shared Sub ResetEnabledMods(ByVal Configuration As String)
            Dim EnabledModsSection As String = GetEnabledModsSection(Configuration)
            My.Application.LauncherSettings.Delete(EnabledModsSection)
        End Sub

        ' Resets the mod settings of this configuration back to the default.
        Public Shared Sub ResetModSettings(ByVal Configuration As String)
            Dim ModSettingsSection As String = GetModSettingsSection(Configuration)
            ' The mod names are read from the parent section, so the parent is deleted only after
            ' each mod's own section.
            For Each ModInternalName As String In My.Application.LauncherSettings.GetKeyNames(ModSettingsSection)
                Dim ModSettingsModSection As String = GetModSettingsSection(Configuration, ModInternalName)
                ' With a named configuration this clears only that profile's mod sections. The
                ' shared token, kept in the global section, stays as it is.
                My.Application.LauncherSettings.Delete(ModSettingsModSection)
            Next ModInternalName
            My.Application.LauncherSettings.Delete(ModSettingsSection)
        End Sub

        ' Deletes the whole config section
        ' of the given configuration.
        Public Shared Sub Delete(ByVal Configuration As String)
            ' Reset the configuration sub-sections.
            ResetEnabledMods(Configuration)
            ' The sub-section names come from the configuration name alone, so they are cleared
            ' before the configuration section itself.
            ResetModSettings(Configuration)

            ' Delete the configuration section.
            Dim ConfigSection As String = GetSection(Configuration)
            My.Application.LauncherSettings.Delete(ConfigSection)
        End Sub

        ' Resets the settings of the given configuration.
        Public Shared Sub Reset(ByVal Configuration As String)
            ' Reset the configuration sub-sections.
            ResetEnabledMods(Configuration)
            ResetModSettings(Configuration)

            ' Reset the configuration's setting values.
            Dim ConfigSection As String = GetSection(Configuration)
            My.Application.LauncherSettings.Set(ConfigSection)

            ' Finally reset the settings managed by the launcher that are not
            ' sub-section managed.
            My.Application.LauncherSettings.Delete(ConfigSection, "DTCommsOptIn")
        End Sub


        ' Returns True iff the given configuration exists.
        Public Shared Function Exists(ByVal Configuration As String) As Boolean
            ' Nothing, the global settings, always counts as existing.
            Return (Configuration Is Nothing OrElse _
                    My.Application.LauncherSettings.KeyExists(GetSection(Configuration)))
        End Function

        ' Returns True iff the given section has the flag set.
        Public Shared Function HasFlag(ByVal Configuration As String, ByVal Flag As String) As Boolean
            Dim Section As String = GetSection(Configuration)

            Return My.Application.LauncherSettings.GetFlag(Section, Flag)
        End Function

        ' Returns True iff the configuration is marked as readonly.
        Public Shared Function IsReadOnly(ByVal Configuration As String) As Boolean
            Return HasFlag(Configuration, "ReadOnly")
        End Function
    End Class
End Namespace
