Public Structure sDirInfo
    Public Dateinamen As List(Of String)
End Structure

Public Class cFileSystem
    ''' <summary>
    ''' all files of the folder (and its subfolders) whose extension is one of the given ones
    ''' </summary>
    Public Shared Function GetFilesRecursive(ByVal strFolder As String, ByVal Extensions() As String, ByVal lbStatus As ToolStripStatusLabel, ByVal SubFolders As Boolean) As sDirInfo
        Dim di As New sDirInfo
        di.Dateinamen = New List(Of String)
        Dim Folders As New Stack(Of String)
        Folders.Push(strFolder)
        While Folders.Count > 0
            Dim strDir As String = Folders.Pop
            lbStatus.Text = strDir
            Application.DoEvents()
            For Each strFile As String In IO.Directory.GetFiles(strDir)
                For Each strExt As String In Extensions
                    If IO.Path.GetExtension(strFile).Equals(strExt, StringComparison.OrdinalIgnoreCase) Then di.Dateinamen.Add(strFile)
                Next
            Next
            If SubFolders Then
                For Each strSubDir As String In IO.Directory.GetDirectories(strDir)
                    Folders.Push(strSubDir)
                Next
            End If
        End While
        Return di
    End Function
End Class
