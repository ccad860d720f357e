Partial Public Class smartesaleinventory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Which box the history list fills: 13 is TextBox13 (table), 17 is TextBox17 (search).
    ''' </summary>
    Dim HistoryBox As Int16
    ''' <summary>
    ''' Row last selected in ListView2.
    ''' </summary>
    Dim HistoryRow As Integer
    ''' <summary>
    ''' The table the export panel writes, and the menu its 关闭 returns to.
    ''' </summary>
    Dim ExportView As DataView
    Dim ExportMenu As MainMenu
    ''' <summary>
    ''' The files last written, attached by the mail panel.
    ''' </summary>
    Dim MailFiles As List(Of String)

    '显示
    ''' <summary>
    ''' Builds L_DataSet5 from the open file's records, in file order, and shows it unfiltered in
    ''' DataGrid3, the view's toolbar hidden. Row i of the table is record i of FillerSt3. The numbers
    ''' are left-padded with spaces, as MenuItem70's totals are, so that they sort by value.
    ''' </summary>
    Private Sub MenuItem23_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        ShowWaitCursor()
        L_DataSet5 = New DataSet
        Dim m_Table As New DataTable("Inventory")
        For Each ColName As String In New String() {"名称", "单位", "日期", "条码", "数量", "单价", "金额"}
            m_Table.Columns.Add(New DataColumn(ColName, Type.GetType("System.String")))
        Next
        Dim I As Integer
        For I = 0 To ButtomRecord - 1
            Dim Rec As String = FillerSt3.Substring(I * 100, 100)
            m_Table.Rows.Add(Trim(Rec.Substring(2, 24)), Trim(Rec.Substring(26, 4)), Trim(Rec.Substring(30, 14)), Trim(Rec.Substring(44, 20)),
                FormatNumber(CLng(Rec.Substring(64, 10)) / 100, DotNo, TriState.True, TriState.True, TriState.True).PadLeft(13),
                FormatNumber(CLng(Rec.Substring(74, 10)) / 100, 2, TriState.True, TriState.True, TriState.True).PadLeft(13),
                FormatNumber(CLng(Rec.Substring(84, 10)) / 100, 2, TriState.True, TriState.True, TriState.True).PadLeft(13))
        Next
        L_DataSet5.Tables.Add(m_Table)
        L_DataSet5.AcceptChanges()
        FillerS3 = TextBox1.Text
        FillerSeqSearch = ""
        l_DataView22 = New DataView(L_DataSet5.Tables(0))
        l_DataView22.AllowNew = False
        l_DataView22.RowFilter = FillerSeqSearch
        Panel7.Location = New Point(0, 0)
        Panel7.Visible = True
        ToolBarF()
        Me.Menu = MainMenu2
        DataGrid3.DataSource = Nothing
        DataGrid3.DataSource = l_DataView22
        ShowGridTitle()
        DataGrid3.Focus()
        ShowDefaultCursor()
    End Sub

    ''' <summary>
    ''' Eclo11, LGrid1Up and the title after the rows shown in DataGrid3 change.
    ''' </summary>
    Sub ShowGridTitle()
        Eclo11 = l_DataView22.Count
        LGrid1Up = DataGrid3.CurrentCell.RowNumber
        Text = FillerS3 & ":1/" & Eclo11
    End Sub

    ''' <summary>
    ''' The name of the table column under DataGrid3's cursor.
    ''' </summary>
    Function GridColumnName() As String
        Return L_DataSet5.Tables(0).Columns(DataGrid3.CurrentCell.ColumnNumber).ColumnName
    End Function

    '排序
    Private Sub MenuItem54_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem54.Click
        l_DataView22.Sort = GridColumnName()
        ShowGridTitle()
    End Sub

    ''' <summary>
    ''' Filters the cursor column, trimmed, by Before, TextBox13's text as typed and After (a new
    ''' filter, or added to the last with AND) and keeps that text first in its history.
    ''' </summary>
    Sub GridFilter(ByVal Before As String, ByVal After As String, ByVal AddTo As Boolean)
        Dim Typed As String = Replace(TextBox13.Text, "'", "''")
        If Before.StartsWith("LIKE") Then Typed = LikeEscaped(Typed)
        Dim Condition As String = "TRIM([" & GridColumnName() & "]) " & Before & Typed & After
        If AddTo And FillerSeqSearch <> "" Then
            Condition = FillerSeqSearch & " AND " & Condition
        End If
        FilterGrid(DataGrid3, l_DataView22, Condition)
        FillerSeqSearch = Condition
        KeepHistory(RunDataDir & "\smartinventorytext13.txt", TextBox13.Text)
        ShowGridTitle()
    End Sub

    '查询新条件(相似)
    Private Sub MenuItem27_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        GridFilter("LIKE '%", "%'", False)
    End Sub

    '查询加条件(相似)
    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        GridFilter("LIKE '%", "%'", True)
    End Sub

    '查询全字段
    Private Sub MenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        GridFilter("= '", "'", False)
    End Sub

    '取回数据
    ''' <summary>
    ''' Returns to the view with the cursor on the record of the grid's current row, found by the
    ''' row's place in L_DataSet5 (file order), whatever the sort and filter.
    ''' </summary>
    Private Sub MenuItem14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        If l_DataView22.Count > 0 Then
            LGrid1Up = DataGrid3.CurrentCell.RowNumber
            MoveViewCursor(L_DataSet5.Tables(0).Rows.IndexOf(l_DataView22(LGrid1Up).Row), Countd1)
        End If
        ReturnToView()
    End Sub

    '关闭
    Private Sub MenuItem37_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem37.Click
        ReturnToView()
    End Sub

    '合计排序
    Private Sub MenuItem82_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem82.Click
        Dim Totals As DataView = DataGrid4.DataSource
        Totals.Sort = Totals.Table.Columns(DataGrid4.CurrentCell.ColumnNumber).ColumnName
    End Sub

    '合计导出
    Private Sub MenuItem78_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem78.Click
        OpenExport(DataGrid4.DataSource)
    End Sub

    '导出
    Private Sub MenuItem84_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem84.Click
        OpenExport(l_DataView22)
    End Sub

    ''' <summary>
    ''' Opens the export panel for View: the folders under RunDataDir in TreeView1, the count
    ''' file's name in TextBox18.
    ''' </summary>
    Sub OpenExport(ByVal View As DataView)
        ExportView = View
        ExportMenu = Me.Menu
        TreeView1.Nodes.Clear()
        AddFolders(TreeView1.Nodes, RunDataDir)
        TextBox18.Text = FillerS3
        Label27.Text = ""
        Label27.SendToBack()
        Panel5.Location = New Point(0, 0)
        Panel5.Visible = True
        Panel5.BringToFront()
        Me.Menu = MnuBar8
        TextBox18.Focus()
    End Sub

    ''' <summary>
    ''' Writes the export table into the chosen folder (RunDataDir if none) and tells in Label27,
    ''' shown above the folder tree, what was written. Nothing when the file name is empty.
    ''' </summary>
    Function WriteExport() As List(Of String)
        Dim Folder As String = RunDataDir
        If TreeView1.SelectedNode IsNot Nothing Then Folder = TreeView1.SelectedNode.Tag
        MailFiles = WriteTable(ExportView, Folder, TextBox18.Text, CheckBox6.Checked, CheckBox7.Checked, CheckBox8.Checked, CheckBox1.Checked)
        If MailFiles Is Nothing Then Return Nothing
        Label27.Text = "已写文件: " & String.Join(", ", MailFiles.Select(Function(F) System.IO.Path.GetFileName(F)))
        Label27.BringToFront()
        Return MailFiles
    End Function

    '写文件
    Private Sub MenuItem64_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem64.Click
        WriteExport()
    End Sub

    'E-Mail(写文件之后)
    ''' <summary>
    ''' Writes the files, then opens the mail panel to send them; the accounts used before are
    ''' offered, ActiveSync when there are none.
    ''' </summary>
    Private Sub MenuItem65_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem65.Click
        If WriteExport() Is Nothing Then Exit Sub
        Dim Accounts As List(Of String) = ReadHistory(RunDataDir & "\smartinventorymailservice.txt")
        If Accounts.Count = 0 Then Accounts.Add("ActiveSync")
        ComboBox6.Items.Clear()
        For Each Account As String In Accounts
            ComboBox6.Items.Add(Account)
        Next
        ComboBox6.Text = Accounts(0)
        ListBox1.Visible = False
        Panel9.Location = New Point(0, 0)
        Panel9.Visible = True
        Panel9.BringToFront()
        Me.Menu = MainMenu9
        TextBox11.Focus()
    End Sub

    '关闭
    Private Sub MenuItem107_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem107.Click
        Panel5.Visible = False
        Me.Menu = ExportMenu
    End Sub

    '收件者
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        ListBox1.Items.Clear()
        For Each Recipient As String In ReadHistory(RunDataDir & "\smartinventorymailto.txt")
            ListBox1.Items.Add(Recipient)
        Next
        ListBox1.Visible = True
        ListBox1.Focus()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedIndex >= 0 Then
            TextBox11.Text = ListBox1.SelectedItem
            ListBox1.Visible = False
            TextBox11.Focus()
        End If
    End Sub

    '送信
    ''' <summary>
    ''' Starts the device's mail program with the written files attached (each path quoted, as
    ''' folders may hold spaces), and keeps the recipient and the account first in their histories.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim MailArgs As String = "-service " & ComboBox6.Text & " -to " & TextBox11.Text
        For Each Attach As String In MailFiles
            MailArgs = MailArgs & " -attach """ & Attach & """"
        Next
        If System.IO.File.Exists("\Windows\tmail.exe") Then
            OpenNETCF.Diagnostics.Process.Start("\Windows\tmail.exe", MailArgs)
        Else
            OpenNETCF.Diagnostics.Process.Start(OpenDataDir & "tmail.exe", MailArgs)
        End If
        KeepHistory(RunDataDir & "\smartinventorymailto.txt", TextBox11.Text)
        KeepHistory(RunDataDir & "\smartinventorymailservice.txt", ComboBox6.Text)
    End Sub

    '关闭
    Private Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        Panel9.Visible = False
        Me.Menu = MnuBar8
    End Sub

    '搜索数据
    Private Sub MenuItem31_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem31.Click
        Panel6.Location = New Point(0, 0)
        Panel6.Visible = True
        ToolBarF()
        Me.Menu = MainMenu12
        TextBox17.Focus()
    End Sub

    '查找
    ''' <summary>
    ''' Moves the view cursor to the first record after it that holds TextBox17's text.
    ''' </summary>
    Private Sub MenuItem120_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem120.Click
        KeepHistory(RunDataDir & "\smartinventorytext17.txt", TextBox17.Text)
        Dim Rec As Integer
        For Rec = Countd1 + UpButtom + 1 To ButtomRecord - 1
            If FillerSt3.Substring(Rec * 100, 100).IndexOf(TextBox17.Text) >= 0 Then
                MoveViewCursor(Rec, Countd1)
                ReturnToView()
                Exit Sub
            End If
        Next
        MsgBox("没有找到数据.", MsgBoxStyle.OKOnly, "提示")
    End Sub

    '关闭
    Private Sub MenuItem119_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem119.Click
        ReturnToView()
    End Sub

    ''' <summary>
    ''' Lists the past conditions of TextBox17 in the history picker.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ShowHistory(17, RunDataDir & "\smartinventorytext17.txt")
    End Sub

    ''' <summary>
    ''' Lists the past conditions of TextBox13 in the history picker.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ShowHistory(13, RunDataDir & "\smartinventorytext13.txt")
    End Sub

    ''' <summary>
    ''' Shows Panel8 with one ListView2 row per entry of HistoryFile, for the box Box.
    ''' </summary>
    Sub ShowHistory(ByVal Box As Int16, ByVal HistoryFile As String)
        HistoryBox = Box
        HistoryRow = 0
        Panel8.Location = New Point(0, 0)
        Panel8.Visible = True
        ListView2.Visible = False
        ListView2.Items.Clear()
        ListView2.Columns.Clear()
        ListView2.Font = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Regular)
        ListView2.FullRowSelect = True
        ListView2.Columns.Add(New ColHeader("搜索条件", 300, HorizontalAlignment.Left, True))
        For Each Entry As String In ReadHistory(HistoryFile)
            ListView2.Items.Add(New ListViewItem(Entry))
        Next
        ListView2.Visible = True
        Me.Menu = MainMenu13
        ListView2.Focus()
    End Sub

    ''' <summary>
    ''' Closes the history picker, first filling its box with the chosen row when Take is set.
    ''' </summary>
    Sub CloseHistory(ByVal Take As Boolean)
        Dim Box As TextBox = TextBox13
        If HistoryBox = 17 Then Box = TextBox17
        If Take And HistoryRow < ListView2.Items.Count Then Box.Text = ListView2.Items(HistoryRow).Text
        Panel8.Visible = False
        ListView2.Visible = False
        If HistoryBox = 17 Then
            Me.Menu = MainMenu12
        Else
            Me.Menu = MainMenu2
        End If
        Box.Focus()
    End Sub

    Private Sub ListView2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.SelectedIndexChanged
        If ListView2.SelectedIndices.Count > 0 Then
            HistoryRow = ListView2.SelectedIndices(0)
        End If
    End Sub

    Private Sub ListView2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView2.KeyDown
        If e.KeyCode = Keys.Enter Then
            CloseHistory(True)
        End If
    End Sub

    '取回
    Private Sub MenuItem122_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem122.Click
        CloseHistory(True)
    End Sub

    '关闭
    Private Sub MenuItem121_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem121.Click
        CloseHistory(False)
    End Sub

End Class
