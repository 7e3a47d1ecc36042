Namespace DalnoZo.Radical.Simpsons.HitAndRun.ModLauncher
    ''' <summary>
    ''' The launcher's rich text box. Windows draws it in the system theme; elsewhere it is a plain
    ''' RichTextBox.
    ''' </summary>
    Public Class ThemedRichTextBox
        Inherits RichTextBox
    End Class
End Namespace
