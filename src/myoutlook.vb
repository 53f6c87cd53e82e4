Imports Microsoft.Office.Interop

''' <summary>
''' The Outlook folders that the add-in syncs, named by paths of the form "Store\Folder".
''' </summary>
Public Class myoutlook

    ''' <summary>
    ''' The folder at that path, or Nothing when any part of it is missing.
    ''' </summary>
    Public Function find_folder(ByVal path As String) As Outlook.MAPIFolder
        Dim folders As Outlook.Folders = ThisAddIn.trustedapp.Session.Folders
        Dim folder As Outlook.MAPIFolder = Nothing
        For Each name As String In path.Split("\"c)
            folder = folders.Cast(Of Outlook.MAPIFolder)().FirstOrDefault(Function(f) f.Name = name)
            If folder Is Nothing Then Return Nothing
            folders = folder.Folders
        Next
        Return folder
    End Function

    ''' <summary>
    ''' Adds foldername under the top-level store storename unless it is there already.
    ''' </summary>
    Public Sub create_folder(ByVal storename As String, ByVal foldername As String, ByVal foldertype As Outlook.OlDefaultFolders)
        Try
            If find_folder(storename & "\" & foldername) Is Nothing Then
                find_folder(storename).Folders.Add(foldername, foldertype)
            End If
        Catch ex As Exception
            ThisAddIn.PGerror = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' The folder's name, or "" when it is missing or holds another item type.
    ''' </summary>
    Public Function get_folder(ByVal path As String, ByVal itemtype As Outlook.OlItemType) As String
        Dim folder As Outlook.MAPIFolder = find_folder(path)
        If folder Is Nothing OrElse folder.DefaultItemType <> itemtype Then Return ""
        Return folder.Name
    End Function

    ''' <summary>
    ''' Deletes the folder and puts an empty one of the same name and type in its place. An empty
    ''' path has nothing to do.
    ''' </summary>
    Public Function delete_folder(ByVal path As String, ByVal foldertype As Outlook.OlDefaultFolders, ByVal itemtype As Outlook.OlItemType) As Boolean
        If String.IsNullOrEmpty(path) Then Return True
        Try
            Dim cut As Integer = path.LastIndexOf("\"c)
            Dim folder As Outlook.MAPIFolder = find_folder(path)
            If folder IsNot Nothing Then folder.Delete()
            find_folder(path.Substring(0, cut)).Folders.Add(path.Substring(cut + 1), foldertype)
            Return get_folder(path, itemtype) <> ""
        Catch ex As Exception
            ThisAddIn.PGerror = ex.Message
            Return False
        End Try
    End Function
End Class
