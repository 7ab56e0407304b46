' Checks whether a path names an existing file or folder by reading the Exists flag of a FileInfo
' or DirectoryInfo.
Imports System.IO

Public Module Libs
#Region "Check File & Folder"
    Public Function JS_FileExists(filePath As String) As Boolean
        Dim fileInfo As System.IO.FileInfo
        fileInfo = New System.IO.FileInfo(filePath)
        ' Exists is False when the path names a folder, so folder checks need JS_FolderExists.
        Return fileInfo.Exists
    End Function
    Public Function JS_FolderExists(sPath As String) As Boolean
        Dim dInfo As New IO.DirectoryInfo(sPath)
        Return dInfo.Exists
    End Function
#End Region
End Module
