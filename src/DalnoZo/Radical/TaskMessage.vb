Imports Microsoft.VisualBasic.ApplicationServices

Namespace DalnoZo.Radical
    ''' <summary>
    ''' A modal message box over the application's main form, captioned with the application's
    ''' title.
    ''' </summary>
    Public Class TaskMessage
        Public Enum TaskMessageIcon
            [Error] = MessageBoxIcon.Error
            Warning = MessageBoxIcon.Warning
            Information = MessageBoxIcon.Information
        End Enum
        Public Enum TaskMessageButtons
            OK = MessageBoxButtons.OK
            YesNo = MessageBoxButtons.YesNo
        End Enum
        Public Enum TaskMessageResult
            OK = DialogResult.OK
            Yes = DialogResult.Yes
            No = DialogResult.No
        End Enum
        ''' <summary>
        ''' Details, where given, follow the text after a blank line. DefaultNo makes the second
        ''' button the default, and NoOwner shows the box without the main form as its owner.
        ''' </summary>
        Public Shared Function Show(ByVal Context As ApplicationContext, ByVal Info As AssemblyInfo, ByVal Icon As TaskMessageIcon, _
            ByVal Buttons As TaskMessageButtons, ByVal Text As String, ByVal Details As String, ByVal DefaultNo As Boolean, _
            ByVal NoOwner As Boolean) As TaskMessageResult
            If Details IsNot Nothing Then Text = Text & ControlChars.NewLine & ControlChars.NewLine & Details
            Dim Owner As Form = If(NoOwner OrElse Context Is Nothing, Nothing, Context.MainForm)
            Return CType(MessageBox.Show(Owner, Text, Info.Title, CType(Buttons, MessageBoxButtons), CType(Icon, MessageBoxIcon), _
                If(DefaultNo, MessageBoxDefaultButton.Button2, MessageBoxDefaultButton.Button1)), TaskMessageResult)
        End Function
    End Class
End Namespace
