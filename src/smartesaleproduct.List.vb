Partial Public Class smartesaleproduct
    Inherits System.Windows.Forms.Form

#Region "新建 修改 删除"

    Private Sub MenuItem16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        ProductSave(False, False)
    End Sub

    Private Sub MenuItem73_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem73.Click
        ProductSave(False, True)
    End Sub

    Private Sub MenuItem75_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem75.Click
        ShowList(Panel1)
    End Sub

    ''' <summary>
    ''' Opens the edit panel filled with the cursor record, as MenuItem10 does, with the 修改 menu.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        If EditFillerText = "" Then
            Exit Sub
        End If
        MenuItem10_Click_1(sender, e)
        Me.Menu = MainMenu7
    End Sub

    Private Sub MenuItem76_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem76.Click
        ProductSave(True, False)
    End Sub

    Private Sub MenuItem78_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem78.Click
        ProductSave(True, True)
    End Sub

    Private Sub MenuItem81_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem81.Click
        ShowList(Panel1)
    End Sub

    ''' <summary>
    ''' Removes the cursor record after two confirmations and rewrites the file with its backup.
    ''' The cursor stays on the same row number, or on the new last record.
    ''' </summary>
    Private Sub MenuItem25_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        If EditFillerText = "" Then
            Exit Sub
        End If
        Dim ii As Integer
        ii = MsgBox("确定删除吗?", MsgBoxStyle.YesNo, "提示")
        If ii = MsgBoxResult.No Then
            Exit Sub
        End If
        ii = MsgBox("确定删除吗?", MsgBoxStyle.YesNo, "再次确认")
        If ii = MsgBoxResult.No Then
            Exit Sub
        End If
        RemoveCursorRecord()
        ProductWriteFile()
        If DataSeqNo >= DataLong And DataSeqNo > 0 Then
            DataSeqNo = DataSeqNo - 100
        End If
        Dismain()
        If ButtomRecord = 0 Then
            Me.Text = CountTitleName & "0/" & "0"
        End If
        DisIma(0)
    End Sub

    ''' <summary>
    ''' Stores the edit boxes as a record in name order (FillerWriteFile) after Checklength passes,
    ''' first removing the cursor record when Replace is set, and returns to the list with the
    ''' cursor on it. With Photo set the newest image of RunDataDirJpg becomes its photo.
    ''' </summary>
    Sub ProductSave(ByVal Replace As Boolean, ByVal Photo As Boolean)
        If Checklength(0) <> 0 Then
            Exit Sub
        End If
        If Replace Then
            RemoveCursorRecord()
        End If
        FillerWriteFile(TextBox3.Text.PadRight(24))
        ' FillerWriteFile leaves the trailing line break on FillerSt3.
        DataLong = FillerSt3.Length - 2
        If Photo Then
            StorePhoto(NewestPhoto(), RunDataDirProductJpg, TextBox3.Text)
        End If
        Dismain()
        ShowList(Panel1)
    End Sub

    ''' <summary>
    ''' Cuts the cursor record out of FillerSt3; DataSeqNo is left on its offset.
    ''' </summary>
    Sub RemoveCursorRecord()
        DataSeqNo = (Countd1 + UpButtom) * 100
        FillerSt3 = FillerSt3.Remove(DataSeqNo, 100)
        DataLong = DataLong - 100
    End Sub

    ''' <summary>
    ''' Writes the DataLong characters of records in FillerSt3, none too, to the product file, first
    ''' to the day's backup (back1.dtb on odd days, back2.dtb on even days) as FillerWriteFile does.
    ''' </summary>
    Sub ProductWriteFile()
        Dim Records As String = FillerSt3.Substring(0, DataLong)
        Dim FileBase As String = RunDataDirXML & "\" & ProductDataName
        Dim BackName As String = FileBase & "back2.dtb"
        If (Now.Day Mod 2) = 1 Then BackName = FileBase & "back1.dtb"
        Dim swBackup As New System.IO.StreamWriter(BackName, False, System.Text.Encoding.UTF8)
        swBackup.Write(Records & vbCrLf)
        swBackup.Close()
        Dim sw As New System.IO.StreamWriter(FileBase & ".dtb", False, System.Text.Encoding.UTF8)
        sw.Write(Records & vbCrLf)
        sw.Close()
        FillerSt3 = Records & vbCrLf
    End Sub

#End Region

#Region "工具栏"

    ''' <summary>
    ''' Button 0 opens the search panel; buttons 1 to 6 move the list cursor to the first record, a
    ''' page up, a row up, a row down, a page down and the last record.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Dim Current As Integer = Countd1 + UpButtom
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                MenuItem118.PerformClick()
            Case 1
                ListCursor(0, 0)
            Case 2
                ListCursor(Countd1 - 6, Current - 6)
            Case 3
                ListCursor(Countd1, Current - 1)
            Case 4
                ListCursor(Countd1, Current + 1)
            Case 5
                ListCursor(Countd1 + 6, Current + 6)
            Case 6
                ListCursor(ButtomRecord - 6, ButtomRecord - 1)
        End Select
    End Sub

    ''' <summary>
    ''' Puts the cursor on record Cur and the page on record Top, both brought into range so that
    ''' the cursor row UpButtom stays within the six-row page, and redraws the list.
    ''' </summary>
    Sub ListCursor(ByVal Top As Integer, ByVal Cur As Integer)
        If ButtomRecord = 0 Then
            Exit Sub
        End If
        Cur = Math.Min(Math.Max(Cur, 0), ButtomRecord - 1)
        Top = Math.Min(Math.Max(Top, Cur - 5), Cur)
        Top = Math.Max(Math.Min(Top, ButtomRecord - 6), 0)
        Countd1 = Top
        UpButtom = Cur - Top
        InitDraw3()
        DisIma(0)
    End Sub

#End Region

#Region "RS232通讯"

    Private Sub MenuItem23_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        RunPort()
    End Sub

    Private Sub MenuItem30_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem30.Click
        ClosePort()
    End Sub

    Private Sub MenuItem32_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        PortSetting(MenuItem32, MenuItem33, MenuItem34)
    End Sub

    Private Sub MenuItem33_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        PortSetting(MenuItem33, MenuItem32, MenuItem34)
    End Sub

    Private Sub MenuItem34_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem34.Click
        PortSetting(MenuItem34, MenuItem32, MenuItem33)
    End Sub

    Private Sub MenuItem36_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem36.Click
        PortSetting(MenuItem36, MenuItem38, MenuItem39)
    End Sub

    Private Sub MenuItem38_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem38.Click
        PortSetting(MenuItem38, MenuItem36, MenuItem39)
    End Sub

    Private Sub MenuItem39_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem39.Click
        PortSetting(MenuItem39, MenuItem36, MenuItem38)
    End Sub

    ''' <summary>
    ''' Checks Item alone in its group (COM or speed) and reopens an open port so the choice applies.
    ''' </summary>
    Sub PortSetting(ByVal Item As MenuItem, ByVal Other1 As MenuItem, ByVal Other2 As MenuItem)
        Item.Checked = True
        Other1.Checked = False
        Other2.Checked = False
        If SerialPort IsNot Nothing AndAlso SerialPort.IsOpen Then
            RunPort()
        End If
    End Sub

    Private Sub MenuItem40_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem40.Click
        If MenuItem40.Checked = False Then
            MenuItem40.Checked = True
            MenuItem41.Checked = False
            MenuItem42.Checked = False
        Else
            MenuItem41.Checked = False
            MenuItem42.Checked = False
        End If
    End Sub

#End Region

#Region "编辑"

    ''' <summary>
    ''' EClo4 records the last text box to get focus. The edit menu commands act on that box.
    ''' </summary>
    Private Sub TextBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.GotFocus
        EClo4 = 2
    End Sub

    Private Sub TextBox3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.GotFocus
        EClo4 = 3
    End Sub

    Private Sub TextBox6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox6.GotFocus
        EClo4 = 6
    End Sub

    Private Sub TextBox7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox7.GotFocus
        EClo4 = 7
    End Sub

    Private Sub TextBox8_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox8.GotFocus
        EClo4 = 8
    End Sub

    Private Sub TextBox9_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox9.GotFocus
        EClo4 = 9
    End Sub

    Private Sub TextBox13_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox13.GotFocus
        EClo4 = 13
    End Sub

    Private Sub TextBox17_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox17.GotFocus
        EClo4 = 17
    End Sub

    Private Sub TextBox18_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox18.GotFocus
        EClo4 = 18
    End Sub

    '剪切
    Private Sub MenuItem18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem18.Click, MenuItem24.Click
        Cuttext(EditBox())
    End Sub

    '复制
    Private Sub MenuItem19_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem19.Click, MenuItem26.Click, MenuItem193.Click
        Copytext(EditBox())
    End Sub

    '粘贴
    Private Sub MenuItem20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem20.Click, MenuItem28.Click, MenuItem194.Click
        Pasttext(EditBox())
    End Sub

    '全部选定
    Private Sub MenuItem21_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem21.Click, MenuItem29.Click
        Salltext(EditBox())
    End Sub

    ''' <summary>
    ''' The text box whose number is in EClo4, or Nothing for any other value.
    ''' </summary>
    Function EditBox() As TextBox
        Select Case EClo4
            Case 2
                Return TextBox2
            Case 3
                Return TextBox3
            Case 6
                Return TextBox6
            Case 7
                Return TextBox7
            Case 8
                Return TextBox8
            Case 9
                Return TextBox9
            Case 13
                Return TextBox13
            Case 17
                Return TextBox17
            Case 18
                Return TextBox18
        End Select
        Return Nothing
    End Function

#End Region

End Class
