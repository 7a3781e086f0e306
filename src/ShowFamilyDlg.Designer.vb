<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShowFamilyDlg
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ContextButton1 As DevExpress.Utils.ContextButton = New DevExpress.Utils.ContextButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TabControlType = New System.Windows.Forms.TabControl()
        Me.Tabjz = New System.Windows.Forms.TabPage()
        Me.Gridfamily = New DevExpress.XtraGrid.GridControl()
        Me.WinExplorerView1 = New DevExpress.XtraGrid.Views.WinExplorer.WinExplorerView()
        Me.bmp = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.FamilyName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IsLoad = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TreeViewFamilyType = New System.Windows.Forms.TreeView()
        Me.Tabjps = New System.Windows.Forms.TabPage()
        Me.Tabnt = New System.Windows.Forms.TabPage()
        Me.Tabdq = New System.Windows.Forms.TabPage()
        Me.Tablxb = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControlType.SuspendLayout()
        Me.Tabjz.SuspendLayout()
        CType(Me.Gridfamily, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WinExplorerView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(537, 405)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'TabControlType
        '
        Me.TabControlType.Controls.Add(Me.Tabjz)
        Me.TabControlType.Controls.Add(Me.Tabjps)
        Me.TabControlType.Controls.Add(Me.Tabnt)
        Me.TabControlType.Controls.Add(Me.Tabdq)
        Me.TabControlType.Controls.Add(Me.Tablxb)
        Me.TabControlType.Location = New System.Drawing.Point(12, 12)
        Me.TabControlType.Name = "TabControlType"
        Me.TabControlType.SelectedIndex = 0
        Me.TabControlType.Size = New System.Drawing.Size(680, 383)
        Me.TabControlType.TabIndex = 3
        '
        'Tabjz
        '
        Me.Tabjz.Controls.Add(Me.Gridfamily)
        Me.Tabjz.Controls.Add(Me.TreeViewFamilyType)
        Me.Tabjz.Location = New System.Drawing.Point(4, 22)
        Me.Tabjz.Name = "Tabjz"
        Me.Tabjz.Padding = New System.Windows.Forms.Padding(3)
        Me.Tabjz.Size = New System.Drawing.Size(672, 357)
        Me.Tabjz.TabIndex = 0
        Me.Tabjz.Text = "土建"
        Me.Tabjz.UseVisualStyleBackColor = True
        '
        'Gridfamily
        '
        Me.Gridfamily.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Gridfamily.Location = New System.Drawing.Point(153, 6)
        Me.Gridfamily.MainView = Me.WinExplorerView1
        Me.Gridfamily.Name = "Gridfamily"
        Me.Gridfamily.Size = New System.Drawing.Size(513, 345)
        Me.Gridfamily.TabIndex = 4
        Me.Gridfamily.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.WinExplorerView1})
        '
        'WinExplorerView1
        '
        Me.WinExplorerView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.bmp, Me.FamilyName, Me.IsLoad})
        Me.WinExplorerView1.ColumnSet.EnabledColumn = Me.IsLoad
        Me.WinExplorerView1.ColumnSet.SmallImageColumn = Me.bmp
        Me.WinExplorerView1.ColumnSet.TextColumn = Me.FamilyName
        ContextButton1.AlignmentOptions.Panel = DevExpress.Utils.ContextItemPanel.Center
        ContextButton1.AlignmentOptions.Position = DevExpress.Utils.ContextItemPosition.Center
        ContextButton1.Caption = "载入项目"
        ContextButton1.Id = New System.Guid("a46ee66d-d6a9-4dac-a6bb-935f9b754d8f")
        ContextButton1.Name = "contextButton1"
        Me.WinExplorerView1.ContextButtons.Add(ContextButton1)
        Me.WinExplorerView1.GridControl = Me.Gridfamily
        Me.WinExplorerView1.Name = "WinExplorerView1"
        Me.WinExplorerView1.OptionsView.AllowHtmlText = True
        Me.WinExplorerView1.OptionsView.Style = DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle.Large
        '
        'bmp
        '
        Me.bmp.Caption = "示意图"
        Me.bmp.FieldName = "bmp"
        Me.bmp.Name = "bmp"
        Me.bmp.Visible = True
        Me.bmp.VisibleIndex = 0
        '
        'FamilyName
        '
        Me.FamilyName.Caption = "名称"
        Me.FamilyName.FieldName = "FamilyName"
        Me.FamilyName.Name = "FamilyName"
        Me.FamilyName.Visible = True
        Me.FamilyName.VisibleIndex = 0
        '
        'IsLoad
        '
        Me.IsLoad.Caption = "载入项目"
        Me.IsLoad.FieldName = "IsLoad"
        Me.IsLoad.Name = "IsLoad"
        Me.IsLoad.Visible = True
        Me.IsLoad.VisibleIndex = 0
        '
        'TreeViewFamilyType
        '
        Me.TreeViewFamilyType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TreeViewFamilyType.Location = New System.Drawing.Point(-4, 0)
        Me.TreeViewFamilyType.Name = "TreeViewFamilyType"
        Me.TreeViewFamilyType.Size = New System.Drawing.Size(151, 348)
        Me.TreeViewFamilyType.TabIndex = 3
        '
        'Tabjps
        '
        Me.Tabjps.Location = New System.Drawing.Point(4, 22)
        Me.Tabjps.Name = "Tabjps"
        Me.Tabjps.Padding = New System.Windows.Forms.Padding(3)
        Me.Tabjps.Size = New System.Drawing.Size(672, 357)
        Me.Tabjps.TabIndex = 2
        Me.Tabjps.Text = "给排水"
        Me.Tabjps.UseVisualStyleBackColor = True
        '
        'Tabnt
        '
        Me.Tabnt.Location = New System.Drawing.Point(4, 22)
        Me.Tabnt.Name = "Tabnt"
        Me.Tabnt.Padding = New System.Windows.Forms.Padding(3)
        Me.Tabnt.Size = New System.Drawing.Size(672, 357)
        Me.Tabnt.TabIndex = 3
        Me.Tabnt.Text = "暖通"
        Me.Tabnt.UseVisualStyleBackColor = True
        '
        'Tabdq
        '
        Me.Tabdq.Location = New System.Drawing.Point(4, 22)
        Me.Tabdq.Name = "Tabdq"
        Me.Tabdq.Padding = New System.Windows.Forms.Padding(3)
        Me.Tabdq.Size = New System.Drawing.Size(672, 357)
        Me.Tabdq.TabIndex = 4
        Me.Tabdq.Text = "电气"
        Me.Tabdq.UseVisualStyleBackColor = True
        '
        'Tablxb
        '
        Me.Tablxb.Location = New System.Drawing.Point(4, 22)
        Me.Tablxb.Name = "Tablxb"
        Me.Tablxb.Size = New System.Drawing.Size(672, 357)
        Me.Tablxb.TabIndex = 5
        Me.Tablxb.Text = "离线包"
        Me.Tablxb.UseVisualStyleBackColor = True
        '
        'ShowFamilyDlg
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(695, 443)
        Me.Controls.Add(Me.TabControlType)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ShowFamilyDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "族库"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControlType.ResumeLayout(False)
        Me.Tabjz.ResumeLayout(False)
        CType(Me.Gridfamily, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WinExplorerView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TabControlType As System.Windows.Forms.TabControl
    Friend WithEvents Tabjz As System.Windows.Forms.TabPage
    Friend WithEvents TreeViewFamilyType As System.Windows.Forms.TreeView
    Friend WithEvents Tabjps As System.Windows.Forms.TabPage
    Friend WithEvents Tabnt As System.Windows.Forms.TabPage
    Friend WithEvents Tabdq As System.Windows.Forms.TabPage
    Friend WithEvents Tablxb As System.Windows.Forms.TabPage
    Friend WithEvents Gridfamily As DevExpress.XtraGrid.GridControl
    Friend WithEvents WinExplorerView1 As DevExpress.XtraGrid.Views.WinExplorer.WinExplorerView
    Friend WithEvents bmp As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FamilyName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents IsLoad As DevExpress.XtraGrid.Columns.GridColumn
End Class
