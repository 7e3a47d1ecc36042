Imports DalnoZo.Radical.Simpsons.HitAndRun.ModLauncherSupport.Launcher

Namespace DalnoZo.Radical.Simpsons.HitAndRun.ModLauncher
    ''' <summary>
    ''' The launcher's settings dialog: it lists the hacks that have been loaded. OK closes it with
    ''' DialogResult.OK, after which the caller reloads.
    ''' </summary>
    Public Class Settings
        Inherits Form
        ''' <summary>
        ''' Every hack loaded so far, by internal name; a reload replaces a hack's entry.
        ''' </summary>
        Private Shared LoadedHacks As New SortedDictionary(Of String, Hack)(StringComparer.OrdinalIgnoreCase)
        Friend WithEvents ListBox1 As New ListBox
        Friend WithEvents Button1 As New Button
        Friend WithEvents Button2 As New Button
        Public Shared Sub OnHackCreatedCallback(ByVal Hack As Hack)
            LoadedHacks(Hack.InternalName) = Hack
        End Sub
        Public Sub New()
            Text = "Settings"
            ClientSize = New Size(320, 240)
            ListBox1.SetBounds(12, 12, 296, 187)
            ListBox1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            Button1.SetBounds(152, 205, 75, 23)
            Button1.Text = "OK"
            Button1.DialogResult = DialogResult.OK
            Button2.SetBounds(233, 205, 75, 23)
            Button2.Text = "Cancel"
            Button2.DialogResult = DialogResult.Cancel
            Button1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            Button2.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            Controls.AddRange(New Control() {ListBox1, Button1, Button2})
            AcceptButton = Button1
            CancelButton = Button2
            For Each LoadedHack As Hack In LoadedHacks.Values
                ListBox1.Items.Add(LoadedHack)
            Next
        End Sub
    End Class
End Namespace
