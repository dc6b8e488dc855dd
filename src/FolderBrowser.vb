''' <summary>
''' Shows the folder dialog and gives the chosen folder's path; a cancelled dialog gives what it holds.
''' </summary>
Module FolderBrowser
    Function ShowDialog() As String
        Using Dialog As New FolderBrowserDialog
            Dialog.ShowDialog()
            Return Dialog.SelectedPath
        End Using
    End Function
End Module
