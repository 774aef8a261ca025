''' <summary>
''' Asks the user to pick a folder under the given description, returning the chosen path, or an
''' empty string when the dialog is not confirmed.
''' </summary>
Public Class DialogForm
    Public Shared Function FindFolder(ByVal Description As String) As String
        Using dlg As New FolderBrowserDialog()
            dlg.Description = Description
            If dlg.ShowDialog() = DialogResult.OK Then Return dlg.SelectedPath
        End Using
        Return ""
    End Function
End Class
