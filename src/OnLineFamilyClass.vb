' Creates a CXUCSYSDLL.UcSysAPI object from the OnLineFamilyUrl app setting, keeps it in a private
' field, and returns it after one directory-list call.
Imports System.Windows.Forms

Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Tile
Imports DevExpress.XtraGrid.Views.Grid

Public Class OnLineFamilyClass
    Private SysAPIObj As CXUCSYSDLL.UcSysAPI

    Public Sub New()

    End Sub


    Public Function NewSysAPIObj() As CXUCSYSDLL.UcSysAPI
        ' Each call replaces the stored object with a new one.
        SysAPIObj = New CXUCSYSDLL.UcSysAPI(ConfigurationManager.AppSettings("OnLineFamilyUrl"), "200002", "<password>")

        ' The returned list is discarded.
        SysAPIObj.GetFileDirectoryList("工作空间", "其他文档", 1, 20)

        Return SysAPIObj
    End Function

End Class
