Partial Public Class smartesaleinventory
    Inherits System.Windows.Forms.Form

    '文件
    Private Sub ListView3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView3.SelectedIndexChanged
        ' The event also fires when the old item is deselected, with nothing selected.
        If ListView3.SelectedIndices.Count > 0 Then
            ' Only the first selected item is used, and the folder and extension are dropped, so
            ' "stock.txt" gives "stock".
            TextBox1.Text = System.IO.Path.GetFileNameWithoutExtension(ListView3.Items(ListView3.SelectedIndices(0)).Text)
        End If
    End Sub

    ''' <summary>
    ''' Writes the settings back in the order smartesalein_Load reads them, then closes the
    ''' program with the port closed.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        OpenTextDir1 = RunDataDir & "\smartinventoryscreen.txt"
        ' The False argument overwrites the file instead of appending, and the text is written in
        ' the system's default encoding.
        Dim CreateT1 As New System.IO.StreamWriter(OpenTextDir1, False, System.Text.Encoding.Default)
        CreateT1.WriteLine(TextBox1.Text)
        ' IIf returns an Object, so each check box is written as the number 1 or 0 on its own
        ' line.
        CreateT1.WriteLine(IIf(MenuItem33.Checked, 1, 0))
        CreateT1.WriteLine(IIf(MenuItem45.Checked, 1, 0))
        CreateT1.WriteLine(IIf(MenuItem46.Checked, 1, 0))
        CreateT1.WriteLine(IIf(MenuItem39.Checked, 1, 0))
        ' These three menus share one line: MenuItem47 gives 0, else MenuItem35 gives 1, else 2.
        ' MenuItem47 wins if both are checked.
        If MenuItem47.Checked Then
            CreateT1.WriteLine(0)
        ElseIf MenuItem35.Checked Then
            CreateT1.WriteLine(1)
        Else
            CreateT1.WriteLine(2)
        End If
        ' A fixed 2 is written in this slot whatever the menus show, which keeps the next setting
        ' on its own line.
        CreateT1.WriteLine(2)
        CreateT1.WriteLine(IIf(MenuItem41.Checked, 1, 0))
        ' The writer is closed here, which flushes the settings to disk before the port and the
        ' form are closed.
        CreateT1.Close()
        ClosePort()
        Me.Close()
    End Sub

    '关闭
    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Panelp2.Visible = False
        ' The view is hidden first, and then the same handler as Button4 runs.
        Button4_Click(sender, e)
    End Sub

    '修改数据
    Private Sub MenuItem13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        ' A zero ButtomRecord means the file holds no records, so there is nothing to load into
        ' the edit panel.
        If ButtomRecord = 0 Then Exit Sub
        ' Records are fixed 100-character slots, and the index is the page top plus the row within
        ' the page. For example, top 20 and row 3 give offset 2300.
        DataSeqNo = (Countd1 + UpButtom) * 100
        Dim Rec As String = FillerSt3.Substring(DataSeqNo, 100)
        ' Layout of the slot: characters 0–1 are the marker, 2–25 the name, 26–29 the unit, 30–43
        ' the date, 44–63 the barcode, then quantity, price and amount as 10 digits each, and 6
        ' spaces at the end.
        TextBox3.Text = Trim(Rec.Substring(2, 24))
        TextBox6.Text = Trim(Rec.Substring(26, 4))
        ' ParseExact throws if the trimmed date field is not in exactly yyyy/MM/dd form.
        M_picker.Value = Date.ParseExact(Trim(Rec.Substring(30, 14)), "yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture)
        TextBox9.Text = Trim(Rec.Substring(44, 20))
        ' The stored figures are whole hundredths, so "0001234567" becomes 12,345.67 on screen.
        TextBox7.Text = FormatNumber(CLng(Rec.Substring(64, 10)) / 100, 2, TriState.True, TriState.True, TriState.True)
        TextBox8.Text = FormatNumber(CLng(Rec.Substring(74, 10)) / 100, 2, TriState.True, TriState.True, TriState.True)
        TextBox5.Text = FormatNumber(CLng(Rec.Substring(84, 10)) / 100, 2, TriState.True, TriState.True, TriState.True)
        ToolBarF()
        Panelp2.Visible = False
        Panel1.Location = New Point(0, 0)
        Panel1.Visible = True
        Menu = MainMenu7
        TextBox3.Focus()
    End Sub

    ''' <summary>
    ''' Checks the fields against the widths of the count record, then writes the record back in
    ''' place (with the day's backup) and returns to the view with the cursor kept.
    ''' </summary>
    Private Sub MenuItem76_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem76.Click
        ' Line breaks are removed and the text trimmed before the length checks, so a pasted
        ' newline does not count against the limit.
        TextBox3.Text = Trim(TextBox3.Text.Replace(vbNewLine, ""))
        TextBox6.Text = Trim(TextBox6.Text.Replace(vbNewLine, ""))
        TextBox9.Text = Trim(TextBox9.Text.Replace(vbNewLine, ""))
        ' The limits equal the field widths used by PadRight below. A longer value would push the
        ' record past its 100-character slot and shift every later record.
        If TextBox3.Text.Length() > 24 Then
            MsgBox("名称(24个词元限制)", MsgBoxStyle.OKOnly, "提示")
            Exit Sub
        End If
        If TextBox6.Text.Length() > 4 Then
            MsgBox("单位(4个词元限制)", MsgBoxStyle.OKOnly, "提示")
            Exit Sub
        End If
        If TextBox9.Text.Length() > 20 Then
            MsgBox("条码(20个词元限制)", MsgBoxStyle.OKOnly, "提示")
            Exit Sub
        End If
        ' Each figure is checked in order, and the first failure stops the save. An empty string
        ' means the message has already been shown.
        Dim Quantity As String = CountHundredths(TextBox7, "盘点数量")
        If Quantity = "" Then Exit Sub
        Dim Price As String = CountHundredths(TextBox8, "盘点单价")
        If Price = "" Then Exit Sub
        Dim Amount As String = CountHundredths(TextBox5, "盘点金额")
        If Amount = "" Then Exit Sub

        ' The widths add up to 2+24+4+14+20+30+6 = 100, which is exactly one slot.
        Dim Rec As String = "^{" & TextBox3.Text.PadRight(24) & TextBox6.Text.PadRight(4) _
            & M_picker.Value.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture).PadRight(14) _
            & TextBox9.Text.PadRight(20) & Quantity & Price & Amount & Space(6)
        DataSeqNo = (Countd1 + UpButtom) * 100
        ' Exactly 100 characters are swapped out, so the offsets of all the other records stay the
        ' same.
        FillerSt3 = FillerSt3.Substring(0, DataSeqNo) & Rec & FillerSt3.Substring(DataSeqNo + 100)
        ShowWaitCursor()
        CountWriteFile()
        ShowDefaultCursor()
        ' The totals are recounted after the file is written, so they include the edited figures.
        SumTotals()
        ReturnToView()
    End Sub

    ''' <summary>
    ''' The box's number as 10 zero-padded digits of hundredths; "" after a message when it is not
    ''' a number or does not fit in 10 digits.
    ''' </summary>
    Function CountHundredths(ByVal Box As TextBox, ByVal Title As String) As String
        ' The box is cleaned in place, so the user sees the same text that was checked.
        Box.Text = Trim(Box.Text.Replace(vbNewLine, ""))
        If IsNumeric(Box.Text) = False Then
            MsgBox(Title & "(必须是数字)", MsgBoxStyle.OKOnly, "提示")
            Return ""
        End If
        ' The value is scaled to hundredths and rounded to a whole number. For example, "12.3"
        ' becomes 1230.0 and is stored as "0000001230".
        Dim T9 As Double = Math.Round(CDbl(Box.Text) * 100)
        ' Negative values are refused, and so is anything above 9999999999 hundredths, because it
        ' would not fit the 10-digit field.
        If T9 < 0 Or T9 > 9999999999.0 Then
            MsgBox(Title & "(10个词元限制)", MsgBoxStyle.OKOnly, "提示")
            Return ""
        End If
        Return Format(CLng(T9), "0000000000")
    End Function

    '取消
    Private Sub MenuItem81_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem81.Click
        ' Cancelling leaves FillerSt3 and the file untouched and simply returns to the view.
        ReturnToView()
    End Sub

    '关闭
    Private Sub MenuItem75_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem75.Click
        ReturnToView()
    End Sub

    ''' <summary>
    ''' Leaves the edit, table or search panel for the view (Panelp2, MainMenu3), redrawn at
    ''' Countd1/UpButtom.
    ''' </summary>
    Sub ReturnToView()
        Panel1.Visible = False
        Panel7.Visible = False
        Panel6.Visible = False
        Panelp2.Location = New Point(0, 0)
        Panelp2.Visible = True
        ' This brings back every toolbar button that ToolBarF hid while the edit panel was open.
        For Each Tbutton As ToolBarButton In ToolBar1.Buttons
            Tbutton.Visible = True
        Next
        ' The page is rebuilt from Countd1 and UpButtom before it is drawn, so the view shows the
        ' current data.
        InitDraw3()
        DisIma(0)
        Menu = MainMenu3
        Label22.Focus()
    End Sub

    '删除
    Private Sub MenuItem32_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        If ButtomRecord = 0 Then Exit Sub
        Dim ii As Integer
        ' Two separate Yes/No prompts must both be answered Yes before anything is removed.
        ii = MsgBox("确定删除吗?", MsgBoxStyle.YesNo, "提示")
        If ii = MsgBoxResult.No Then
            Exit Sub
        End If
        ii = MsgBox("确定删除吗?", MsgBoxStyle.YesNo, "再次确认")
        If ii = MsgBoxResult.No Then
            Exit Sub
        End If
        DataSeqNo = (Countd1 + UpButtom) * 100
        ' Cutting out the slot moves every later record down by 100 characters, so the same index
        ' now points at the following record.
        FillerSt3 = FillerSt3.Substring(0, DataSeqNo) & FillerSt3.Substring(DataSeqNo + 100)
        DataLong = DataLong - 100
        ' DataLong counts the characters of all records. For example, 1500 becomes 1400, which
        ' gives 14 records.
        ButtomRecord = Fix(DataLong / 100)
        ShowWaitCursor()
        CountWriteFile()
        ShowDefaultCursor()
        SumTotals()
        ' The cursor index and page top are kept as they were. MoveViewCursor then clamps them, so
        ' a deleted last record leaves the cursor on the new last one.
        MoveViewCursor(Countd1 + UpButtom, Countd1)
        If ButtomRecord = 0 Then
            Me.Text = CountTitleName & "0/0"
        End If
    End Sub

    ''' <summary>
    ''' Puts the view cursor on record Cur with page top Top, both kept inside the file: the page
    ''' holds the cursor, and starts no later than the last full page of 10 rows. Then redraws.
    ''' </summary>
    Sub MoveViewCursor(ByVal Cur As Integer, ByVal Top As Integer)
        ' The order of the checks matters. First the cursor is clamped into the file, then the top
        ' is limited to the last full page, then to the cursor's own page.
        If Cur > ButtomRecord - 1 Then Cur = ButtomRecord - 1
        If Cur < 0 Then Cur = 0
        ' With fewer than 10 records this makes the top negative, and the final check below brings
        ' it back to 0.
        If Top > ButtomRecord - 10 Then Top = ButtomRecord - 10
        If Top > Cur Then Top = Cur
        ' The cursor must stay within the 10 rows below the top. For example, with 25 records, Cur
        ' 30 and Top 28, the cursor becomes 24, the top 15 and UpButtom 9.
        If Top < Cur - 9 Then Top = Cur - 9
        If Top < 0 Then Top = 0
        Countd1 = Top
        UpButtom = Cur - Top
        InitDraw3()
        DisIma(0)
    End Sub

    ''' <summary>
    ''' Button 0 searches; 1 to 6 move the view cursor (first, page up, row up, row down, page
    ''' down, last); 7 to 9 are 修改数据/显示/关闭 in the view and 保存/Cls/关闭 on the count-entry
    ''' screen.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Cur is the absolute record index of the cursor, and each move below is worked out from
        ' it.
        Dim Cur As Integer = Countd1 + UpButtom
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                MenuItem31.PerformClick()
            Case 1
                MoveViewCursor(0, 0)
            Case 2
                ' Page up moves both the cursor and the top back by 10, so the cursor keeps its
                ' row on the page when there is room.
                MoveViewCursor(Cur - 10, Countd1 - 10)
            Case 3
                MoveViewCursor(Cur - 1, Countd1)
            Case 4
                MoveViewCursor(Cur + 1, Countd1)
            Case 5
                MoveViewCursor(Cur + 10, Countd1 + 10)
            Case 6
                ' The top is asked to be 10 rows before the end, so the last page is shown full
                ' with the cursor on its bottom row.
                MoveViewCursor(ButtomRecord - 1, ButtomRecord - 10)
            Case 7
                ' A visible Panel3 means the count-entry screen is showing, so buttons 7 to 9 go
                ' to its own buttons instead of the view's menus.
                If Panel3.Visible Then
                    Button3.PerformClick()
                Else
                    MenuItem13.PerformClick()
                End If
            Case 8
                If Panel3.Visible Then
                    Button7.PerformClick()
                Else
                    MenuItem23.PerformClick()
                End If
            Case 9
                If Panel3.Visible Then
                    Button4.PerformClick()
                Else
                    MenuItem5.PerformClick()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' EClo4 records the last text box to get focus. The edit menus act on that box.
    ''' </summary>
    Private Sub TextBox2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.GotFocus
        EClo4 = 2
    End Sub

    Private Sub TextBox3_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.GotFocus
        EClo4 = 3
    End Sub

    Private Sub TextBox4_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.GotFocus
        EClo4 = 4
    End Sub

    Private Sub TextBox5_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.GotFocus
        EClo4 = 5
    End Sub

    Private Sub TextBox6_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.GotFocus
        EClo4 = 6
    End Sub

    Private Sub TextBox7_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox7.GotFocus
        EClo4 = 7
    End Sub

    Private Sub TextBox8_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8.GotFocus
        EClo4 = 8
    End Sub

    Private Sub TextBox9_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox9.GotFocus
        EClo4 = 9
    End Sub

    Private Sub TextBox10_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox10.GotFocus
        EClo4 = 10
    End Sub

    Private Sub TextBox11_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox11.GotFocus
        EClo4 = 11
    End Sub

    Private Sub TextBox13_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox13.GotFocus
        EClo4 = 13
    End Sub

    Private Sub TextBox17_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox17.GotFocus
        EClo4 = 17
    End Sub

    Private Sub TextBox18_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox18.GotFocus
        EClo4 = 18
    End Sub

    '剪切
    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click, MenuItem24.Click
        ' One handler serves both menu items, and both act on the box that EClo4 names.
        Cuttext(EditBox())
    End Sub

    '复制
    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click, MenuItem26.Click, MenuItem193.Click
        Copytext(EditBox())
    End Sub

    '粘贴
    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click, MenuItem28.Click, MenuItem194.Click
        Pasttext(EditBox())
    End Sub

    '全部选定
    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click, MenuItem29.Click
        Salltext(EditBox())
    End Sub

    ''' <summary>
    ''' The text box whose number is in EClo4; Nothing for any other value.
    ''' </summary>
    Function EditBox() As TextBox
        ' Numbers with no box here, such as 12, fall through to Nothing.
        Select Case EClo4
            Case 2
                Return TextBox2
            Case 3
                Return TextBox3
            Case 4
                Return TextBox4
            Case 5
                Return TextBox5
            Case 6
                Return TextBox6
            Case 7
                Return TextBox7
            Case 8
                Return TextBox8
            Case 9
                Return TextBox9
            Case 10
                Return TextBox10
            Case 11
                Return TextBox11
            Case 13
                Return TextBox13
            Case 17
                Return TextBox17
            Case 18
                Return TextBox18
        End Select
        Return Nothing
    End Function

End Class
