Partial Public Class smartesaleinventory
    Inherits System.Windows.Forms.Form

    Dim Photop1Back As PhotoScreen
    Dim Photop4Back As PhotoScreen

    ''' <summary>
    ''' The record a photo belongs to: the one being edited on Panel1 (TextBox3), else the one under
    ''' the view's cursor.
    ''' </summary>
    Function PhotoRecordName(ByVal Edit As Boolean) As String
        If Edit Then Return Trim(TextBox3.Text)
        Return Trim(FillerSt3.Substring((Countd1 + UpButtom) * 100 + 2, 24))
    End Function

    ''' <summary>
    ''' Stores the image Source as the record's photo and redraws the view so that its G mark shows;
    ''' NoneText is said when there is no image. The title of the screen shown stays.
    ''' </summary>
    Sub PhotoSave(ByVal Source As String, ByVal RecName As String, ByVal NoneText As String)
        If RecName = "" Then
            MsgBox("名称是空白.", MsgBoxStyle.OKOnly, "提示")
            Exit Sub
        End If
        If StorePhoto(Source, RunDataInventoryJPG, RecName) = False Then
            MsgBox(NoneText, MsgBoxStyle.OKOnly, "提示")
            Exit Sub
        End If
        PhotoRedraw()
    End Sub

    Sub PhotoRedraw()
        Dim Title As String = Me.Text
        InitDraw3()
        DisIma(0)
        Me.Text = Title
    End Sub

    ''' <summary>
    ''' Shows the image FileName in Panelp1, or says in Label18 that there is none.
    ''' </summary>
    Sub PhotoShow(ByVal FileName As String, ByVal From As Panel)
        If System.IO.File.Exists(FileName) Then
            PictureBox2.Image = LoadPhoto(FileName)
            PictureBox2.Visible = True
            Label18.Text = ""
        Else
            PictureBox2.Image = Nothing
            PictureBox2.Visible = False
            Label18.Text = "没有相片图文件."
        End If
        Photop1Back = PhotoScreen.Open(Me, ToolBar1, Panelp1, MainMenu5, "相片图文件", From)
    End Sub

    '显示相片图文件
    Private Sub MenuItem52_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem52.Click
        If ButtomRecord = 0 Then Exit Sub
        PhotoShow(RunDataInventoryJPG & "\" & PhotoRecordName(False) & ".jpg", Panelp2)
    End Sub

    '删除相片图文件
    Private Sub MenuItem53_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem53.Click
        If ButtomRecord = 0 Then Exit Sub
        Dim PhotoFile As String = RunDataInventoryJPG & "\" & PhotoRecordName(False) & ".jpg"
        If System.IO.File.Exists(PhotoFile) = False Then
            MsgBox("没有相片图文件.", MsgBoxStyle.OKOnly, "提示")
            Exit Sub
        End If
        If MsgBox("确定删除相片图文件吗?", MsgBoxStyle.YesNo, "提示") = MsgBoxResult.No Then
            Exit Sub
        End If
        System.IO.File.Delete(PhotoFile)
        PhotoRedraw()
    End Sub

    '关闭
    Private Sub MenuItem67_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem67.Click
        PictureBox2.Image = Nothing
        Photop1Back.Restore(Me, Panelp1)
    End Sub

    '存入相片图文件(本程序内定目录)
    Private Sub MenuItem210_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem210.Click
        If ButtomRecord = 0 Then Exit Sub
        PhotoSave(NewestPhoto(), PhotoRecordName(False), "本程序内定目录没有相片图文件.")
    End Sub

    '仅存相片图文件(本程序内定目录)
    Private Sub MenuItem79_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem79.Click
        PhotoSave(NewestPhoto(), PhotoRecordName(True), "本程序内定目录没有相片图文件.")
    End Sub

    ''' <summary>
    ''' Opens the picture chooser from the screen From: the folders under RunDataDirJpg in TreeView2,
    ''' the images of the selected one in ListView1 (selecting the root fills it through AfterSelect).
    ''' </summary>
    Sub PhotoChooser(ByVal From As Panel)
        Label16.Text = ""
        TreeView2.Nodes.Clear()
        Dim Root As New TreeNode(RunDataDirJpg)
        Root.Tag = RunDataDirJpg
        AddFolders(Root.Nodes, RunDataDirJpg)
        TreeView2.Nodes.Add(Root)
        Root.ExpandAll()
        Photop4Back = PhotoScreen.Open(Me, ToolBar1, Panelp4, MainMenu17, "自行选择图文件", From)
        TreeView2.SelectedNode = Root
        TreeView2.Focus()
    End Sub

    Private Sub TreeView2_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView2.AfterSelect
        Label16.Text = ""
        ListPhotos(ListView1, e.Node.Tag)
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedItems.Count > 0 Then
            Label16.Text = ListView1.SelectedItems(0).Tag
        End If
    End Sub

    '自行选择图文件存入
    Private Sub MenuItem211_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem211.Click
        If ButtomRecord = 0 Then Exit Sub
        PhotoChooser(Panelp2)
    End Sub

    '自行选择图文件存入
    Private Sub MenuItem204_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem204.Click
        PhotoChooser(Panel1)
    End Sub

    '预览此一图文件
    Private Sub MenuItem207_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem207.Click
        PhotoShow(Label16.Text, Panelp4)
    End Sub

    '存入此一图文件
    Private Sub MenuItem208_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem208.Click
        PhotoSave(Label16.Text, PhotoRecordName(Photop4Back.Panel Is Panel1), "请选择图文件.")
    End Sub

    '关闭
    Private Sub MenuItem205_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem205.Click
        Photop4Back.Restore(Me, Panelp4)
    End Sub

End Class
