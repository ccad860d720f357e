Imports PdaTInventorySto

''' <summary>The table, totals, export, mail, search and history panels of the stocktaking window.</summary>
Public Class InventoryTableTests

    ''' <summary>Record i (1 to 15): Apple, Pear, Nut in turn, barcode B(16-i), quantity i, price 2.50, amount 2.50 i.</summary>
    Private Shared Function OpenView(ParamArray files() As String) As Form
        Dim text As String = ""
        For i As Integer = 1 To 15
            ' i Mod 3 picks the name: 1 gives Apple, 2 Pear and 0 Nut. For example, i = 15 gives
            ' Nut, barcode B001, quantity 1500 hundredths (15.00) and amount 3750 (37.50).
            text &= CountRecord({"Nut", "Apple", "Pear"}(i Mod 3), "pc", "2026/12/01", "B" & (16 - i).ToString("D3"), i * 100, 250, i * 250)
        Next
        ' Any extra path and content pairs from the caller follow the count file.
        Dim form As Form = Open("", {"inventory/shop.dtb", text & vbCrLf}.Concat(files).ToArray())
        ' Naming shop in TextBox1 and clicking MenuItem10 opens that count file in the view.
        Field(form, "TextBox1").Text = "shop"
        Field(form, "MenuItem10").PerformClick()
        Return form
    End Function

    Private Shared Sub Cell(ByVal form As Form, ByVal row As Integer, ByVal col As Integer)
        ' The filters, the sort and the take-back below act on the grid's current cell, so each
        ' test sets it first.
        Field(form, "DataGrid3").CurrentCell = New DataGridCell(row, col)
    End Sub

    Private Shared Function Shown(ByVal form As Form, ByVal col As String) As String()
        ' Reads one column in the view's current filtered and sorted order.
        Return CType(Field(form, "l_DataView22"), DataView).Cast(Of DataRowView)().Select(Function(r) CStr(r(col))).ToArray()
    End Function

    <Fact>
    Sub TableShowsEveryRecordInSevenColumns()
        Dim f As Form = OpenView()
        ' MenuItem23 shows the table panel at the form's origin with its own menu. The title then
        ' reads file:cursor/rows.
        Field(f, "MenuItem23").PerformClick()
        Assert.True(Field(f, "Panel7").Visible)
        Assert.Equal(Drawing.Point.Empty, Field(f, "Panel7").Location)
        Assert.Same(Field(f, "MainMenu2"), f.Menu)
        Assert.Equal("shop:1/15", f.Text)
        ' Eclo11 holds the row count, 15 here.
        Assert.Equal(15S, Field(f, "Eclo11"))
        Dim table As DataTable = CType(Field(f, "L_DataSet5"), DataSet).Tables(0)
        Assert.Equal({"名称", "单位", "日期", "条码", "数量", "单价", "金额"}, table.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
        ' Cells are padded, hence the Trim. Record 1 is Apple with barcode B015, and its numbers
        ' are shown with two decimals.
        Assert.Equal({"Apple", "pc", "2026/12/01", "B015", "1.00", "2.50", "2.50"}, table.Rows(0).ItemArray.Select(Function(c) Trim(c)))
        ' Row 14, column 6 is record 15's amount, 15 × 2.50.
        Assert.Equal("37.50", Trim(Field(f, "DataGrid3")(14, 6)))
        f.Close()
    End Sub

    <Fact>
    Sub SortNewAddedAndExactFiltersWorkOnTheCursorColumn()
        Dim f As Form = OpenView()
        Field(f, "MenuItem23").PerformClick()
        Cell(f, 0, 4)
        ' MenuItem54 sorts by the cursor column, numerically for quantity: 1.00, 2.00, 3.00.
        Field(f, "MenuItem54").PerformClick()
        Assert.Equal({"1.00", "2.00", "3.00"}, Shown(f, "数量").Take(3).Select(Function(q) Trim(q)))
        Cell(f, 0, 3)
        Field(f, "MenuItem54").PerformClick()
        Assert.Equal("B001", Shown(f, "条码")(0))
        Cell(f, 0, 0)
        Field(f, "TextBox13").Text = "e"
        ' MenuItem27 keeps the rows whose name contains e, dropping the five Nuts: 15 − 5 = 10.
        Field(f, "MenuItem27").PerformClick()
        Assert.Equal(10, Shown(f, "名称").Length)
        Assert.Equal("shop:1/10", f.Text)
        Cell(f, 0, 3)
        Field(f, "TextBox13").Text = "01"
        ' MenuItem4 narrows the current rows. The barcodes holding 01 are B001 and B010 to B015;
        ' removing the Nut ones (B001, B010, B013) leaves the four asserted, still in barcode
        ' order.
        Field(f, "MenuItem4").PerformClick()
        Assert.Equal({"B011", "B012", "B014", "B015"}, Shown(f, "条码"))
        Cell(f, 0, 0)
        Field(f, "TextBox13").Text = "Pear"
        ' MenuItem6 matches the whole cell and starts again from every record. It keeps the five
        ' Pears, including B002, which holds no 01.
        Field(f, "MenuItem6").PerformClick()
        Assert.Equal({"B002", "B005", "B008", "B011", "B014"}, Shown(f, "条码"))
        ' Each filter text goes into the TextBox13 history, newest first.
        Assert.Equal({"Pear", "01", "e"}, ReadHistory(DataPath("smartinventorytext13.txt")))
        Field(f, "TextBox13").Text = "[x"
        ' The filter text [x matches no barcode, so the title shows zero rows.
        Field(f, "MenuItem4").PerformClick()
        Assert.Equal("shop:1/0", f.Text)
        f.Close()
    End Sub

    <Fact>
    Sub TotalsSumOnlyTheFilteredRowsOneRowAName()
        Dim f As Form = OpenView()
        Field(f, "MenuItem23").PerformClick()
        Cell(f, 0, 3)
        Field(f, "TextBox13").Text = "01"
        ' The barcodes holding 01 here belong to records 1 to 6 and 15.
        Field(f, "MenuItem27").PerformClick()
        ' MenuItem70 groups the filtered rows by name, in name order: Apple 1 + 4 = 5.00 and
        ' 12.50, Nut 3 + 6 + 15 = 24.00 and 60.00, Pear 2 + 5 = 7.00 and 17.50. Each group keeps
        ' the unit and barcode of its first record in file order.
        Field(f, "MenuItem70").PerformClick()
        Dim totals As DataGrid = Field(f, "DataGrid4")
        Dim rows = Function() CType(totals.DataSource, DataView).Cast(Of DataRowView)().Select(Function(r) String.Join("|", r.Row.ItemArray.Select(Function(c) Trim(c)))).ToArray()
        Assert.Equal({"Apple|5.00|2.50|12.50|pc|B015", "Nut|24.00|2.50|60.00|pc|B013", "Pear|7.00|2.50|17.50|pc|B014"}, rows())
        Assert.Equal("shop:1/3", f.Text)
        totals.CurrentCell = New DataGridCell(0, 1)
        ' With the cursor on the quantity column, MenuItem82 sorts the totals by it: 5, 7, 24.
        Field(f, "MenuItem82").PerformClick()
        Assert.Equal({"Apple", "Pear", "Nut"}, rows().Select(Function(r) r.Split("|"c)(0)))

        ' Export and mail opened from the totals show above them; 关闭 returns to the totals.
        Dim z = Function(panel As String) f.Controls.GetChildIndex(Field(f, panel))
        ' MenuItem78 opens export from the totals, and MenuItem65 then opens mail over it.
        Field(f, "MenuItem78").PerformClick()
        Assert.True(z("Panel5") < z("Panel10"))
        Field(f, "MenuItem65").PerformClick()
        Assert.True(z("Panel9") < z("Panel5"))
        ' Button10 closes mail and MenuItem107 closes export, which returns to the totals panel
        ' and MainMenu8 rather than to the table.
        Field(f, "Button10").PerformClick()
        Field(f, "MenuItem107").PerformClick()
        Assert.Same(Field(f, "MainMenu8"), f.Menu)
        Assert.True(Field(f, "Panel10").Visible)
        ' MenuItem69 goes back to the table, which still shows the seven filtered rows.
        Field(f, "MenuItem69").PerformClick()
        Assert.Same(Field(f, "MainMenu2"), f.Menu)
        Assert.Equal("shop:1/7", f.Text)
        f.Close()
    End Sub

    <Fact>
    Sub AfterAFilterThatFindsNothingTheNextShowsItsRowsOnTheCursorColumn()
        Dim f As Form = OpenView()
        Field(f, "MenuItem23").PerformClick()
        Cell(f, 0, 0)
        ' This filter text holds an apostrophe and matches nothing; the filters after it still
        ' work.
        Field(f, "TextBox13").Text = "O'Neil"
        Field(f, "MenuItem27").PerformClick()
        ' Button2 and MenuItem121 are clicked before the exact filter, which still finds Apple's
        ' five records.
        Field(f, "Button2").PerformClick()
        Field(f, "MenuItem121").PerformClick()
        Field(f, "TextBox13").Text = "Apple"
        Field(f, "MenuItem6").PerformClick()
        Assert.Equal("shop:1/5", f.Text)
        Cell(f, 1, 3)
        Field(f, "TextBox13").Text = "1"
        ' Of Apple's barcodes B015, B012, B009, B006 and B003, those holding 1 are B015 and B012.
        ' Filtering again on B keeps both.
        Field(f, "MenuItem4").PerformClick()
        Field(f, "TextBox13").Text = "B"
        Field(f, "MenuItem4").PerformClick()
        Assert.Equal({"B015", "B012"}, Shown(f, "条码"))
        Cell(f, 1, 0)
        ' Row 1 holds B012, which is record 4, so taking it back sets the view's cursor on record
        ' 4.
        Field(f, "MenuItem14").PerformClick()
        Assert.Equal("盘点4/15", f.Text)
        f.Close()
    End Sub

    <Fact>
    Sub TotalsShowATotalLongerThanItsPadWhole()
        ' Quantity 100000000 hundredths is 1,000,000.00, and amount 1000000 hundredths is
        ' 10,000.00.
        Dim f As Form = Open("", "inventory/big.dtb", CountRecord("Bolt", "pc", "2026/12/01", "B1", 100000000, 1, 1000000) & vbCrLf)
        Field(f, "TextBox1").Text = "big"
        Field(f, "MenuItem10").PerformClick()
        Field(f, "MenuItem23").PerformClick()
        Field(f, "MenuItem70").PerformClick()
        Dim totals As DataView = Field(f, "DataGrid4").DataSource
        ' The quantity total is compared without Trim: a total longer than its pad is shown whole,
        ' with grouping commas.
        Assert.Equal("1,000,000.00", totals(0)(1))
        Assert.Equal("10,000.00", Trim(totals(0)(3)))

        ' Quantity and amount emptied in the table add nothing.
        Field(f, "MenuItem69").PerformClick()
        ' An empty string and a DBNull in the quantity and amount cells both count as zero in the
        ' totals.
        Field(f, "DataGrid3")(0, 4) = ""
        Field(f, "DataGrid3")(0, 6) = DBNull.Value
        Field(f, "MenuItem70").PerformClick()
        totals = Field(f, "DataGrid4").DataSource
        Assert.Equal({"0.00", "0.00"}, {Trim(totals(0)(1)), Trim(totals(0)(3))})
        f.Close()
    End Sub

    <Fact>
    Sub TakingBackARowReturnsToThatRecordWhateverTheSort()
        Dim f As Form = OpenView()
        Field(f, "MenuItem23").PerformClick()
        Cell(f, 0, 3)
        ' After the sort by barcode, row 12 holds B013, which is record 3 in file order.
        Field(f, "MenuItem54").PerformClick()
        Cell(f, 12, 0)
        Field(f, "MenuItem14").PerformClick()
        Assert.False(Field(f, "Panel7").Visible)
        Assert.Same(Field(f, "MainMenu3"), f.Menu)
        Assert.Equal("盘点3/15", f.Text)
        ' The view marks the cursor line with B, and UpButtom indexes that line in DisPlayNo.
        Assert.StartsWith("B~Nut~2026/12/01~B013~", DisPlayNo(Field(f, "UpButtom")))

        ' The table offers no blank new row below the last.
        Field(f, "MenuItem23").PerformClick()
        ' Row 15 lies past the last of the 15 rows, yet taking it back lands on record 15.
        Cell(f, 15, 0)
        Field(f, "MenuItem14").PerformClick()
        Assert.Equal("盘点15/15", f.Text)
        f.Close()
    End Sub

    <Fact>
    Sub ExportWritesTheTableAsShown()
        Dim f As Form = OpenView()
        Field(f, "MenuItem23").PerformClick()
        Cell(f, 0, 0)
        Field(f, "TextBox13").Text = "Nut"
        ' The exact filter on Nut keeps records 3, 6, 9, 12 and 15. Sorted by barcode, they run
        ' B001, B004, B007, B010, B013.
        Field(f, "MenuItem6").PerformClick()
        Cell(f, 0, 3)
        Field(f, "MenuItem54").PerformClick()
        ' MenuItem84 opens export with TextBox18 prefilled with the count file's name.
        Field(f, "MenuItem84").PerformClick()
        Assert.Same(Field(f, "MnuBar8"), f.Menu)
        Assert.Equal("shop", Field(f, "TextBox18").Text)
        Dim tree As TreeView = Field(f, "TreeView1")
        ' The target folder is chosen as a node of TreeView1; temp is where the files land.
        tree.SelectedNode = tree.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "temp")
        Field(f, "TextBox18").Text = "out"
        ' CheckBox6 writes a tab-separated .txt and CheckBox7 a .csv, both in the table's filtered
        ' and sorted order.
        Field(f, "CheckBox6").Checked = True
        Field(f, "CheckBox7").Checked = True
        Field(f, "MenuItem64").PerformClick()
        ' After writing, Label27 sits above the folder tree and names the written file.
        Assert.True(Field(f, "Panel5").Controls.GetChildIndex(Field(f, "Label27")) < Field(f, "Panel5").Controls.GetChildIndex(tree))
        Dim first As String() = {"Nut", "pc", "2026/12/01", "B001", "15.00", "2.50", "37.50"}
        Dim txt As String() = File.ReadAllLines(DataPath("temp/out.txt"))
        Assert.Equal(5, txt.Length)
        Assert.Equal(String.Join(vbTab, first), txt(0))
        Assert.Equal({String.Join(",", first), "Nut,pc,2026/12/01,B004,12.00,2.50,30.00"}, File.ReadAllLines(DataPath("temp/out.csv")).Take(2))
        Assert.Contains("out.csv", Field(f, "Label27").Text)

        Field(f, "CheckBox6").Checked = False
        ' CheckBox8 adds an .xml file and CheckBox1 a header line of column names, which makes six
        ' csv lines for five rows.
        Field(f, "CheckBox8").Checked = True
        Field(f, "CheckBox1").Checked = True
        Field(f, "MenuItem64").PerformClick()
        Dim csv As String() = File.ReadAllLines(DataPath("temp/out.csv"))
        Assert.Equal({"名称,单位,日期,条码,数量,单价,金额", String.Join(",", first)}, csv.Take(2))
        Assert.Equal(6, csv.Length)
        Dim xml As New DataSet
        xml.ReadXml(DataPath("temp/out.xml"))
        Assert.Equal(5, xml.Tables(0).Rows.Count)
        Assert.Equal(first, xml.Tables(0).Rows(0).ItemArray.Select(Function(c) CStr(c)))
        ' An empty file name is refused with a single message.
        Field(f, "TextBox18").Text = ""
        Field(f, "MenuItem64").PerformClick()
        Assert.Equal({"文件名是空白."}, Messages)
        ' MenuItem107 closes export and returns to the table.
        Field(f, "MenuItem107").PerformClick()
        Assert.False(Field(f, "Panel5").Visible)
        Assert.Same(Field(f, "MainMenu2"), f.Menu)
        f.Close()
    End Sub

    <Fact>
    Sub MailSendsTheWrittenFileAndKeepsTheRecipient()
        Dim f As Form = OpenView()
        ' The mail program in the output folder records each call's arguments, one line per call,
        ' in tmail.txt. The file is deleted first so that only this test's call is read.
        Dim sent As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "tmail.txt")
        File.Delete(sent)
        Field(f, "MenuItem23").PerformClick()
        Field(f, "MenuItem84").PerformClick()
        Field(f, "CheckBox7").Checked = True
        ' With only CheckBox7 checked the export writes shop.csv, which is the file the mail
        ' attaches.
        Field(f, "MenuItem65").PerformClick()
        Assert.True(Field(f, "Panel9").Visible)
        Assert.Equal("ActiveSync", Field(f, "ComboBox6").Text)
        Field(f, "TextBox11").Text = "boss@shop.com"
        Field(f, "Button6").PerformClick()
        ' The mail program runs as a separate process, so the test waits for a complete line.
        Assert.True(WaitFor(Function() File.Exists(sent) AndAlso File.ReadAllText(sent).Contains(vbLf)))
        ' The arguments give the service from ComboBox6, the recipient, and the attachment's full
        ' path.
        Assert.Equal({"-service ActiveSync -to boss@shop.com -attach " & RunDataDir & "\shop.csv"}, File.ReadAllLines(sent))
        ' The recipient is kept at the head of the mail history.
        Assert.Equal("boss@shop.com", ReadHistory(DataPath("smartinventorymailto.txt"))(0))
        Field(f, "TextBox11").Text = ""
        ' Button5 opens that history, and picking its first entry puts the address back in
        ' TextBox11.
        Field(f, "Button5").PerformClick()
        Field(f, "ListBox1").SelectedIndex = 0
        Assert.Equal("boss@shop.com", Field(f, "TextBox11").Text)
        f.Close()
    End Sub

    <Fact>
    Sub FindMovesToTheNextRecordHoldingTheTextOrSaysNone()
        Dim f As Form = OpenView()
        ' MenuItem31 opens the find panel with MainMenu12, and MenuItem120 searches for
        ' TextBox17's text.
        Field(f, "MenuItem31").PerformClick()
        Assert.Same(Field(f, "MainMenu12"), f.Menu)
        Field(f, "TextBox17").Text = "Pear"
        Field(f, "MenuItem120").PerformClick()
        ' The first search, made before any row has been taken back, reports no data.
        Assert.Equal({"没有找到数据."}, Messages)
        Field(f, "MenuItem119").PerformClick()
        Field(f, "MenuItem23").PerformClick()
        Cell(f, 0, 0)
        ' Taking back row 0 sets the cursor on record 1 (Apple). The next search then finds record
        ' 2, the first Pear after it, and returns to the view.
        Field(f, "MenuItem14").PerformClick()
        Field(f, "MenuItem31").PerformClick()
        Field(f, "MenuItem120").PerformClick()
        Assert.Equal("盘点2/15", f.Text)
        Assert.Same(Field(f, "MainMenu3"), f.Menu)
        Field(f, "MenuItem31").PerformClick()
        ' Searching again from record 2 goes on to the next Pear, record 5, with no further
        ' message.
        Field(f, "MenuItem120").PerformClick()
        Assert.Equal("盘点5/15", f.Text)
        Assert.Single(Messages)
        f.Close()
    End Sub

    <Fact>
    Sub HistoryRowTakenWithEnterFillsItsBox()
        ' The find box's history file holds two entries, and row 1 is Pear.
        Dim f As Form = OpenView("smartinventorytext17.txt", "Apple" & vbCrLf & "Pear" & vbCrLf)
        Field(f, "MenuItem31").PerformClick()
        ' Button1 opens the history list with MainMenu13.
        Field(f, "Button1").PerformClick()
        Assert.Same(Field(f, "MainMenu13"), f.Menu)
        Dim list As ListView = Field(f, "ListView2")
        Assert.Equal(2, list.Items.Count)
        list.Items(1).Selected = True
        ' OnKeyDown is protected, so the Enter key is raised through reflection.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {New KeyEventArgs(Keys.Enter)})
        Assert.Equal("Pear", Field(f, "TextBox17").Text)
        Assert.False(Field(f, "Panel8").Visible)
        Assert.Same(Field(f, "MainMenu12"), f.Menu)
        f.Close()
    End Sub
End Class
