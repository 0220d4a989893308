Imports System.Globalization
Imports System.Threading

Public Class ChangeLocale
    Private Sub ChangeLocale_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'create the culture info object for the localization to be set on the thread
        Dim cultureInfo As CultureInfo = CultureInfo.CreateSpecificCulture("en-US")

        ' Sets en-US on this thread before Form1 opens modally; if that fails, the error is shown
        ' and Form1 still opens.
        If Not Thread.CurrentThread.CurrentCulture.Equals(cultureInfo) Then
            Try
                'set the culture on the thread
                Thread.CurrentThread.CurrentCulture = cultureInfo
                Thread.CurrentThread.CurrentUICulture = cultureInfo
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
        Form1.ShowDialog()
        Me.Close()
        Me.Dispose()
    End Sub
End Class
