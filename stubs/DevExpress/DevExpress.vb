' Stand-in for the DevExpress grid that ShowFamilyDlg shows its pictures in; no registry here serves
' DevExpress. GridControl shows a tile per row of its DataSource, laid out by its MainView.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevExpress.Utils
    Public Enum ContextItemPanel
        Center
    End Enum

    Public Enum ContextItemPosition
        Center
    End Enum

    Public Class ContextItemAlignmentOptions
        Public Property Panel As ContextItemPanel
        Public Property Position As ContextItemPosition
    End Class

    Public Class ContextButton
        Public ReadOnly Property AlignmentOptions As New ContextItemAlignmentOptions
        Public Property Caption As String
        Public Property Id As Guid
        Public Property Name As String
    End Class

    Public Class ContextItemClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As ContextButton
        ''' <summary>The row handle of the tile whose button was clicked.</summary>
        Public ReadOnly Property DataItem As Object

        Public Sub New(item As ContextButton, dataItem As Object)
            Me.Item = item
            Me.DataItem = dataItem
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid
    Public Class GridControl
        Inherits FlowLayoutPanel
        Implements ISupportInitialize
        Private _DataSource As IList
        Public Property MainView As Views.Base.BaseView
        Public ReadOnly Property ViewCollection As New List(Of Views.Base.BaseView)

        Public Sub New()
            AutoScroll = True
        End Sub

        ''' <summary>The rows; setting it shows a tile per row.</summary>
        Public Property DataSource As IList
            Get
                Return _DataSource
            End Get
            Set(value As IList)
                _DataSource = value
                Controls.Clear()
                ' Each tile is built from MainView at once, when DataSource is assigned, so
                ' MainView must be set first or this throws. The real GridControl always has a
                ' view of its own and draws rows lazily.
                For rowHandle As Integer = 0 To If(value Is Nothing, 0, value.Count) - 1
                    Controls.Add(MainView.CreateTile(rowHandle, value(rowHandle)))
                Next
            End Set
        End Property

        ''' <summary>
        ''' BeginInit and EndInit do nothing here. The real GridControl holds back layout and
        ''' redrawing between them.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Columns
    Public Class GridColumn
        Public Property Caption As String
        Public Property FieldName As String
        Public Property Name As String
        Public Property Visible As Boolean
        Public Property VisibleIndex As Integer
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Base
    Public MustInherit Class BaseView
        Inherits Component
        Implements ISupportInitialize
        Public Property GridControl As GridControl
        Public Property Name As String

        Friend MustOverride Function CreateTile(rowHandle As Integer, row As Object) As Control

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.WinExplorer
    Public Enum WinExplorerViewStyle
        Large
    End Enum

    Public Class WinExplorerViewColumns
        Public Property EnabledColumn As Columns.GridColumn
        Public Property SmallImageColumn As Columns.GridColumn
        Public Property TextColumn As Columns.GridColumn
    End Class

    Public Class WinExplorerViewOptionsView
        Public Property AllowHtmlText As Boolean
        Public Property Style As WinExplorerViewStyle
    End Class

    Public Class WinExplorerView
        Inherits Base.BaseView
        Public ReadOnly Property Columns As New List(Of Columns.GridColumn)
        Public ReadOnly Property ColumnSet As New WinExplorerViewColumns
        Public ReadOnly Property ContextButtons As New List(Of Utils.ContextButton)
        Public ReadOnly Property OptionsView As New WinExplorerViewOptionsView
        Public Event ContextButtonClick(sender As Object, e As Utils.ContextItemClickEventArgs)

        Public Function GetRow(rowHandle As Integer) As Object
            Return GridControl.DataSource(rowHandle)
        End Function

        ''' <summary>The picture, the text and a button per context button; enabled as EnabledColumn says.</summary>
        Friend Overrides Function CreateTile(rowHandle As Integer, row As Object) As Control
            ' Every tile is a fixed 130 by 150 panel laid out top to bottom. OptionsView.Style,
            ' AllowHtmlText and each button's AlignmentOptions are stored but never read here,
            ' whereas the real WinExplorerView sizes and places items and context buttons by them.
            Dim tile As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .Size = New Size(130, 150),
                                                  .Enabled = Field(row, ColumnSet.EnabledColumn)}
            tile.Controls.Add(New PictureBox With {.Image = Field(row, ColumnSet.SmallImageColumn), .Size = New Size(120, 80),
                                                   .SizeMode = PictureBoxSizeMode.Zoom})
            tile.Controls.Add(New Label With {.Text = Field(row, ColumnSet.TextColumn), .AutoSize = True})
            For Each contextButton As Utils.ContextButton In ContextButtons
                Dim button As New Button With {.Text = contextButton.Caption, .AutoSize = True}
                AddHandler button.Click, Sub() RaiseEvent ContextButtonClick(Me, New Utils.ContextItemClickEventArgs(contextButton, rowHandle))
                tile.Controls.Add(button)
            Next
            Return tile
        End Function

        Private Shared Function Field(row As Object, column As Columns.GridColumn) As Object
            Return TypeDescriptor.GetProperties(row)(column.FieldName).GetValue(row)
        End Function
    End Class
End Namespace
