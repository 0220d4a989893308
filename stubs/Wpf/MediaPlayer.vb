' Stands in for WPF's System.Windows.Media.MediaPlayer (PresentationCore), which Mono lacks.
' It stands in for the sound device: nothing is heard. A played sound "lasts" as long as its file
' would at 128 kbit/s, then MediaEnded is raised on the thread that created the player, as WPF
' raises it through that thread's dispatcher.
Imports System.Threading

Namespace System.Windows.Media

    Public Class MediaPlayer
        Public Event MediaEnded As EventHandler

        Private ReadOnly Context As SynchronizationContext
        Private Source As Uri
        Private Playing As Threading.Timer

        Public Property Volume As Double = 0.5

        Public Sub New()
            Context = If(SynchronizationContext.Current, New Windows.Forms.WindowsFormsSynchronizationContext())
        End Sub

        Public Sub Open(source As Uri)
            [Stop]()
            Me.Source = source
        End Sub

        Public Sub Play()
            [Stop]()
            If Source Is Nothing OrElse Not IO.File.Exists(Source.LocalPath) Then Exit Sub
            Dim ms As Long = Math.Max(1000L, New IO.FileInfo(Source.LocalPath).Length \ 16)
            Dim t As Threading.Timer = Nothing
            t = New Threading.Timer(Sub() Context.Post(Sub() Ended(t), Nothing), Nothing, ms, Timeout.Infinite)
            Playing = t
        End Sub

        Private Sub Ended(t As Threading.Timer)
            If Playing IsNot t Then Exit Sub
            [Stop]()
            RaiseEvent MediaEnded(Me, EventArgs.Empty)
        End Sub

        Public Sub [Stop]()
            If Playing Is Nothing Then Exit Sub
            Playing.Dispose()
            Playing = Nothing
        End Sub

        Public Sub Close()
            [Stop]()
            Source = Nothing
        End Sub
    End Class

End Namespace
