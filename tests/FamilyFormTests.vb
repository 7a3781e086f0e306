''' <summary>
''' Checks FamilyForm against the DocServer module serving the sample library. Each test opens a new
''' window, and the shared server is started only when none is running. Tree and Panel reach into
''' the selected tab's SplitContainer: Panel1 holds the folder tree, and Panel2 holds the tile panel
''' TableLayoutPnl and the pager pnl. In the pager, controls 0 and 1 are the buttons that move the
''' page, 3 holds the page number and 4 the summary line. Tests that need another library or no
''' server go through Serving, which serves the sample again afterwards. The loading test deletes
''' and rewrites RFA\双扇门.rfa in the program's folder.
''' </summary>
Public Class FamilyFormTests
    Implements IDisposable
    Private ReadOnly Window As FamilyForm

    Public Sub New()
        StartServer()
        Window = Open(Of FamilyForm)()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Window.Dispose()
    End Sub

    Private Shared Function Tree(window As FamilyForm) As TreeView
        Return CType(window.TabControlType.SelectedTab.Controls(0), SplitContainer).Panel1.Controls(0)
    End Function

    Private Function Panel(name As String) As Control.ControlCollection
        Return CType(Window.TabControlType.SelectedTab.Controls(0), SplitContainer).Panel2.Controls(name).Controls
    End Function

    Private Function TileNames() As IEnumerable(Of String)
        Return Panel("TableLayoutPnl").Cast(Of UserCtrlFamilyShow).Select(Function(tile) tile.LabFamilyName.Text)
    End Function

    <Fact>
    Sub OpenShowsTheFoldersOfTheFirstTabWithExpandGlyphs()
        Assert.Equal({"楼梯", "门窗"}, Names(Tree(Window).Nodes))
        Assert.Empty(Tree(Window).Nodes(0).Nodes)
        Assert.Single(Tree(Window).Nodes(1).Nodes)
    End Sub

    <Fact>
    Sub OpenLoadsEveryPageOfALargeLibrary()
        Serving(LargeLibrary(), Sub()
                                    Using large As FamilyForm = Open(Of FamilyForm)()
                                        Assert.Equal(LargeFolders, Names(Tree(large).Nodes))
                                    End Using
                                End Sub)
    End Sub

    <Fact>
    Sub SwitchingTabsBuildsEachTabsTreeOnceAndReloadsItLater()
        Tree(Window).Nodes(1).Expand()
        Window.TabControlType.SelectedIndex = 1
        Assert.Equal({"阀门"}, Names(Tree(Window).Nodes))
        Assert.True(Tree(Window).Visible)
        Window.TabControlType.SelectedIndex = 0
        Assert.Single(Window.TabControlType.SelectedTab.Controls)
        Assert.False(Tree(Window).Nodes(1).IsExpanded)
    End Sub

    <Fact>
    Sub ExpandingAFolderReplacesThePlaceholderWithItsSubfolders()
        Tree(Window).Nodes(1).Expand()
        Assert.Equal({"门"}, Names(Tree(Window).Nodes(1).Nodes))
    End Sub

    <Fact>
    Sub ClickingALeafFolderShowsATilePerPictureAndThePager()
        OpenDoors(Tree(Window))
        Assert.Equal({"单扇门", "双扇门"}, TileNames())
        Assert.NotNull(CType(Panel("TableLayoutPnl")(0), UserCtrlFamilyShow).PictureBox1.Image)
        Assert.Equal("1/1页，共2条记录，每页10条", Panel("pnl")(4).Text)
    End Sub

    <Fact>
    Sub PagerButtonsKeepThePageWithinItsBounds()
        OpenDoors(Tree(Window))
        CType(Panel("pnl")(1), Button).PerformClick()
        Assert.Equal("1", Panel("pnl")(3).Text)
        CType(Panel("pnl")(0), Button).PerformClick()
        Assert.Equal("1", Panel("pnl")(3).Text)
        Panel("pnl")(3).Text = "一"
        CType(Panel("pnl")(0), Button).PerformClick()
        CType(Panel("pnl")(1), Button).PerformClick()
        Assert.Equal("一", Panel("pnl")(3).Text)
    End Sub

    <Fact>
    Sub LoadingATileDownloadsItsComponentIntoRfaAndDisablesIt()
        OpenDoors(Tree(Window))
        Dim tile As UserCtrlFamilyShow = Panel("TableLayoutPnl")(1)
        Dim target As String = IO.Path.Combine(ProgramFolder, "RFA", "双扇门.rfa")
        IO.File.Delete(target)
        tile.BtnLoad.PerformClick()
        Assert.Equal(Sample("土建/门窗/门/双扇门.rfa"), IO.File.ReadAllBytes(target))
        Assert.False(tile.BtnLoad.Enabled)
    End Sub

    <Fact>
    Sub LoadingATileWithoutAComponentSaysSoAndLeavesItEnabled()
        Window.TabControlType.SelectedIndex = 1
        ClickNode(Tree(Window), Tree(Window).Nodes(0))
        Dim tile As UserCtrlFamilyShow = Panel("TableLayoutPnl")(0)
        Assert.Equal("蝶阀", tile.LabFamilyName.Text)
        Assert.True(ShowsMessage(Sub() tile.BtnLoad.PerformClick()))
        Assert.True(tile.BtnLoad.Enabled)
    End Sub

    <Fact>
    Sub SearchKeepsTheTilesWhoseNamesContainTheText()
        OpenDoors(Tree(Window))
        Window.txtseach.Text = "双"
        Assert.Equal({"双扇门"}, TileNames())
        Window.txtseach.Text = "窗"
        Assert.Empty(TileNames())
        Window.txtseach.Text = ""
        Assert.Equal({"单扇门", "双扇门"}, TileNames())
    End Sub

    <Fact>
    Sub CloseClosesTheWindow()
        Window.BtnClose.PerformClick()
        Assert.True(Window.IsDisposed)
    End Sub

    <Fact>
    Sub WithoutTheServerTheWindowOpensWithEmptyTrees()
        Serving(Nothing, Sub()
                             Using alone As FamilyForm = Open(Of FamilyForm)()
                                 Assert.Empty(Tree(alone).Nodes)
                             End Using
                         End Sub)
    End Sub
End Class
