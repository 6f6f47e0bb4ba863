' Stand-in for System.Design's FolderNameEditor, whose FolderBrowser.ShowDialog Mono leaves
' unimplemented (it throws NotImplementedException). MainModule.BrowseFolder inherits it; this
' one, with only the members BrowseFolder uses, hands the choice on to Mono's FolderBrowserDialog.
Namespace Global.System.Windows.Forms.Design
    Public Class FolderNameEditor
        Protected Enum FolderBrowserFolder
            Desktop = 0
        End Enum

        Protected Enum FolderBrowserStyles
            RestrictToDomain = 2
        End Enum

        Protected NotInheritable Class FolderBrowser
            Public Description As String = ""
            Public StartLocation As FolderBrowserFolder
            Public Style As FolderBrowserStyles
            Public DirectoryPath As String = ""

            Public Function ShowDialog(ByVal owner As IWin32Window) As DialogResult
                Dim d As New FolderBrowserDialog
                d.Description = Description
                Dim r As DialogResult = d.ShowDialog(owner)
                If r = DialogResult.OK Then DirectoryPath = d.SelectedPath
                Return r
            End Function
        End Class
    End Class
End Namespace
