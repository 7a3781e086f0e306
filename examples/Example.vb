' How another program uses OnLineFamily's library parts: the 族库 dialog and OnLineFamilyClass.
Module Example
    Sub Main()
        Using dialog As New ShowFamilyDlg
            Console.WriteLine("族库: " & dialog.ShowDialog().ToString())
        End Using
        Dim page As CXUCSYSDLL.Model.FilePage = New OnLineFamilyClass().NewSysAPIObj().GetFileDirectoryList("工作空间", "其他文档", 1, 20)
        For Each entry As CXUCSYSDLL.Model.FileAndDirectoryInfo In page.FileList
            Console.WriteLine("工作空间\其他文档: " & entry.FileName)
        Next
    End Sub
End Module
