''' <summary>
''' Checks that the UcSysAPI from NewSysAPIObj reaches the server on its configured port, listing
''' 工作空间\其他文档 from the sample library.
''' </summary>
Public Class OnLineFamilyClassTests
    <Fact>
    Sub NewSysAPIObjReachesTheServerOfItsSetting()
        StartServer()
        Dim page As CXUCSYSDLL.Model.FilePage = New OnLineFamilyClass().NewSysAPIObj().GetFileDirectoryList("工作空间", "其他文档", 1, 20)
        Assert.Equal({"说明.txt"}, page.FileList.Select(Function(entry) entry.FileName))
    End Sub
End Class
