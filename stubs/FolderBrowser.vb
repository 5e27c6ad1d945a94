' Stand-in for the outside folder browser component, which no file and no registry holds. Only
' the members that frmEdit calls are here, and the dialog itself is FolderBrowserDialog.
Namespace FolderBrowse

    Public Class FolderBrowser

        Public Enum FolderID
            MyComputer = Environment.SpecialFolder.MyComputer
        End Enum

        Public OnlyFilesystem As Boolean
        Public StartLocation As FolderID
        Public DirectoryPath As String

        Public Function ShowDialog() As DialogResult
            Dim objDialog As New FolderBrowserDialog
            objDialog.RootFolder = CType(StartLocation, Environment.SpecialFolder)
            ShowDialog = objDialog.ShowDialog
            DirectoryPath = objDialog.SelectedPath
            objDialog.Dispose()
        End Function

    End Class

End Namespace
