' Wraps the design-time FolderNameEditor browser in two calls: one shows it as a folder picker and
' the other as a picker for any item. Both start at My Computer and use the shared description
' text. Each call stores the chosen path in ReturnPath on OK and clears it otherwise, then returns
' the dialog result.
Imports System.Windows.Forms
Imports System.Windows.Forms.Design

Public Class DirectoryBrowser
    Inherits FolderNameEditor

    Private oBrowser As New FolderNameEditor.FolderBrowser
    Private sDescription As String = "Please Select Directory"
    ''' <summary>
    ''' Empty until a dialog closes with OK, and set back to empty whenever a later dialog is
    ''' cancelled.
    ''' </summary>
    Private sReturnPath As String = String.Empty

    Public Property Description() As String
        Get
            Return sDescription
        End Get
        Set(ByVal Value As String)
            sDescription = Value
        End Set
    End Property

    Public ReadOnly Property ReturnPath() As String
        Get
            Return sReturnPath
        End Get
    End Property

    Public Function ShowFolderBrowser() As DialogResult
        'Opens the Folder Browser Dialog
        oBrowser.Description = sDescription
        ' Back to folders only, after any file browsing on this browser.
        oBrowser.Style = FolderNameEditor.FolderBrowserStyles.RestrictToFilesystem
        oBrowser.StartLocation = FolderNameEditor.FolderBrowserFolder.MyComputer

        Dim InitResult As DialogResult = oBrowser.ShowDialog()

        If InitResult = Windows.Forms.DialogResult.OK Then
            sReturnPath = oBrowser.DirectoryPath
        Else
            sReturnPath = String.Empty
        End If

        Return InitResult
    End Function

    Public Function ShowFileBrowser() As DialogResult
        'Opens the File Browser Dialog
        oBrowser.Description = sDescription
        ' Style is set on the one shared browser; ShowFolderBrowser sets it back.
        oBrowser.Style = FolderNameEditor.FolderBrowserStyles.BrowseForEverything
        oBrowser.StartLocation = FolderNameEditor.FolderBrowserFolder.MyComputer


        Dim InitResult As DialogResult = oBrowser.ShowDialog()

        If InitResult = Windows.Forms.DialogResult.OK Then
            ' Even in this mode the path is read from DirectoryPath, the same property the folder
            ' picker uses.
            sReturnPath = oBrowser.DirectoryPath
        Else
            sReturnPath = String.Empty
        End If

        Return InitResult
    End Function

End Class
