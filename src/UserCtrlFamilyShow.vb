''' <summary>
''' Shows one family's image and name with a load button, and hands button clicks back to the host
''' through DownLoadEvent. Init only stores values, and the Load handler copies them into the
''' controls, so Init must run before the control first loads for its data to appear.
''' </summary>
Public Class UserCtrlFamilyShow
    Public Event DownLoadEvent(ParentId As String, filename As String, userctl As UserCtrlFamilyShow)
    Private IsLoad As Boolean = True
    Private bmp As Bitmap
    Private familyName As String = ""
    Private ParentId As String = ""
    Public Sub Init(IsLoad As Boolean, bmp As Bitmap, familyName As String, ParentId As String)
        Me.IsLoad = IsLoad
        Me.bmp = bmp
        Me.familyName = familyName
        Me.ParentId = ParentId
    End Sub
    Public Sub SetEnble(IsEnble As Boolean)
        BtnLoad.Enabled = IsEnble
        PictureBox1.Enabled = IsEnble
    End Sub
    Private Sub BtnLoad_Click(sender As Object, e As EventArgs) Handles BtnLoad.Click
        ' Passing Me lets the handler disable or highlight this exact control through SetEnble or
        ' SetBackColor.
        RaiseEvent DownLoadEvent(ParentId, familyName, Me)
    End Sub
    Function GetParentId() As String
        Return ParentId
    End Function
    Private Sub UserCtrlFamilyShow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PictureBox1.Image = bmp
        ' Removes every ".png" occurrence, so "Oak.png" shows as "Oak".
        LabFamilyName.Text = familyName.Replace(".png", "")
        PictureBox1.Enabled = IsLoad
        BtnLoad.Enabled = IsLoad
    End Sub
    Public Sub SetBackColor(isselect As Boolean)
        If isselect Then
            BtnLoad.BackColor = SystemColors.Highlight
        Else
            BtnLoad.BackColor = SystemColors.Control
        End If

    End Sub
End Class
