Partial Public Class smartesaleproduct
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RowFilter of the table view; MenuItem27/4/6 set it, MenuItem17 empties it.
    ''' </summary>
    Dim FillerSeqSearch As String = ""
    ''' <summary>
    ''' The products as DataGrid3 shows them. Its table holds the records in file order, so a row's
    ''' index in the table is its record's index.
    ''' </summary>
    Dim TableView As DataView
    ''' <summary>
    ''' The box the history list fills: 13 is TextBox13, 17 is TextBox17.
    ''' </summary>
    Dim HistoryBox As Int16
    ''' <summary>
    ''' Row chosen in ListView2, -1 when none.
    ''' </summary>
    Dim HistoryRow As Integer = -1

    ''' <summary>
    ''' Shows every product in DataGrid3, prices in money form left-padded with spaces so that they
    ''' sort by value, with no filter.
    ''' </summary>
    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        Call ShowWaitCursor()
        Dim Table As New DataTable(ProductDataName)
        For Each ColName As String In New String() {"名称", "单位", "购入价", "售价", "条码", "备注"}
            Table.Columns.Add(ColName, GetType(String))
        Next
        Dim Rec As String
        Dim Row As Integer
        For Row = 0 To ButtomRecord - 1
            Rec = FillerSt3.Substring(Row * 100, 100)
            Table.Rows.Add(Trim(Rec.Substring(2, 24)), Trim(Rec.Substring(26, 4)), _
                FormatNumber(CLng(Rec.Substring(30, 10)) / 100, 2, TriState.True, TriState.True, TriState.True).PadLeft(13), _
                FormatNumber(CLng(Rec.Substring(40, 10)) / 100, 2, TriState.True, TriState.True, TriState.True).PadLeft(13), _
                Trim(Rec.Substring(50, 20)), Trim(Rec.Substring(70, 30)))
        Next
        TableView = New DataView(Table)
        TableView.AllowNew = False
        ToolBarF()
        Me.Panelp2.Visible = False
        Me.Panel7.Location = New Point(0, 0)
        Me.Panel7.Visible = True
        Me.Menu = MainMenu2
        DataGrid3.DataSource = Nothing
        DataGrid3.DataSource = TableView
        FilterTable("")
        DataGrid3.Focus()
        Call ShowDefaultCursor()
    End Sub

    ''' <summary>
    ''' Sets the table's filter, kept in FillerSeqSearch once applied, and shows the row count in
    ''' the title.
    ''' </summary>
    Sub FilterTable(ByVal Condition As String)
        FilterGrid(DataGrid3, TableView, Condition)
        FillerSeqSearch = Condition
        Me.Text = ProductDataName & ":1/" & TableView.Count
    End Sub

    ''' <summary>
    ''' The current cell's column compared with TextBox13's text as typed (LIKE '%text%', or the
    ''' trimmed column equal), the text kept first in TextBox13's history.
    ''' </summary>
    Function GridCondition(ByVal Equal As Boolean) As String
        KeepHistory(RunDataDir & "\smartproducttext13.txt", TextBox13.Text)
        Dim ColName As String = TableView.Table.Columns(DataGrid3.CurrentCell.ColumnNumber).ColumnName
        Dim Value As String = TextBox13.Text.Replace("'", "''")
        If Equal Then
            Return "TRIM(" & ColName & ") = '" & Value & "'"
        End If
        Return ColName & " LIKE '%" & LikeEscaped(Value) & "%'"
    End Function

    Private Sub MenuItem54_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem54.Click
        TableView.Sort = TableView.Table.Columns(DataGrid3.CurrentCell.ColumnNumber).ColumnName
    End Sub

    Private Sub MenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        FilterTable(GridCondition(False))
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        If FillerSeqSearch = "" Then
            FilterTable(GridCondition(False))
        Else
            FilterTable(FillerSeqSearch & " AND " & GridCondition(False))
        End If
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        FilterTable(GridCondition(True))
    End Sub

    ''' <summary>
    ''' Returns to the list with the cursor on the current row's product.
    ''' </summary>
    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        Dim Row As Integer = DataGrid3.CurrentRowIndex
        If Row >= 0 And Row < TableView.Count Then
            DataSeqNo = TableView.Table.Rows.IndexOf(TableView(Row).Row) * 100
            Dismain()
        End If
        ShowList(Panel7)
    End Sub

    Private Sub MenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem37.Click
        ShowList(Panel7)
    End Sub

    Private Sub DataGrid3_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGrid3.KeyDown
        If e.KeyCode = Keys.Enter Then
            MenuItem14_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Hides FromPanel and shows the list again, toolbar buttons 0 to 6 and the cursor record.
    ''' </summary>
    Sub ShowList(ByVal FromPanel As Panel)
        FromPanel.Visible = False
        Me.Panelp2.Location = New Point(0, 0)
        Me.Panelp2.Visible = True
        Me.Menu = MainMenu1
        Dim ButtonNo As Integer
        For ButtonNo = 0 To 6
            Me.ToolBar1.Buttons(ButtonNo).Visible = True
        Next
        ' DisIma leaves the title alone when there is no record, as Load does.
        Me.Text = CountTitleName & "0/0"
        InitDraw3()
        DisIma(0)
    End Sub

#Region "导出"

    ''' <summary>
    ''' Opens the export panel: the folders under RunDataDir and the file name.
    ''' </summary>
    Private Sub MenuItem84_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem84.Click
        TreeView1.Nodes.Clear()
        AddFolders(TreeView1.Nodes, RunDataDir)
        TextBox18.Text = ProductDataName
        Label27.Text = ""
        Label27.SendToBack()
        Me.Panel7.Visible = False
        Me.Panel5.Location = New Point(0, 0)
        Me.Panel5.Visible = True
        Me.Menu = MnuBar8
    End Sub

    ''' <summary>
    ''' Writes the table as shown in the checked formats to the selected folder.
    ''' </summary>
    Private Sub MenuItem108_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem108.Click
        Dim Folder As String = RunDataDir
        If TreeView1.SelectedNode IsNot Nothing Then
            Folder = TreeView1.SelectedNode.Tag
        End If
        Dim Written As List(Of String) = WriteTable(TableView, Folder, TextBox18.Text, CheckBox6.Checked, CheckBox7.Checked, CheckBox8.Checked, CheckBox1.Checked)
        If Written Is Nothing Then Exit Sub
        Label27.Text = "已写入: " & String.Join(" ", Written.Select(Function(FileName) System.IO.Path.GetFileName(FileName)))
        Label27.BringToFront()
    End Sub

    Private Sub MenuItem107_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem107.Click
        Me.Panel5.Visible = False
        Me.Panel7.Visible = True
        Me.Menu = MainMenu2
        DataGrid3.Focus()
    End Sub

#End Region

#Region "搜索"

    Private Sub MenuItem118_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem118.Click
        ToolBarF()
        Me.Panelp2.Visible = False
        Me.Panel6.Location = New Point(0, 0)
        Me.Panel6.Visible = True
        Me.Menu = MainMenu12
        TextBox17.Focus()
    End Sub

    ''' <summary>
    ''' Finds the product named TextBox17's text (binary search), else the next record after the
    ''' cursor holding the text, and returns to the list on it.
    ''' </summary>
    Private Sub MenuItem120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem120.Click
        KeepHistory(RunDataDir & "\smartproducttext17.txt", TextBox17.Text)
        Dim Found As Integer = -1
        If ButtomRecord > 0 Then
            FillerSeqNotext = TextBox17.Text.PadRight(24)
            If ReadFindData(0) = 1 Then
                Found = ReadSeqData(0)
            Else
                Dim Rec As Integer
                For Rec = Countd1 + UpButtom + 1 To ButtomRecord - 1
                    If FillerSt3.Substring(Rec * 100 + 2, 98).IndexOf(TextBox17.Text) >= 0 Then
                        Found = Rec
                        Exit For
                    End If
                Next
            End If
        End If
        If Found < 0 Then
            MsgBox("没有找到符合条件的数据.", MsgBoxStyle.OKOnly, "提示")
            Return
        End If
        DataSeqNo = Found * 100
        Dismain()
        ShowList(Panel6)
    End Sub

    Private Sub MenuItem119_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem119.Click
        ShowList(Panel6)
    End Sub

#End Region

#Region "搜索条件记录"

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ShowHistory(17, RunDataDir & "\smartproducttext17.txt", Panel6)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ShowHistory(13, RunDataDir & "\smartproducttext13.txt", Panel7)
    End Sub

    ''' <summary>
    ''' Lists a box's past conditions in Panel8 over the panel it came from.
    ''' </summary>
    Sub ShowHistory(ByVal Box As Int16, ByVal HistoryFile As String, ByVal FromPanel As Panel)
        HistoryBox = Box
        HistoryRow = -1
        FromPanel.Visible = False
        Me.Panel8.Location = New Point(0, 0)
        Me.Panel8.Visible = True
        ListView2.Visible = False
        ListView2.Items.Clear()
        ListView2.Columns.Clear()
        ListView2.Font = New Font("Arial", 12, FontStyle.Regular)
        ListView2.Columns.Add(New ColHeader("搜索条件", 300, HorizontalAlignment.Left, True))
        For Each Entry As String In ReadHistory(HistoryFile)
            ListView2.Items.Add(New ListViewItem(Entry))
        Next
        ListView2.Visible = True
        Me.Menu = MainMenu13
        ListView2.Focus()
    End Sub

    Private Sub ListView2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.SelectedIndexChanged
        If ListView2.SelectedIndices.Count > 0 Then
            HistoryRow = ListView2.SelectedIndices(0)
        End If
    End Sub

    ''' <summary>
    ''' Puts the chosen condition in its box and returns.
    ''' </summary>
    Private Sub MenuItem122_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem122.Click
        If HistoryRow >= 0 Then
            Select Case HistoryBox
                Case 13
                    TextBox13.Text = ListView2.Items(HistoryRow).Text
                Case 17
                    TextBox17.Text = ListView2.Items(HistoryRow).Text
            End Select
        End If
        MenuItem121_Click(sender, e)
    End Sub

    Private Sub ListView2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView2.KeyDown
        If e.KeyCode = Keys.Enter Then
            MenuItem122_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Returns to the panel the history list came from.
    ''' </summary>
    Private Sub MenuItem121_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem121.Click
        Me.Panel8.Visible = False
        ListView2.Visible = False
        Select Case HistoryBox
            Case 13
                Me.Panel7.Visible = True
                Me.Menu = MainMenu2
                TextBox13.Focus()
            Case 17
                Me.Panel6.Visible = True
                Me.Menu = MainMenu12
                TextBox17.Focus()
        End Select
    End Sub

#End Region

End Class
