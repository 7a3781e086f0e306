<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FamilyForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FamilyForm))
        Me.TabControlType = New System.Windows.Forms.TabControl()
        Me.Tabjz = New System.Windows.Forms.TabPage()
        Me.Tabjps = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TreeViewFamilyType = New System.Windows.Forms.TreeView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.Tabnt = New System.Windows.Forms.TabPage()
        Me.Tabdq = New System.Windows.Forms.TabPage()
        Me.Tablxb = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtseach = New System.Windows.Forms.TextBox()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.TabControlType.SuspendLayout()
        Me.Tabjps.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlType
        '
        Me.TabControlType.Controls.Add(Me.Tabjz)
        Me.TabControlType.Controls.Add(Me.Tabjps)
        Me.TabControlType.Controls.Add(Me.Tabnt)
        Me.TabControlType.Controls.Add(Me.Tabdq)
        Me.TabControlType.Controls.Add(Me.Tablxb)
        Me.TabControlType.Location = New System.Drawing.Point(3, 5)
        Me.TabControlType.Name = "TabControlType"
        Me.TabControlType.SelectedIndex = 0
        Me.TabControlType.Size = New System.Drawing.Size(774, 388)
        Me.TabControlType.TabIndex = 4
        '
        'Tabjz
        '
        Me.Tabjz.Location = New System.Drawing.Point(4, 22)
        Me.Tabjz.Name = "Tabjz"
        Me.Tabjz.Padding = New System.Windows.Forms.Padding(3)
        Me.Tabjz.Size = New System.Drawing.Size(766, 362)
        Me.Tabjz.TabIndex = 0
        Me.Tabjz.Text = "土建"
        Me.Tabjz.UseVisualStyleBackColor = True
        '
        'Tabjps
        '
        Me.Tabjps.Location = New System.Drawing.Point(4, 22)
        Me.Tabjps.Name = "Tabjps"
        Me.Tabjps.Padding = New System.Windows.Forms.Padding(3)
        Me.Tabjps.Size = New System.Drawing.Size(766, 362)
        Me.Tabjps.TabIndex = 2
        Me.Tabjps.Text = "给排水"
        Me.Tabjps.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Location = New System.Drawing.Point(12, 5)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeViewFamilyType)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPnl)
        Me.SplitContainer1.Size = New System.Drawing.Size(743, 353)
        Me.SplitContainer1.SplitterDistance = 145
        Me.SplitContainer1.TabIndex = 6
        Me.SplitContainer1.Visible = False
        '
        'TreeViewFamilyType
        '
        Me.TreeViewFamilyType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewFamilyType.Location = New System.Drawing.Point(0, 0)
        Me.TreeViewFamilyType.Name = "TreeViewFamilyType"
        Me.TreeViewFamilyType.Size = New System.Drawing.Size(145, 353)
        Me.TreeViewFamilyType.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 320)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(594, 33)
        Me.Panel1.TabIndex = 7
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(101, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "下一页"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(20, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "上一页"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(221, 6)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(69, 21)
        Me.TextBox1.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(305, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(179, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "1/30页，共100条记录，每页10条"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(182, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "跳转"
        '
        'TableLayoutPnl
        '
        Me.TableLayoutPnl.BackColor = System.Drawing.Color.White
        Me.TableLayoutPnl.ColumnCount = 5
        Me.TableLayoutPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPnl.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPnl.Name = "TableLayoutPnl"
        Me.TableLayoutPnl.RowCount = 2
        Me.TableLayoutPnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPnl.Size = New System.Drawing.Size(594, 353)
        Me.TableLayoutPnl.TabIndex = 4
        '
        'Tabnt
        '
        Me.Tabnt.Location = New System.Drawing.Point(4, 22)
        Me.Tabnt.Name = "Tabnt"
        Me.Tabnt.Padding = New System.Windows.Forms.Padding(3)
        Me.Tabnt.Size = New System.Drawing.Size(766, 362)
        Me.Tabnt.TabIndex = 3
        Me.Tabnt.Text = "暖通"
        Me.Tabnt.UseVisualStyleBackColor = True
        '
        'Tabdq
        '
        Me.Tabdq.Location = New System.Drawing.Point(4, 22)
        Me.Tabdq.Name = "Tabdq"
        Me.Tabdq.Padding = New System.Windows.Forms.Padding(3)
        Me.Tabdq.Size = New System.Drawing.Size(766, 362)
        Me.Tabdq.TabIndex = 4
        Me.Tabdq.Text = "电气"
        Me.Tabdq.UseVisualStyleBackColor = True
        '
        'Tablxb
        '
        Me.Tablxb.Location = New System.Drawing.Point(4, 22)
        Me.Tablxb.Name = "Tablxb"
        Me.Tablxb.Size = New System.Drawing.Size(766, 362)
        Me.Tablxb.TabIndex = 5
        Me.Tablxb.Text = "离线包"
        Me.Tablxb.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(622, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 12)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "查找:"
        '
        'txtseach
        '
        Me.txtseach.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtseach.Location = New System.Drawing.Point(668, 4)
        Me.txtseach.Name = "txtseach"
        Me.txtseach.Size = New System.Drawing.Size(100, 21)
        Me.txtseach.TabIndex = 5
        '
        'BtnClose
        '
        Me.BtnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnClose.Location = New System.Drawing.Point(694, 399)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(75, 23)
        Me.BtnClose.TabIndex = 6
        Me.BtnClose.Text = "关闭"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'FamilyForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(778, 433)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.txtseach)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TabControlType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FamilyForm"
        Me.Text = "在线族库"
        Me.TabControlType.ResumeLayout(False)
        Me.Tabjps.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TabControlType As TabControl
    Friend WithEvents Tabjz As TabPage
    Friend WithEvents Tabjps As TabPage
    Friend WithEvents Tabnt As TabPage
    Friend WithEvents Tabdq As TabPage
    Friend WithEvents Tablxb As TabPage
    Friend WithEvents Label1 As Label
    Friend WithEvents txtseach As TextBox
    Friend WithEvents BtnClose As Button
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents TreeViewFamilyType As TreeView
    Friend WithEvents TableLayoutPnl As TableLayoutPanel
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Protected WithEvents Panel1 As Panel
End Class
