Imports Microsoft.Win32

Namespace DalnoZo.Radical
    ''' <summary>
    ''' Settings kept in a registry key under HKEY_CURRENT_USER\Software, or under the key of a
    ''' parent RegistrySettings. A section is a sub-key, named with SectionSeparator between its
    ''' levels; the section Nothing is the key itself. A missing section or value reads as
    ''' Nothing, False or the given default.
    ''' </summary>
    Public Class RegistrySettings
        Implements IDisposable
        Public Const SectionSeparator As String = "\"
        Private Key As RegistryKey
        Public Sub New(ByVal Name As String)
            Key = Registry.CurrentUser.CreateSubKey("Software" & SectionSeparator & Name)
        End Sub
        Public Sub New(ByVal Parent As RegistrySettings, ByVal Name As String)
            Key = Parent.Key.CreateSubKey(Name)
        End Sub
        ''' <summary>
        ''' Returns the section's key, or Nothing when it does not exist and Create is False. The
        ''' caller closes a key other than the settings' own.
        ''' </summary>
        Private Function OpenSection(ByVal Section As String, ByVal Create As Boolean) As RegistryKey
            If Section Is Nothing Then Return Key
            If Create Then Return Key.CreateSubKey(Section)
            Return Key.OpenSubKey(Section, True)
        End Function
        Private Sub CloseSection(ByVal SectionKey As RegistryKey)
            If SectionKey IsNot Nothing AndAlso SectionKey IsNot Key Then SectionKey.Close()
        End Sub
        ''' <summary>
        ''' Reads from the section's key, or gives Missing where the section does not exist.
        ''' </summary>
        Private Function ReadSection(Of T)(ByVal Section As String, ByVal Read As Func(Of RegistryKey, T), ByVal Missing As T) As T
            Dim SectionKey As RegistryKey = OpenSection(Section, False)
            If SectionKey Is Nothing Then Return Missing
            Try
                Return Read(SectionKey)
            Finally
                CloseSection(SectionKey)
            End Try
        End Function
        Private Function GetValue(ByVal Section As String, ByVal Name As String) As Object
            Return ReadSection(Section, Function(SectionKey) SectionKey.GetValue(Name), Nothing)
        End Function
        Private Sub SetValue(ByVal Section As String, ByVal Name As String, ByVal Value As Object, ByVal Kind As RegistryValueKind)
            Dim SectionKey As RegistryKey = OpenSection(Section, True)
            SectionKey.SetValue(Name, Value, Kind)
            CloseSection(SectionKey)
        End Sub
        Public Function GetString(ByVal Section As String, ByVal Name As String) As String
            Dim Value As Object = GetValue(Section, Name)
            Return If(Value Is Nothing, Nothing, Value.ToString())
        End Function
        Public Function GetStrings(ByVal Section As String, ByVal Name As String) As String()
            Return TryCast(GetValue(Section, Name), String())
        End Function
        Public Function GetBoolean(ByVal Section As String, ByVal Name As String, ByVal [Default] As Boolean) As Boolean
            Dim Value As Object = GetValue(Section, Name)
            If Value Is Nothing Then Return [Default]
            Return CInt(Value) <> 0
        End Function
        Public Function GetFlag(ByVal Section As String, ByVal Name As String) As Boolean
            Return GetBoolean(Section, Name, False)
        End Function
        ''' <summary>
        ''' A flag that is set is stored as 1; a cleared flag is removed.
        ''' </summary>
        Public Sub SetFlag(ByVal Section As String, ByVal Name As String, ByVal Value As Boolean)
            If Value Then
                [Set](Section, Name, True)
            Else
                Delete(Section, Name)
            End If
        End Sub
        Public Sub [Set](ByVal Section As String, ByVal Name As String, ByVal Value As String)
            SetValue(Section, Name, Value, RegistryValueKind.String)
        End Sub
        Public Sub [Set](ByVal Section As String, ByVal Name As String, ByVal Value As String())
            SetValue(Section, Name, Value, RegistryValueKind.MultiString)
        End Sub
        Public Sub [Set](ByVal Section As String, ByVal Name As String, ByVal Value As Boolean)
            SetValue(Section, Name, If(Value, 1, 0), RegistryValueKind.DWord)
        End Sub
        ''' <summary>
        ''' Makes the section, if it does not exist yet.
        ''' </summary>
        Public Sub [Set](ByVal Section As String)
            CloseSection(OpenSection(Section, True))
        End Sub
        Public Function GetValueNames(ByVal Section As String) As String()
            Return ReadSection(Section, Function(SectionKey) SectionKey.GetValueNames(), New String() {})
        End Function
        Public Function GetKeyNames(ByVal Section As String) As String()
            Return ReadSection(Section, Function(SectionKey) SectionKey.GetSubKeyNames(), New String() {})
        End Function
        Public Function KeyExists(ByVal Section As String) As Boolean
            Return ReadSection(Section, Function(SectionKey) True, False)
        End Function
        Public Sub Delete(ByVal Section As String)
            Key.DeleteSubKeyTree(Section, False)
        End Sub
        Public Sub Delete(ByVal Section As String, ByVal Name As String)
            Dim SectionKey As RegistryKey = OpenSection(Section, False)
            If SectionKey Is Nothing Then Return
            SectionKey.DeleteValue(Name, False)
            CloseSection(SectionKey)
        End Sub
        ''' <summary>
        ''' Closes the key, which writes its changes out.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Key.Close()
        End Sub
    End Class
End Namespace
