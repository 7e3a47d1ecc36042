' Starts the launcher by hand: it enables visual styles, passes the command-line arguments to the
' startup handler, then runs the main window and the shutdown handler unless startup was
' cancelled.
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.ApplicationServices

Namespace DalnoZo.Radical.Simpsons.HitAndRun.ModLauncher
    Friend Module Program

        ''' <summary>
        ''' The main entry point for the application.
        ''' </summary>
        <STAThread()> _
        Public Sub Main(ByVal Arguments As String())
            Application.EnableVisualStyles()
            Application.SetCompatibleTextRenderingDefault(False)
            ' The arguments are wrapped read-only so the startup handler can inspect them and set
            ' Cancel.
            Dim e As StartupEventArgs = New StartupEventArgs(New ObjectModel.ReadOnlyCollection(Of String)(Arguments))
            My.Application.MyApplication_Startup(My.Application, e)
            If Not e.Cancel Then
                Application.Run(My.Forms.MainWindow)
                My.Application.MyApplication_Shutdown(My.Application, New EventArgs())
            End If
        End Sub

    End Module

End Namespace
