' Stands in for WPF's Microsoft.Win32.SaveFileDialog and OpenFileDialog (PresentationFramework),
' which Mono lacks: they hand on to the Windows Forms dialogs, and ShowDialog returns a Boolean?
' as WPF's does (True for OK, False otherwise).
Namespace Microsoft.Win32

    ''' <summary>
    ''' Only the properties declared here reach the Windows Forms dialog; WPF's dialogs also have
    ''' others, such as AddExtension, and Multiselect with FileNames on OpenFileDialog, which this
    ''' stub lacks.
    ''' </summary>
    Public MustInherit Class FileDialog
        Protected MustOverride Function NewDialog() As System.Windows.Forms.FileDialog

        Public Property FileName As String
        Public Property InitialDirectory As String
        Public Property Filter As String
        Public Property FilterIndex As Integer = 1
        Public Property Title As String
        Public Property RestoreDirectory As Boolean
        Public Property CheckPathExists As Boolean = True
        Public Property CheckFileExists As Boolean
        Public Property DefaultExt As String

        Public Function ShowDialog() As Boolean?
            Using d As System.Windows.Forms.FileDialog = NewDialog()
                d.FileName = FileName
                d.InitialDirectory = InitialDirectory
                d.Filter = Filter
                d.FilterIndex = FilterIndex
                d.Title = Title
                d.RestoreDirectory = RestoreDirectory
                d.CheckPathExists = CheckPathExists
                d.CheckFileExists = CheckFileExists
                d.DefaultExt = DefaultExt
                Dim ok As Boolean = d.ShowDialog() = System.Windows.Forms.DialogResult.OK
                If ok Then FileName = d.FileName
                Return ok
            End Using
        End Function
    End Class

    Public Class SaveFileDialog
        Inherits FileDialog

        Public Property OverwritePrompt As Boolean = True

        Protected Overrides Function NewDialog() As System.Windows.Forms.FileDialog
            Return New System.Windows.Forms.SaveFileDialog With {.OverwritePrompt = OverwritePrompt}
        End Function
    End Class

    Public Class OpenFileDialog
        Inherits FileDialog

        Public Sub New()
            CheckFileExists = True
        End Sub

        Protected Overrides Function NewDialog() As System.Windows.Forms.FileDialog
            Return New System.Windows.Forms.OpenFileDialog()
        End Function
    End Class

End Namespace
