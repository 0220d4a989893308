' Stands in for WPF's System.Windows.MessageBox (PresentationFramework), which Mono lacks:
' it hands on to the Windows Forms message box.
Namespace System.Windows

    Public NotInheritable Class MessageBox
        Public Shared Function Show(messageBoxText As String) As Forms.DialogResult
            Return Forms.MessageBox.Show(messageBoxText)
        End Function
    End Class

End Namespace
