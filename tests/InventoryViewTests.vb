''' <summary>The stocktaking window's file list and view: choosing, paging, editing, deleting, settings, clipboard.</summary>
Public Class InventoryViewTests

    Private Shared Function FifteenRecords() As String
        Dim text As String = ""
        For i As Integer = 1 To 15
            ' Record i is Item i with barcode B and i in three digits, quantity i (i × 100
            ' hundredths), price 2.50 and amount i × 2.50. The quantities sum to 120.00 and the
            ' amounts to 300.00.
            text &= CountRecord("Item" & i.ToString("D2"), "pc", "2026/12/01", "B" & i.ToString("D3"), i * 100, 250, i * 250)
        Next
        Return text & vbCrLf
    End Function

    ''' <summary>Opens shop.dtb (15 records) in the view, as the file list's 查看数据模式 does.</summary>
    Private Shared Function OpenView() As Form
        Dim inventory As Form = Open("", "inventory/shop.dtb", FifteenRecords())
        Field(inventory, "TextBox1").Text = "shop"
        Field(inventory, "MenuItem10").PerformClick()
        Return inventory
    End Function

    Private Shared Sub Press(ByVal form As Form, ByVal index As Integer)
        Dim bar As ToolBar = Field(form, "ToolBar1")
        ' ToolBar offers no public way to press a button, so its protected OnButtonClick is
        ' invoked through reflection with the button at that index.
        GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(bar, {New ToolBarButtonClickEventArgs(bar.Buttons(index))})
    End Sub

    ''' <summary>The count file's records, without its final line break (CountWriteFile writes the platform's).</summary>
    Private Shared Function CountFile() As String
        ' Trimming both CR and LF lets the comparison hold whichever line break the file ends
        ' with.
        Return File.ReadAllText(DataPath("inventory/shop.dtb")).TrimEnd(ChrW(13), ChrW(10))
    End Function

    Private Shared Function Records() As String
        Return FifteenRecords().TrimEnd(ChrW(13), ChrW(10))
    End Function

    Private Shared Function Backup() As String
        ' Odd days give back1 and even days back2. This is the path where a save or a delete
        ' writes its backup.
        Return DataPath("inventory/shop" & If(Now.Day Mod 2 = 1, "back1", "back2") & ".dtt")
    End Function

    <Fact>
    Sub ChoosingAFileFillsTextBox1WithoutDtb()
        Dim inventory As Form = Open("", "inventory/shop.dtb", FifteenRecords())
        Dim files As ListView = Field(inventory, "ListView3")
        ' Selecting the first item fills TextBox1 with the file's name, without the .dtb
        ' extension.
        files.Items(0).Selected = True
        Assert.Equal("shop", Field(inventory, "TextBox1").Text)
        inventory.Close()
    End Sub

    <Fact>
    Sub ToolbarPagesTheViewCursorAndTitle()
        Dim inventory As Form = OpenView()
        Press(inventory, 1)
        Assert.Equal("盘点1/15", inventory.Text)
        Assert.StartsWith("B~Item01~", DisPlayNo(0))
        ' Pressing button 3 at record 1 changes nothing.
        Press(inventory, 3)
        Assert.Equal("盘点1/15", inventory.Text)
        Press(inventory, 5)
        Assert.Equal("盘点11/15", inventory.Text)
        Assert.Equal(5, Field(inventory, "Countd1"))
        Press(inventory, 5)
        Assert.Equal("盘点15/15", inventory.Text)
        Press(inventory, 5)
        Assert.Equal("盘点15/15", inventory.Text)
        Assert.StartsWith("B~Item15~", DisPlayNo(9))
        ' Button 2 goes to record 5, with Countd1 back at 0.
        Press(inventory, 2)
        Assert.Equal("盘点5/15", inventory.Text)
        Assert.Equal(0, Field(inventory, "Countd1"))
        Press(inventory, 6)
        Assert.Equal("盘点15/15", inventory.Text)
        Assert.Equal(5, Field(inventory, "Countd1"))
        Assert.Equal(9, Field(inventory, "UpButtom"))

        ' Row up past the top row scrolls the page by one.
        Press(inventory, 1)
        For i As Integer = 1 To 10
            Press(inventory, 4)
        Next
        Assert.Equal("盘点11/15", inventory.Text)
        Assert.Equal(1, Field(inventory, "Countd1"))
        Assert.StartsWith("~Item02~", DisPlayNo(0))
        inventory.Close()
    End Sub

    <Fact>
    Sub ToolbarCloseInTheViewReturnsToTheFileList()
        Dim inventory As Form = OpenView()
        ' Button 9 closes the view and returns to the file list, its menu and the plain title.
        Press(inventory, 9)
        Assert.True(Field(inventory, "Panel2").Visible)
        Assert.False(Field(inventory, "Panelp2").Visible)
        Assert.Same(Field(inventory, "MainMenu1"), inventory.Menu)
        Assert.Equal("盘点", inventory.Text)
        inventory.Close()
    End Sub

    <Fact>
    Sub ModifySaveRewritesOnlyTheCursorRecordWithABackup()
        Dim inventory As Form = OpenView()
        Press(inventory, 1)
        ' Button 4 moves the cursor from record 1 to record 2, which MenuItem13 then loads into
        ' the edit panel.
        Press(inventory, 4)
        Field(inventory, "MenuItem13").PerformClick()
        Assert.True(Field(inventory, "Panel1").Visible)
        Assert.Same(Field(inventory, "MainMenu7"), inventory.Menu)
        Assert.Equal("Item02", Field(inventory, "TextBox3").Text)
        Assert.Equal("pc", Field(inventory, "TextBox6").Text)
        Assert.Equal(New Date(2026, 12, 1), Field(inventory, "M_picker").Value.Date)
        Assert.Equal("B002", Field(inventory, "TextBox9").Text)
        ' Quantity and amount are shown with two decimals, converted from their hundredths.
        Assert.Equal("2.00", Field(inventory, "TextBox7").Text)
        Assert.Equal("2.50", Field(inventory, "TextBox8").Text)
        Assert.Equal("5.00", Field(inventory, "TextBox5").Text)

        Field(inventory, "TextBox3").Text = "Pear"
        Field(inventory, "TextBox7").Text = "3.5"
        Field(inventory, "TextBox5").Text = "8.75"
        Field(inventory, "M_picker").Value = New Date(2026, 12, 24)
        ' MenuItem76 checks the fields and saves them; the new amount is 3.5 × 2.50 = 8.75.
        Field(inventory, "MenuItem76").PerformClick()

        ' Only characters 100 to 199, the second 100-character record, change.
        Dim expected As String = Records().Substring(0, 100) & CountRecord("Pear", "pc", "2026/12/24", "B002", 350, 250, 875) & Records().Substring(200)
        Assert.Equal(expected, CountFile())
        Assert.Equal(expected, File.ReadAllText(Backup()).TrimEnd(ChrW(13), ChrW(10)))
        Assert.Empty(Messages)
        Assert.True(Field(inventory, "Panelp2").Visible)
        Assert.Same(Field(inventory, "MainMenu3"), inventory.Menu)
        Assert.Equal("盘点2/15", inventory.Text)
        Assert.StartsWith("B~Pear~2026/12/24~B002~pc~3.50~2.50~8.75~", DisPlayNo(1))
        Assert.Equal({"121.50", "2.50", "303.75"}, DisPlayNo.Skip(12).Take(3))
        inventory.Close()
    End Sub

    <Fact>
    Sub ModifySaveRefusesTooLongTextAndNonNumbersWithoutWriting()
        Dim inventory As Form = OpenView()
        Field(inventory, "MenuItem13").PerformClick()
        ' Each wrong field is restored before the next one is spoiled, so each click yields
        ' exactly one message. The edit panel here holds Item15 and B015.
        Field(inventory, "TextBox3").Text = New String("n"c, 25)
        Field(inventory, "MenuItem76").PerformClick()
        Field(inventory, "TextBox3").Text = "Item15"
        Field(inventory, "TextBox9").Text = New String("9"c, 21)
        Field(inventory, "MenuItem76").PerformClick()
        Field(inventory, "TextBox9").Text = "B015"
        Field(inventory, "TextBox7").Text = "abc"
        Field(inventory, "MenuItem76").PerformClick()
        Field(inventory, "TextBox7").Text = "1"
        ' 100000000 is 10000000000 in hundredths, which is eleven digits.
        Field(inventory, "TextBox5").Text = "100000000"
        Field(inventory, "MenuItem76").PerformClick()
        Assert.Equal({"名称(24个词元限制)", "条码(20个词元限制)", "盘点数量(必须是数字)", "盘点金额(10个词元限制)"}, Messages)
        Assert.Equal(Records(), CountFile())
        ' A refused save leaves the file as it was and writes no backup.
        Assert.False(File.Exists(Backup()))
        Assert.True(Field(inventory, "Panel1").Visible)

        ' 取消 returns to the view without saving.
        Field(inventory, "MenuItem81").PerformClick()
        Assert.True(Field(inventory, "Panelp2").Visible)
        Assert.Same(Field(inventory, "MainMenu3"), inventory.Menu)
        Assert.Equal(Records(), CountFile())
        inventory.Close()
    End Sub

    <Fact>
    Sub DeleteAsksTwiceThenRemovesTheCursorRecord()
        Dim inventory As Form = OpenView()
        Press(inventory, 1)
        ' Answering No to the first question stops the delete after one message.
        Reply(DialogResult.No)
        Field(inventory, "MenuItem32").PerformClick()
        Assert.Equal(1, Messages.Count)
        Assert.Equal(Records(), CountFile())

        ' A delete needs two Yes answers, which adds two questions to the message count.
        Reply(DialogResult.Yes, DialogResult.Yes)
        Field(inventory, "MenuItem32").PerformClick()
        Assert.Equal(3, Messages.Count)
        ' Dropping the first 100 characters removes record 1 and nothing else.
        Assert.Equal(Records().Substring(100), CountFile())
        Assert.True(File.Exists(Backup()))
        Assert.Equal("盘点1/14", inventory.Text)
        Assert.StartsWith("B~Item02~", DisPlayNo(0))
        ' The totals fall by record 1's values: 120.00 − 1.00 = 119.00 and 300.00 − 2.50 = 297.50.
        Assert.Equal({"119.00", "2.50", "297.50"}, DisPlayNo.Skip(12).Take(3))

        ' Deleting the last record moves the cursor back onto the new last one.
        Press(inventory, 6)
        Reply(DialogResult.Yes, DialogResult.Yes)
        Field(inventory, "MenuItem32").PerformClick()
        ' Thirteen records of 100 characters remain.
        Assert.Equal(1300, CountFile().Length)
        Assert.Equal("盘点13/13", inventory.Text)
        inventory.Close()
    End Sub

    <Fact>
    Sub AViewEmptiedByDeleteHasZeroTotalsAndItsRecordMenusDoNothing()
        ' jpg/new.jpg is present so that any stored photo would show up in the folder check below.
        Dim inventory As Form = Open("", "inventory/shop.dtb", CountRecord("Only", "pc", "2026/12/01", "1", 100, 250, 250) & vbCrLf, "jpg/new.jpg", "photo")
        Field(inventory, "TextBox1").Text = "shop"
        Field(inventory, "MenuItem10").PerformClick()
        Reply(DialogResult.Yes, DialogResult.Yes)
        Field(inventory, "MenuItem32").PerformClick()
        ' With no records left, the title reads 0/0 and the totals are zero.
        Assert.Equal("盘点0/0", inventory.Text)
        Assert.Equal({"0.00", "0.00", "0.00"}, DisPlayNo.Skip(12).Take(3))
        Press(inventory, 7)
        ' On an empty view, button 7 and these record menus add no message. They keep the view and
        ' its menu, store no photo and leave the file empty.
        For Each item As String In {"MenuItem13", "MenuItem32", "MenuItem52", "MenuItem53", "MenuItem210", "MenuItem211"}
            Field(inventory, item).PerformClick()
        Next
        Assert.Equal(2, Messages.Count)
        Assert.True(Field(inventory, "Panelp2").Visible)
        Assert.Same(Field(inventory, "MainMenu3"), inventory.Menu)
        Assert.Empty(Directory.GetFiles(DataPath("inventoryjpg")))
        Assert.Equal("", CountFile())
        inventory.Close()
    End Sub

    <Fact>
    Sub SettingsWrittenOnCloseComeBackOnTheNextLoad()
        Dim inventory As Form = Open("", "inventory/shop.dtb", FifteenRecords())
        Field(inventory, "TextBox1").Text = "shop"
        ' Each click toggles its item, and MenuItem1 then closes the window, which writes the
        ' settings file.
        Field(inventory, "MenuItem33").PerformClick()
        Field(inventory, "MenuItem45").PerformClick()
        Field(inventory, "MenuItem39").PerformClick()
        Field(inventory, "MenuItem35").PerformClick()
        Field(inventory, "MenuItem41").PerformClick()
        Field(inventory, "MenuItem1").PerformClick()
        ' The window hides only after the close is handled, so the test waits for that.
        Assert.True(WaitFor(Function() Not inventory.Visible))
        ' The lines are the file name, MenuItem33, MenuItem45, MenuItem46, MenuItem39, price mode,
        ' 2 and MenuItem41. The price mode of 1 goes with MenuItem35 being checked.
        Assert.Equal({"shop", "1", "0", "1", "1", "1", "2", "1"}, File.ReadAllLines(DataPath("smartinventoryscreen.txt")))

        ' A fresh start form reads the file back into the same menu items.
        Dim again As Form = PdaTInventorySto.My.MyApplication.CreateStartForm(New String() {})
        again.Show()
        Application.DoEvents()
        Assert.Equal("shop", Field(again, "TextBox1").Text)
        Assert.True(Field(again, "MenuItem33").Checked)
        Assert.False(Field(again, "MenuItem45").Checked)
        Assert.True(Field(again, "MenuItem46").Checked)
        Assert.True(Field(again, "MenuItem39").Checked)
        Assert.True(Field(again, "MenuItem35").Checked)
        ' MenuItem47 is unchecked while MenuItem35 is checked, matching price mode 1.
        Assert.False(Field(again, "MenuItem47").Checked)
        Assert.True(Field(again, "MenuItem41").Checked)
        again.Close()
    End Sub

    <Fact>
    Sub CopyThenPasteBetweenTwoBoxes()
        Dim inventory As Form = OpenView()
        Field(inventory, "MenuItem13").PerformClick()
        ' DoEvents lets the focus change run, which sets EClo4 to the box's number: 3 for
        ' TextBox3.
        Field(inventory, "TextBox3").Focus()
        Application.DoEvents()
        Assert.Equal(3S, EClo4)
        ' MenuItem29 then MenuItem26 copy from the box EClo4 names.
        Field(inventory, "MenuItem29").PerformClick()
        Field(inventory, "MenuItem26").PerformClick()
        Field(inventory, "TextBox9").Focus()
        Application.DoEvents()
        Assert.Equal(9S, EClo4)
        Field(inventory, "MenuItem29").PerformClick()
        ' MenuItem29 then MenuItem28 paste into the box EClo4 now names.
        Field(inventory, "MenuItem28").PerformClick()
        ' The edit panel opened on record 15, so its name lands in the barcode box.
        Assert.Equal("Item15", Field(inventory, "TextBox9").Text)
        inventory.Close()
    End Sub
End Class
