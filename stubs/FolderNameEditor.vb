' Stand-in for the folder browser of System.Design's FolderNameEditor, which Mono leaves
' unimplemented (its ShowDialog throws NotImplementedException). Compiled into FastContent off
' Windows, it shows Windows Forms' folder dialog, or the open-file dialog when the style browses for
' everything, so DirectoryBrowser's folder and file choices work.
Namespace Global.System.Windows.Forms.Design

    Public Class FolderNameEditor

        Protected Enum FolderBrowserFolder
            MyComputer = 17
        End Enum

        <Flags()> Protected Enum FolderBrowserStyles
            RestrictToFilesystem = 1
            BrowseForEverything = 16384
        End Enum

        Protected NotInheritable Class FolderBrowser
            Public Description As String
            Public StartLocation As FolderBrowserFolder
            Public Style As FolderBrowserStyles
            Public DirectoryPath As String

            Public Function ShowDialog() As DialogResult
                If Style = FolderBrowserStyles.BrowseForEverything Then
                    Dim files As New OpenFileDialog
                    files.Title = Description
                    ShowDialog = files.ShowDialog()
                    DirectoryPath = files.FileName
                Else
                    Dim folders As New FolderBrowserDialog
                    folders.Description = Description
                    ShowDialog = folders.ShowDialog()
                    DirectoryPath = folders.SelectedPath
                End If
            End Function
        End Class
    End Class
End Namespace
