Namespace DalnoZo.Radical.Simpsons.HitAndRun.ModLauncher
    ''' <summary>
    ''' Translates the launcher's texts. No translations ship, so each text stands as it is and a
    ''' format key takes its fallback.
    ''' </summary>
    Public Class LanguageLocalisation
        Public Shared Function Apply(ByVal Text As String) As String
            Return Text
        End Function
        ''' <summary>
        ''' A text that is translated only when it is formatted into another.
        ''' </summary>
        Public Class DelayedApply
            Private Text As String
            Public Sub New(ByVal Text As String)
                Me.Text = Text
            End Sub
            Public Overrides Function ToString() As String
                Return Apply(Text)
            End Function
        End Class
        Public Class Context
            Private Fallbacks As New Dictionary(Of String, String)
            Public Sub AddFallback(ByVal Key As String, ByVal Text As String)
                Fallbacks(Key) = Text
            End Sub
            ''' <summary>
            ''' Formats the key's text, its fallback where it has one, with the delayed texts.
            ''' </summary>
            Public Function ApplyFormat(ByVal Key As String, ByVal ParamArray Arguments As DelayedApply()) As String
                Dim Format As String = Nothing
                If Not Fallbacks.TryGetValue(Key, Format) Then Format = Apply(Key)
                Return String.Format(Format, Arguments)
            End Function
        End Class
    End Class
End Namespace
