' Browses a remote file store and downloads components from it. On load, it pages through the
' API's whole file and directory list once and groups the entries by parent id into three lookups:
' subdirectories, .png previews, and other files. The selected tab's text picks a directory whose
' subfolders fill the tree, and deeper levels are added only when a node is expanded. Clicking a
' leaf folder downloads its previews into the grid, and a context button on a preview saves the
' matching .rfa into the folder that holds the executing assembly. Every handler reads the
' collections built during Load.
Imports CXUCSYSDLL
Public Class ShowFamilyDlg
    Private SysAPIObj As UcSysAPI
    ''' <summary>
    ''' Keyed by parent directory id. Each value is a Collection of the directory entries under that
    ''' parent, read by the tree-building methods.
    ''' </summary>
    Private DireCol As Collection
    ''' <summary>
    ''' Uses the same parent-id keying for non-.png files, but each inner Collection is also keyed
    ''' by file name so DownFile can find a component by name.
    ''' </summary>
    Private FamilyCol As Collection
    ''' <summary>
    ''' Maps a parent id to the .png previews in that directory, which LoadFile reads.
    ''' </summary>
    Private BmpCol As Collection
    Private DownLoadPath As String = ""
    ''' <summary>
    ''' Set only after previews are bound, so context-button downloads search the folder whose
    ''' previews fill the grid.
    ''' </summary>
    Private ShownDireId As String

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ShowFamilyDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        NewSysAPIObj()
        ' Location is the assembly's file path. Appending "\..\" lets GetFullPath in
        ' ResolveDownloadTarget turn, say, "C:\app\tool.dll\..\" into "C:\app\".
        DownLoadPath = Reflection.Assembly.GetExecutingAssembly.Location & "\..\"
        LoadInfo(DireCol, FamilyCol, BmpCol)
        Me.TabControlType.SelectedIndex = 0
        ' Setting index 0 raises SelectedIndexChanged only when the index actually changes, so the
        ' handler is called directly to fill the tree for the first tab.
        TabControlType_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Function NewSysAPIObj() As UcSysAPI
        SysAPIObj = New UcSysAPI(ConfigurationManager.AppSettings("SysAPIUrl"), "50001")
        Return SysAPIObj
    End Function

    ''' <summary>
    ''' The parameters share the fields' names and are ByRef, so the new collections created here
    ''' are what the fields hold afterwards.
    ''' </summary>
    Private Sub LoadInfo(ByRef DireCol As Collection, ByRef FamilyCol As Collection, ByRef BmpCol As Collection)
        DireCol = New Collection
        FamilyCol = New Collection
        BmpCol = New Collection
        Dim FilePage As CXUCSYSDLL.Model.FilePage = SysAPIObj.GetFileDirectoryList("", "", 1, 20)
        If FilePage Is Nothing Then Exit Sub
        ' The following pages join the first until one comes back short of 20 entries.
        Dim NextPage As CXUCSYSDLL.Model.FilePage = FilePage
        Do While NextPage IsNot Nothing AndAlso NextPage.FileList.Count = 20
            ' The page number comes from how many entries are already merged: after one full page
            ' it is 20 \ 20 + 1 = 2, and after two full pages it is 40 \ 20 + 1 = 3.
            NextPage = SysAPIObj.GetFileDirectoryList("", "", FilePage.FileList.Count \ 20 + 1, 20)
            If NextPage IsNot Nothing Then FilePage.FileList.AddRange(NextPage.FileList)
        Loop
        For i = 0 To FilePage.FileList.Count - 1
            Dim filedire As CXUCSYSDLL.Model.FileAndDirectoryInfo = FilePage.FileList(i)
            ' Entries whose type is neither "File" nor "Directory" are skipped. The extension test
            ' is an exact, case-sensitive match, so a ".PNG" file goes to FamilyCol.
            If filedire.FileType = "File" Then
                If filedire.FileExtension = ".png" Then
                    Dim tmpcol As Collection = Nothing
                    If BmpCol.Contains(filedire.FileDirectoryParentID) Then
                        tmpcol = BmpCol(filedire.FileDirectoryParentID)
                    Else
                        tmpcol = New Collection
                        BmpCol.Add(tmpcol, filedire.FileDirectoryParentID)
                    End If
                    tmpcol.Add(filedire)
                Else
                    Dim tmpcol As Collection = Nothing
                    If FamilyCol.Contains(filedire.FileDirectoryParentID) Then
                        tmpcol = FamilyCol(filedire.FileDirectoryParentID)
                    Else
                        tmpcol = New Collection
                        FamilyCol.Add(tmpcol, filedire.FileDirectoryParentID)
                    End If
                    ' Keying by FileName means two non-preview files with the same name under one
                    ' parent make Collection.Add raise an error.
                    tmpcol.Add(filedire, filedire.FileName)
                End If
            ElseIf filedire.FileType = "Directory" Then
                Dim tmpcol As Collection = Nothing
                If DireCol.Contains(filedire.FileDirectoryParentID) Then
                    tmpcol = DireCol(filedire.FileDirectoryParentID)
                Else
                    tmpcol = New Collection
                    DireCol.Add(tmpcol, filedire.FileDirectoryParentID)
                End If
                tmpcol.Add(filedire)
            End If

        Next

    End Sub
    ''' <summary>
    ''' Among the directories grouped under the fixed parent id below, it finds the one whose name
    ''' equals the tab text and adds a node, tagged with the directory id, for each of its
    ''' subdirectories. If no entry matches, the tree stays empty.
    ''' </summary>
    Private Sub LoadDirc(direcol As Collection, tabtype As String)
        Me.TreeViewFamilyType.Nodes.Clear()
        Dim parentid As String = "00000000-0000-0000-0000-000000000000"
        If direcol.Contains(parentid) Then
            Dim tmpcol As Collection = direcol(parentid)
            For i = 1 To tmpcol.Count
                Dim filedire As CXUCSYSDLL.Model.FileAndDirectoryInfo = tmpcol(i)
                If filedire.FileName = tabtype Then
                    If direcol.Contains(filedire.FileID) Then
                        Dim tmpcol1 As Collection = direcol(filedire.FileID)
                        For j = 1 To tmpcol1.Count
                            Dim filedire1 As CXUCSYSDLL.Model.FileAndDirectoryInfo = tmpcol1(j)
                            Dim tmpnode As TreeNode
                            tmpnode = Me.TreeViewFamilyType.Nodes.Add(filedire1.FileName)
                            tmpnode.Tag = filedire1.FileID
                            If direcol.Contains(tmpnode.Tag) Then
                                ' A blank child acts as a placeholder so the node shows an expand
                                ' glyph. LoadDircNode replaces it with the real subdirectories on
                                ' expand.
                                tmpnode.Nodes.Add("")
                            End If
                        Next
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds a node's children from DireCol, using its Tag as the parent id and clearing the
    ''' placeholder first. Children with subdirectories get their own placeholder, so the tree grows
    ''' one level per expand. Expanding again rebuilds the level and discards any grandchildren
    ''' already loaded.
    ''' </summary>
    Private Sub LoadDircNode(direcol As Collection, ByRef node As TreeNode)
        node.Nodes.Clear()
        Dim parentid As String = node.Tag
        If direcol.Contains(parentid) Then
            Dim tmpcol As Collection = direcol(parentid)
            For i = 1 To tmpcol.Count
                Dim filedire As CXUCSYSDLL.Model.FileAndDirectoryInfo = tmpcol(i)
                Dim tmpnode As TreeNode
                tmpnode = node.Nodes.Add(filedire.FileName)
                tmpnode.Tag = filedire.FileID
                If direcol.Contains(tmpnode.Tag) Then
                    tmpnode.Nodes.Add("")
                End If
            Next
        End If
    End Sub

    Private Sub LoadFile(direId As String, BmpCol As Collection)
        ' Clearing first means a folder without previews leaves an empty grid rather than the
        ' previous folder's images.
        Gridfamily.Controls.Clear()
        Gridfamily.DataSource = Nothing
        If BmpCol.Contains(direId) Then
            Dim tmpcol As Collection = BmpCol(direId)
            If tmpcol Is Nothing OrElse tmpcol.Count = 0 Then
                Exit Sub
            End If
            Dim imageitemlist As New List(Of ImageItem)
            For i = 1 To tmpcol.Count
                Dim filedire As CXUCSYSDLL.Model.FileAndDirectoryInfo = tmpcol(i)
                ' Each preview takes two network calls, one for a temporary URL and one for the
                ' image. All of them finish before the grid is bound.
                Dim detail As CXUCSYSDLL.Model.FileDetail = SysAPIObj.GetDownloadFileInfo(filedire.FileID)
                Dim image As Bitmap = ClientCXJsonAccess.DownloadToBitmap(detail.TempDownUrl)
                Dim imageitem As New ImageItem(filedire.FileName, image, True)
                imageitemlist.Add(imageitem)
            Next
            Gridfamily.DataSource = imageitemlist
            ShownDireId = direId
        End If

    End Sub
    Private Sub DownFile(ParentId As String, filename As String, familyCol As Collection)
        ' Preview and component share a name apart from the extension, e.g. "door.png" looks up
        ' "door.rfa"; Replace swaps every ".png" in the name.
        Dim tmpname As String = filename.Replace(".png", ".rfa")
        If familyCol.Contains(ParentId) Then
            Dim tmpcol As Collection = familyCol(ParentId)
            ' A missing folder or component ends silently, with no message.
            If tmpcol.Contains(tmpname) Then
                Dim filedire As CXUCSYSDLL.Model.FileAndDirectoryInfo = tmpcol(tmpname)
                Dim detail As CXUCSYSDLL.Model.FileDetail = SysAPIObj.GetDownloadFileInfo(filedire.FileID)
                ' Nothing means the name resolves outside the download folder, so no file is
                ' written.
                Dim targetPath As String = ResolveDownloadTarget(tmpname)
                If targetPath Is Nothing Then Exit Sub
                Dim IsDownOK As Boolean = ClientCXJsonAccess.HttpDownload(detail.TempDownUrl, targetPath)
                ' A failure is reported using the name without ".png"; a success shows nothing.
                If Not IsDownOK Then MsgBox(filename.Replace(".png", "") & " 下载失败")
            End If
        End If
    End Sub
    Private Sub WinExplorerView1_ContextButtonClick(sender As Object, e As DevExpress.Utils.ContextItemClickEventArgs) Handles WinExplorerView1.ContextButtonClick
        ' DownFile expects FamilyName to be the preview's file name ending in ".png", and
        ' ShownDireId to be the folder that holds it.
        Dim item As ImageItem = WinExplorerView1.GetRow(e.DataItem)
        DownFile(ShownDireId, item.FamilyName, FamilyCol)
    End Sub
    Private Function ResolveDownloadTarget(fileName As String) As String
        Dim basePath As String = IO.Path.GetFullPath(If(String.IsNullOrEmpty(DownLoadPath), ".", DownLoadPath))
        ' The trailing separator stops the prefix check from accepting a sibling folder such as
        ' "C:\app2\" when the base is "C:\app".
        If Not basePath.EndsWith(IO.Path.DirectorySeparatorChar.ToString()) Then basePath &= IO.Path.DirectorySeparatorChar
        Dim targetPath As String = IO.Path.GetFullPath(IO.Path.Combine(basePath, fileName))
        ' For example, base "C:\app\" with name "..\x.rfa" gives "C:\x.rfa", which fails the check
        ' and returns Nothing. A rooted name makes Combine ignore the base and fails the same way.
        If Not targetPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then Return Nothing
        Return targetPath
    End Function
    Private Sub TabControlType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlType.SelectedIndexChanged
        ' SelectedTab is Nothing when the control has no tabs.
        If Me.TabControlType.SelectedTab Is Nothing Then Exit Sub
        Dim tabtype As String = Me.TabControlType.SelectedTab.Text
        LoadDirc(DireCol, tabtype)
    End Sub

    Private Sub TreeViewFamilyType_AfterExpand(sender As Object, e As TreeViewEventArgs) Handles TreeViewFamilyType.AfterExpand
        If e.Node Is Nothing Then Exit Sub
        LoadDircNode(DireCol, e.Node)
    End Sub

    Private Sub TreeViewFamilyType_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeViewFamilyType.NodeMouseClick
        If e.Node Is Nothing Then Exit Sub
        ' Only nodes without children load previews. A folder with subdirectories always has
        ' either its placeholder or real children, so it is skipped even after expansion.
        If e.Node.Nodes.Count > 0 Then Exit Sub
        If e.Node.Tag Is Nothing Then Exit Sub
        LoadFile(e.Node.Tag, BmpCol)
    End Sub
End Class
