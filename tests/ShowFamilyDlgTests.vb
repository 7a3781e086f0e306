''' <summary>
''' Checks ShowFamilyDlg against the DocServer module on the sample library, opening a new dialog
''' for each test and disposing of it afterwards. Each item in Gridfamily is a tile from the grid:
''' control 0 is the picture, 1 is the name label and 2 is the first context button, which loads the
''' component. The private ResolveDownloadTarget is reached by reflection. A bare file name resolves
''' inside the program's folder, while an absolute path, or one that climbs out with .., gives
''' Nothing. The loading test deletes its downloaded file in Finally, so later runs start without
''' it.
''' </summary>
Public Class ShowFamilyDlgTests
    Implements IDisposable
    Private ReadOnly Dialog As ShowFamilyDlg

    Public Sub New()
        StartServer()
        Dialog = Open(Of ShowFamilyDlg)()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dialog.Dispose()
    End Sub

    <Fact>
    Sub OpenShowsTheFoldersOfTheFirstTab()
        Assert.Equal({"楼梯", "门窗"}, Names(Dialog.TreeViewFamilyType.Nodes))
    End Sub

    <Fact>
    Sub OpenLoadsEveryPageOfALargeLibrary()
        Serving(LargeLibrary(), Sub()
                                    Using large As ShowFamilyDlg = Open(Of ShowFamilyDlg)()
                                        Assert.Equal(LargeFolders, Names(large.TreeViewFamilyType.Nodes))
                                    End Using
                                End Sub)
    End Sub

    <Fact>
    Sub SwitchingTabsReloadsTheTreeWithTheTabsFolders()
        Dialog.TabControlType.SelectedIndex = 1
        Assert.Equal({"阀门"}, Names(Dialog.TreeViewFamilyType.Nodes))
    End Sub

    <Fact>
    Sub ExpandingAFolderReplacesThePlaceholderWithItsSubfolders()
        Dialog.TreeViewFamilyType.Nodes(1).Expand()
        Assert.Equal({"门"}, Names(Dialog.TreeViewFamilyType.Nodes(1).Nodes))
    End Sub

    <Fact>
    Sub ClickingALeafFolderShowsAnItemPerPicture()
        OpenDoors(Dialog.TreeViewFamilyType)
        Dim items As IEnumerable(Of Control) = Dialog.Gridfamily.Controls.Cast(Of Control)
        Assert.Equal({"单扇门.png", "双扇门.png"}, items.Select(Function(item) item.Controls(1).Text))
        Assert.All(items, Sub(item) Assert.NotNull(CType(item.Controls(0), PictureBox).Image))
    End Sub

    <Fact>
    Sub LoadingAnItemDownloadsItsComponentIntoTheProgramsFolder()
        OpenDoors(Dialog.TreeViewFamilyType)
        Dim target As String = IO.Path.Combine(ProgramFolder, "单扇门.rfa")
        Try
            CType(Dialog.Gridfamily.Controls(0).Controls(2), Button).PerformClick()
            Assert.Equal(Sample("土建/门窗/门/单扇门.rfa"), IO.File.ReadAllBytes(target))
        Finally
            IO.File.Delete(target)
        End Try
    End Sub

    <Fact>
    Sub DownloadTargetsOutsideTheProgramsFolderAreTurnedDown()
        Dim resolve As Reflection.MethodInfo = GetType(ShowFamilyDlg).GetMethod("ResolveDownloadTarget", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Assert.Equal(IO.Path.Combine(ProgramFolder, "门.rfa"), resolve.Invoke(Dialog, {"门.rfa"}))
        Assert.Null(resolve.Invoke(Dialog, {"/tmp/门.rfa"}))
        Assert.Null(resolve.Invoke(Dialog, {"../门.rfa"}))
    End Sub

    <Fact>
    Sub OkAndCancelCloseTheDialogWithTheirResults()
        Dialog.OK_Button.PerformClick()
        Assert.Equal(DialogResult.OK, Dialog.DialogResult)
        Using other As ShowFamilyDlg = Open(Of ShowFamilyDlg)()
            other.Cancel_Button.PerformClick()
            Assert.Equal(DialogResult.Cancel, other.DialogResult)
            Assert.True(other.IsDisposed)
        End Using
    End Sub
End Class
