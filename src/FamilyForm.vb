Imports CXUCSYSDLL
''' <summary>
''' Holds the API client used for every directory listing, download-info request and file download
''' in this form.
''' </summary>
Public Class FamilyForm
    Private SysAPIObj As UcSysAPI
    Private Function NewSysAPIObj() As UcSysAPI
        ' The client is built from the "SysAPIUrl" application setting and the fixed argument
        ' "50001"; the created instance is stored in the field as well as returned.
        SysAPIObj = New UcSysAPI(ConfigurationManager.AppSettings("SysAPIUrl"), "50001")
        Return SysAPIObj
    End Function
    Private Sub FamilyForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call NewSysAPIObj()

        ' The path is built from the running assembly's own file path, so the "\..\" step climbs
        ' out of the file name into its folder, and downloaded .rfa files go to the RFA folder
        ' beside the executable.
        DownLoadPath = Reflection.Assembly.GetExecutingAssembly().Location & "\..\RFA\"
        ' LoadInfo receives the three form fields ByRef, so they are replaced with new, filled
        ' collections before any tab is built.
        Call LoadInfo(DireCol, FamilyCol, BmpCol)
        Me.TabControlType.SelectedIndex = 0
        ' Setting SelectedIndex to 0 when it is already 0 raises no SelectedIndexChanged event, so
        ' the handler is called directly to build the first tab.
        Call TabControlType_SelectedIndexChanged(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Fetches the whole listing once and sorts every entry into three lookups keyed by parent
    ''' directory ID: subdirectories into DireCol, .png previews into BmpCol, and all other files
    ''' into FamilyCol.
    ''' </summary>
    Private Sub LoadInfo(ByRef DireCol As Collection, ByRef FamilyCol As Collection, ByRef BmpCol As Collection)
        DireCol = New Collection
        FamilyCol = New Collection
        BmpCol = New Collection

        ' Page 1 is fetched with a page size of 20; if it returns Nothing, the three collections
        ' stay empty.
        Dim FilePage As Model.FilePage = Me.SysAPIObj.GetFileDirectoryList("", "", 1, 20)
        If FilePage Is Nothing Then Return
        '后续各页接在第一页之后，直到某页不满20条
        Dim NextPage As Model.FilePage = FilePage
        Do While NextPage IsNot Nothing AndAlso NextPage.FileList.Count = 20
            ' The next page number comes from the rows gathered so far: after one full page 20 \
            ' 20 + 1 = 2, and after two full pages 40 \ 20 + 1 = 3.
            NextPage = Me.SysAPIObj.GetFileDirectoryList("", "", FilePage.FileList.Count \ 20 + 1, 20)
            If NextPage IsNot Nothing Then FilePage.FileList.AddRange(NextPage.FileList)
        Loop
        For i As Integer = 0 To FilePage.FileList.Count - 1
            Dim FileInfo As Model.FileAndDirectoryInfo = FilePage.FileList(i)
            If FileInfo.FileType = "File" Then
                If FileInfo.FileExtension = ".png" Then
                    Dim FirCol As Collection = Nothing
                    ' Each parent ID gets its own inner Collection, created the first time that ID
                    ' is seen and stored under the ID as key.
                    If BmpCol.Contains(FileInfo.FileDirectoryParentID) = True Then
                        FirCol = BmpCol(FileInfo.FileDirectoryParentID)
                    Else
                        FirCol = New Collection
                        BmpCol.Add(FirCol, FileInfo.FileDirectoryParentID)
                    End If

                    FirCol.Add(FileInfo)
                Else
                    Dim FirCol As Collection = Nothing
                    If FamilyCol.Contains(FileInfo.FileDirectoryParentID) = True Then
                        FirCol = FamilyCol(FileInfo.FileDirectoryParentID)
                    Else
                        FirCol = New Collection
                        FamilyCol.Add(FirCol, FileInfo.FileDirectoryParentID)
                    End If

                    ' Files other than .png are keyed by file name inside their directory group,
                    ' so DownFile can find them by name; a second file with the same name in one
                    ' directory would make Add raise an error.
                    FirCol.Add(FileInfo, FileInfo.FileName)
                End If
            ElseIf FileInfo.FileType = "Directory" Then
                Dim FirCol As Collection = Nothing
                If DireCol.Contains(FileInfo.FileDirectoryParentID) = True Then
                    FirCol = DireCol(FileInfo.FileDirectoryParentID)
                Else
                    FirCol = New Collection
                    DireCol.Add(FirCol, FileInfo.FileDirectoryParentID)
                End If

                FirCol.Add(FileInfo)
            End If

        Next
    End Sub
    ''' <summary>
    ''' Fills the tree with the children of the first-level directory whose name equals the tab's
    ''' text; deeper levels are loaded only when a node is expanded.
    ''' </summary>
    Private Sub LoadDirc(direcol As Collection, tabtype As String, ByRef TreeViewFamilyType As TreeView)
        TreeViewFamilyType.Nodes.Clear()
        Dim id As String = "00000000-0000-0000-0000-000000000000"
        ' Entries grouped under this fixed parent ID are scanned for the one whose name matches
        ' tabtype.
        If direcol.Contains(id) = True Then
            Dim tmp As Collection = direcol(id)
            For i As Integer = 1 To tmp.Count
                Dim dire As Model.FileAndDirectoryInfo = tmp(i)
                If dire.FileName = tabtype Then
                    '第一个添加的子节点
                    If direcol.Contains(dire.FileID) = True Then
                        Dim col As Collection = direcol.Item(dire.FileID)
                        For j As Integer = 1 To col.Count
                            Dim tmpdire As Model.FileAndDirectoryInfo = col(j)
                            Dim node As TreeNode = TreeViewFamilyType.Nodes.Add(tmpdire.FileName)
                            node.Tag = tmpdire.FileID
                            If direcol.Contains(node.Tag) = True Then
                                ' An empty placeholder child makes the expand arrow appear for
                                ' directories that have subdirectories; LoadDircNode replaces it
                                ' on expansion.
                                node.Nodes.Add("")
                            End If
                        Next
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Called on every expansion, it clears the node's children, including the placeholder, and
    ''' rebuilds them from DireCol using the directory ID stored in node.Tag.
    ''' </summary>
    Private Sub LoadDircNode(direcol As Collection, ByRef node As TreeNode)
        node.Nodes.Clear()
        Dim id As String = node.Tag
        If direcol.Contains(id) = True Then
            Dim tmp As Collection = direcol(id)
            For i As Integer = 1 To tmp.Count
                Dim dire As Model.FileAndDirectoryInfo = tmp(i)

                Dim addnode As TreeNode = node.Nodes.Add(dire.FileName)
                addnode.Tag = dire.FileID
                If direcol.Contains(addnode.Tag) = True Then
                    addnode.Nodes.Add("")
                End If

            Next
        End If
    End Sub
    ''' <summary>
    ''' Shows one tile per .png preview in the chosen directory and builds the paging bar below the
    ''' tiles.
    ''' </summary>
    Private Sub LoadFile(direId As String, BmpCol As Collection, ByRef TableLayoutPnl As TableLayoutPanel, ByRef pnl As Panel)
        TableLayoutPnl.Controls.Clear()
        pnl.Controls.Clear()
        ' The directory ID is kept in the panel's Tag before any early return, so the search box
        ' filters this directory even when it has no previews.
        TableLayoutPnl.Tag = direId
        If BmpCol.Contains(direId) = False Then Return

        Dim col As Collection = BmpCol(direId)
        If col Is Nothing Then Return
        If col.Count = 0 Then Return


        For i As Integer = 1 To col.Count
            Dim fileinfo As Model.FileAndDirectoryInfo = col(i)
            ' Each preview costs one download-info request and one bitmap download, made one after
            ' another.
            Dim detail As Model.FileDetail = Me.SysAPIObj.GetDownloadFileInfo(fileinfo.FileID)
            Dim bmp As Drawing.Bitmap = ClientCXJsonAccess.DownloadToBitmap(detail.NewTempDownUrl())
            Dim tmp As New UserCtrlFamilyShow
            tmp.Init(True, bmp, detail.FileName, fileinfo.FileDirectoryParentID)
            tmp.Dock = Windows.Forms.DockStyle.Fill
            AddHandler tmp.DownLoadEvent, AddressOf Me.DownLoadEvent
            tmp.Show()
            TableLayoutPnl.Controls.Add(tmp)
        Next

        Dim Btnup As New Button
        ' The controls are added in a fixed order: up button, down button, label, page box. The
        ' button handlers rely on this and read the page box as Controls(3).
        pnl.Controls.Add(Btnup)
        Btnup.Text = "上一页"
        Btnup.Location = New System.Drawing.Point(20, 5)
        AddHandler Btnup.Click, AddressOf Btnup_Click
        Dim Btndown As New Button
        pnl.Controls.Add(Btndown)
        Btndown.Text = "下一页"
        Btndown.Location = New System.Drawing.Point(100, 5)
        AddHandler Btndown.Click, AddressOf Btndown_Click

        '显示页码等信息
        Dim LBTo As New Label
        LBTo.Text = "跳转"
        LBTo.AutoSize = True
        pnl.Controls.Add(LBTo)
        LBTo.Location = New System.Drawing.Point(182, 12)
        ' Pages hold 10 items each, so 23 previews give Ceiling(2.3) = 3 pages.
        Dim pages As Integer = Math.Ceiling(col.Count / 10)
        Dim pagetextbox As New TextBox
        ' The page count is stored in the text box's Name, which Btndown_Click compares with the
        ' current text to stop at the last page.
        pagetextbox.Name = pages
        pnl.Controls.Add(pagetextbox)
        pagetextbox.Location = New System.Drawing.Point(220, 6)
        pagetextbox.Width = 80
        pagetextbox.Text = "1"
        Dim LallRecords As New Label
        LallRecords.Text = "1" & "/" & pages.ToString & "页，共" & col.Count.ToString & "条记录" + "，每页10条"
        LallRecords.AutoSize = True
        pnl.Controls.Add(LallRecords)
        LallRecords.Location = New System.Drawing.Point(305, 12)
    End Sub
    ''' <summary>
    ''' Raised by a preview tile. On success the tile is disabled; on failure a message names the
    ''' item without its .png suffix.
    ''' </summary>
    Private Sub DownLoadEvent(ParentId As String, filename As String, userctl As UserCtrlFamilyShow)
        If DownFile(ParentId, filename, FamilyCol) Then
            userctl.SetEnble(False)
        Else
            MsgBox(filename.Replace(".png", "") & " 下载失败")
        End If
    End Sub
    ''' <summary>
    ''' A preview "x.png" pairs with "x.rfa" in the same parent directory, found through the name
    ''' keys set in LoadInfo. It returns False when either the directory or the .rfa name is not
    ''' found.
    ''' </summary>
    Private Function DownFile(ParentId As String, filename As String, familyCol As Collection) As Boolean
        If familyCol.Contains(ParentId) = True Then
            Dim col As Collection = familyCol(ParentId)
            Dim rfaName As String = filename.Replace(".png", ".rfa")
            If col.Contains(rfaName) = True Then
                '可下载
                Dim fileinfo As Model.FileAndDirectoryInfo = col(rfaName)
                Dim detail As Model.FileDetail = Me.SysAPIObj.GetDownloadFileInfo(fileinfo.FileID)
                ' The result is whatever HttpDownload returns for saving the file under
                ' DownLoadPath.
                Return ClientCXJsonAccess.HttpDownload(detail.NewTempDownUrl(), DownLoadPath & rfaName)
            End If
        End If
        Return False
    End Function
    Private Sub TabControlType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlType.SelectedIndexChanged
        If TabControlType.SelectedTab Is Nothing Then Return
        ' A tab with no controls has not been visited yet, so its tree and its tile and paging
        ' panels are built once; later visits only reload the tree.
        If TabControlType.SelectedTab.Controls.Count = 0 Then
            '如果还有未加载
            Dim splitCtrl As New SplitContainer
            TabControlType.SelectedTab.Controls.Add(splitCtrl)
            splitCtrl.Dock = DockStyle.Fill
            ' With 5 columns at 20% each, tiles fill the panel five to a row.
            splitCtrl.SplitterDistance = 148

            Dim TreeViewFamilyType As New System.Windows.Forms.TreeView
            splitCtrl.Panel1.Controls.Add(TreeViewFamilyType)
            AddHandler TreeViewFamilyType.AfterExpand, AddressOf TreeViewFamilyType_AfterExpand
            AddHandler TreeViewFamilyType.NodeMouseClick, AddressOf TreeViewFamilyType_NodeMouseClick

            TreeViewFamilyType.Dock = DockStyle.Fill

            Dim Pnl As New Panel
            Pnl.Name = "pnl"
            Pnl.Height = 33
            splitCtrl.Panel2.Controls.Add(Pnl)
            Pnl.Dock = DockStyle.Bottom

            Dim TableLayoutPnl As New TableLayoutPanel
            TableLayoutPnl.Name = "TableLayoutPnl"
            splitCtrl.Panel2.Controls.Add(TableLayoutPnl)
            TableLayoutPnl.Dock = DockStyle.Fill
            TableLayoutPnl.ColumnCount = 5 '设置TableLayoutPanel的列数
            TableLayoutPnl.AutoScroll = True
            For i As Integer = 0 To TableLayoutPnl.ColumnCount - 1 '循环设置每列的宽度
                Dim X As New ColumnStyle
                X.SizeType = SizeType.Percent
                X.Width = 20
                TableLayoutPnl.ColumnStyles.Add(X)
            Next
            TableLayoutPnl.RowCount = 2


            Call LoadDirc(DireCol, TabControlType.SelectedTab.Text, TreeViewFamilyType)
        Else
            ' The SplitContainer is the only control this handler adds to a tab, so it is found at
            ' Controls(0).
            Dim splitCtrl As SplitContainer = TabControlType.SelectedTab.Controls(0)
            Dim TreeViewFamilyType As TreeView = splitCtrl.Panel1.Controls(0)
            Call LoadDirc(DireCol, TabControlType.SelectedTab.Text, TreeViewFamilyType)
        End If

    End Sub
    Private Sub TreeViewFamilyType_AfterExpand(sender As Object, e As TreeViewEventArgs)
        If e.Node Is Nothing Then Return

        Call LoadDircNode(DireCol, e.Node)
    End Sub

    Private Sub TreeViewFamilyType_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs)
        If e.Node Is Nothing Then Return
        ' Only nodes with no children load previews. An unexpanded directory still holds its
        ' placeholder child, so clicking it is ignored.
        If e.Node.Nodes.Count > 0 Then Return
        If e.Node.Tag Is Nothing Then Return
        Dim splitCtrl As SplitContainer = TabControlType.SelectedTab.Controls(0)
        ' The panels are found by the Name keys "TableLayoutPnl" and "pnl" set when the tab was
        ' built.
        Dim TableLayoutPnl As TableLayoutPanel = splitCtrl.Panel2.Controls("TableLayoutPnl")
        Dim pnl As Panel = splitCtrl.Panel2.Controls("pnl")
        Call LoadFile(e.Node.Tag, BmpCol, TableLayoutPnl, pnl)
    End Sub

    ''' <summary>
    ''' Each maps a parent directory ID to a Collection of entries: DireCol holds subdirectories,
    ''' FamilyCol holds non-.png files keyed by name, and BmpCol holds .png previews.
    ''' </summary>
    Private DireCol As Collection
    Private FamilyCol As Collection
    Private BmpCol As Collection

    Private DownLoadPath As String = ""


    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the tiles of the directory stored in the panel's Tag, keeping only items whose name
    ''' contains the typed text. The match is case-sensitive, and empty text matches every item.
    ''' </summary>
    Private Sub txtseach_TextChanged(sender As Object, e As EventArgs) Handles txtseach.TextChanged
        If BmpCol Is Nothing Then Return
        Dim splitCtrl As SplitContainer = TabControlType.SelectedTab.Controls(0)
        Dim TableLayoutPnl As TableLayoutPanel = splitCtrl.Panel2.Controls("TableLayoutPnl")
        If TableLayoutPnl.Tag Is Nothing Then Return
        Dim ParentId As String = TableLayoutPnl.Tag
        TableLayoutPnl.Controls.Clear()
        If BmpCol.Contains(ParentId) = False Then Return
        Dim col As Collection = BmpCol(ParentId)
        For i As Integer = 1 To col.Count
            Dim fileinfo As Model.FileAndDirectoryInfo = col(i)
            ' Download info is requested for every entry on each keystroke, but a bitmap is
            ' downloaded only for names that match.
            Dim detail As Model.FileDetail = Me.SysAPIObj.GetDownloadFileInfo(fileinfo.FileID)
            If detail.FileName.Contains(txtseach.Text) = True Then
                Dim bmp As Drawing.Bitmap = ClientCXJsonAccess.DownloadToBitmap(detail.NewTempDownUrl())
                Dim tmp As New UserCtrlFamilyShow
                tmp.Init(True, bmp, detail.FileName, fileinfo.FileDirectoryParentID)
                tmp.Dock = Windows.Forms.DockStyle.Fill
                AddHandler tmp.DownLoadEvent, AddressOf Me.DownLoadEvent
                tmp.Show()
                TableLayoutPnl.Controls.Add(tmp)
            End If
        Next


    End Sub

    Private Sub Btnup_Click(sender As Object, e As EventArgs)
        Dim btn As Button = sender
        ' Index 3 is the page box because of the order in which LoadFile adds the paging controls.
        Dim pageBox As TextBox = btn.Parent.Controls(3)
        If Not Integer.TryParse(pageBox.Text, Nothing) Then Return
        ' Text that is not a number is ignored, and page 1 is the lower bound.
        If CInt(pageBox.Text) = 1 Then Return

        pageBox.Text = CInt(pageBox.Text) - 1
    End Sub
    Private Sub Btndown_Click(sender As Object, e As EventArgs)

        Dim btn As Button = sender
        Dim pageBox As TextBox = btn.Parent.Controls(3)
        ' With 3 pages and "3" in the box, Text equals Name and the click does nothing.
        If pageBox.Text = pageBox.Name Then Return
        If Not Integer.TryParse(pageBox.Text, Nothing) Then Return
        pageBox.Text = CInt(pageBox.Text) + 1

    End Sub

End Class
