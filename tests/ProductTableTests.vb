Imports System.Reflection

''' <summary>The product window's table, export, search and history panels.</summary>
Public Class ProductTableTests

    ''' <summary>
    ''' The names are already in ordinal order, so a list taken straight from the file matches this
    ''' array; Peach comes before Pear because 'c' precedes 'r'.
    ''' </summary>
    Private Shared ReadOnly Names As String() = {"Apple", "Banana", "Cherry", "Date", "Fig", "Grape", "Kiwi", "Lemon", "Mango", "Melon", "Peach", "Pear"}

    ''' <summary>Twelve products sorted by name; odd ones in kg, Pear sells at 1,234.56.</summary>
    Private Shared Function OpenProducts() As Form
        Dim text As String = ""
        For i As Integer = 0 To 11
            ' Prices are in hundredths. Pear (i = 11) has purchase (11 + 1) * 100 = 1200, shown as
            ' 12.00, and sale 123456, shown as 1,234.56; every other sale is (i + 1) * 150, for
            ' example 150 for Apple.
            text &= ProductRecord(Names(i), If(i Mod 2 = 0, "pc", "kg"), (i + 1) * 100, If(i = 11, 123456, (i + 1) * 150), "B" & i, "r" & i)
        Next
        Return Open("product", "xml/product.dtb", text & vbCrLf)
    End Function

    ''' <summary>
    ''' Reads one column of TableView in its current view order, so the result reflects both sorting
    ''' and filtering.
    ''' </summary>
    Private Shared Function Shown(ByVal form As Form, ByVal column As Integer) As String()
        Dim view As DataView = Field(form, "TableView")
        Return Enumerable.Range(0, view.Count).Select(Function(i) CStr(view(i)(column))).ToArray()
    End Function

    Private Shared Sub Filter(ByVal form As Form, ByVal column As Integer, ByVal text As String, ByVal item As String)
        ' The column to filter is taken from the grid's current cell, so the cell is set before
        ' the text is typed and the item clicked.
        Field(form, "DataGrid3").CurrentCell = New DataGridCell(0, column)
        Field(form, "TextBox13").Text = text
        Field(form, item).PerformClick()
    End Sub

    <Fact>
    Sub TableListsEveryProductWithPricesInMoneyForm()
        Dim product As Form = OpenProducts()
        Field(product, "MenuItem17").PerformClick()
        Assert.True(Field(product, "Panel7").Visible)
        Assert.Same(Field(product, "MainMenu2"), product.Menu)
        Assert.Equal("product:1/12", product.Text)
        Dim grid As DataGrid = Field(product, "DataGrid3")
        ' Row 11 of the grid is Pear, with both prices in money form: two decimals and a thousands
        ' separator.
        Assert.Equal({"Pear", "kg", "12.00", "1,234.56", "B11", "r11"}, Enumerable.Range(0, 6).Select(Function(c) Trim(grid(11, c))).ToArray())
        Assert.Equal(Names, Shown(product, 0))
        product.Close()
    End Sub

    <Fact>
    Sub SortAndTheThreeFiltersGiveTheExpectedRows()
        Dim product As Form = OpenProducts()
        Field(product, "MenuItem17").PerformClick()
        Field(product, "DataGrid3").CurrentCell = New DataGridCell(0, 5)
        ' Sorting the remark column compares text: r0, r1, r10, r11, r2 and so on, which puts
        ' Peach (r10) and Pear (r11) right after Banana (r1).
        Field(product, "MenuItem54").PerformClick()
        Assert.Equal({"Apple", "Banana", "Peach", "Pear", "Cherry", "Date", "Fig", "Grape", "Kiwi", "Lemon", "Mango", "Melon"}, Shown(product, 0))
        Field(product, "DataGrid3").CurrentCell = New DataGridCell(0, 3)
        ' The sale column sorts by value: Apple 1.50, Banana 3.00 and Cherry 4.50 lead and Pear's
        ' 1,234.56 comes last, an order that neither a text sort of "1,234.56" nor one of "123456"
        ' would give.
        Field(product, "MenuItem54").PerformClick()
        Assert.Equal({"Apple", "Banana", "Cherry"}, Shown(product, 0).Take(3))
        Assert.Equal("Pear", Shown(product, 0).Last())

        Filter(product, 0, "an", "MenuItem27")
        Assert.Equal({"Banana", "Mango"}, Shown(product, 0))
        Assert.Equal("product:1/2", product.Text)
        ' MenuItem27 matches the typed text anywhere in the value and starts again from the whole
        ' table: "e" yields eight names, including ones outside the earlier "an" result. The view
        ' is still sorted by price, hence the reordering before comparing.
        Filter(product, 0, "e", "MenuItem27")
        Assert.Equal({"Apple", "Cherry", "Date", "Grape", "Lemon", "Melon", "Peach", "Pear"}, Shown(product, 0).OrderBy(Function(n) n, StringComparer.Ordinal).ToArray())
        ' MenuItem4 narrows the rows already shown: of the eight, only the kg ones remain, and
        ' Banana, though sold in kg, stays out because it was not among them.
        Filter(product, 1, "kg", "MenuItem4")
        Assert.Equal({"Date", "Grape", "Lemon", "Melon", "Pear"}, Shown(product, 0).OrderBy(Function(n) n, StringComparer.Ordinal).ToArray())
        Filter(product, 3, "1,234.56", "MenuItem6")
        Assert.Equal({"Pear"}, Shown(product, 0))
        ' The history of TextBox13 holds the four texts used so far, newest first.
        Assert.Equal({"1,234.56", "kg", "e", "an"}, ReadHistory(DataPath("smartproducttext13.txt")))
        ' LIKE's own characters are matched as typed.
        Filter(product, 0, "[x", "MenuItem4")
        ' An unbalanced bracket gives a caption reporting 0 rows, and the click does not fail.
        Assert.Equal("product:1/0", product.Text)
        Field(product, "TextBox13").Text = "%"
        ' Because MenuItem27 filters the whole table, a "%" taken as a wildcard would list all
        ' twelve products; the empty view shows it is matched as a plain character.
        Field(product, "MenuItem27").PerformClick()
        Assert.Empty(Shown(product, 0))
        product.Close()
    End Sub

    <Fact>
    Sub EnterOrMenuItem14ReturnsToTheListOnTheChosenProduct()
        Dim product As Form = OpenProducts()
        Field(product, "MenuItem17").PerformClick()
        ' Matching "kg" in the unit column keeps Banana, Date, Grape, Lemon, Melon and Pear in
        ' name order, so grid row 1 is Date.
        Filter(product, 1, "kg", "MenuItem27")
        Dim grid As DataGrid = Field(product, "DataGrid3")
        grid.CurrentCell = New DataGridCell(1, 0)
        ' OnKeyDown is protected, so it is invoked through reflection to deliver Enter to the grid
        ' as a keypress would.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New KeyEventArgs(Keys.Enter)})
        Assert.True(Field(product, "Panelp2").Visible)
        Assert.False(Field(product, "Panel7").Visible)
        Assert.Same(Field(product, "MainMenu1"), product.Menu)
        Assert.True(Field(product, "ToolBar1").Buttons(6).Visible)
        ' The filtered row is mapped back to the record's place in the whole file: Date is the
        ' fourth of twelve.
        Assert.Equal("盘点4/12", product.Text)
        Assert.StartsWith("^{Date ", Field(product, "EditFillerText"))

        Field(product, "MenuItem17").PerformClick()
        ' Reopening the table shows all twelve rows again. Sorting barcodes as text gives B0, B1,
        ' B10, B11, so row 3 is Pear at 12/12, and not Grape, which would be row 3 had the kg
        ' filter stayed.
        grid.CurrentCell = New DataGridCell(0, 4)
        Field(product, "MenuItem54").PerformClick()
        grid.CurrentCell = New DataGridCell(3, 0)
        Field(product, "MenuItem14").PerformClick()
        Assert.Equal("盘点12/12", product.Text)
        Assert.StartsWith("B~Pear~", DisPlayNo(5))

        ' The grid offers no blank new row below the last.
        Field(product, "MenuItem17").PerformClick()
        ' Row 12 is one past Pear's index 11; MenuItem14 copes with it and leaves EditFillerText
        ' in its usual ^{ form.
        grid.CurrentCell = New DataGridCell(12, 0)
        Field(product, "MenuItem14").PerformClick()
        Assert.StartsWith("^{", Field(product, "EditFillerText"))
        product.Close()
    End Sub

    <Fact>
    Sub AfterAFilterThatFindsNothingTheNextShowsItsRowsAndTakesOneBack()
        Dim product As Form = OpenProducts()
        Field(product, "MenuItem17").PerformClick()
        ' "Zebra" matches no name and empties the view; the history list is then opened with
        ' Button2 and left with MenuItem121 before the next filter runs.
        Filter(product, 0, "Zebra", "MenuItem27")
        Field(product, "Button2").PerformClick()
        Field(product, "MenuItem121").PerformClick()
        Field(product, "TextBox13").Text = "an"
        Field(product, "MenuItem27").PerformClick()
        Assert.Equal("product:1/2", product.Text)
        Field(product, "DataGrid3").CurrentCell = New DataGridCell(1, 0)
        ' The new filter "an" shows Banana and Mango despite the empty result before it; row 1 is
        ' Mango, the ninth product.
        Field(product, "MenuItem14").PerformClick()
        Assert.Equal("盘点9/12", product.Text)
        product.Close()
    End Sub

    <Fact>
    Sub MenuItem108WritesTheCheckedFormatsWithTheTableAsShown()
        Dim product As Form = OpenProducts()
        Field(product, "MenuItem17").PerformClick()
        Filter(product, 0, "Pe", "MenuItem27")
        ' MenuItem84 opens the export screen with TextBox18 set to the window's name, product, and
        ' choosing the xml node of TreeView1 makes the files land in xml/.
        Field(product, "MenuItem84").PerformClick()
        Assert.Same(Field(product, "MnuBar8"), product.Menu)
        Assert.Equal("product", Field(product, "TextBox18").Text)
        Dim tree As TreeView = Field(product, "TreeView1")
        tree.SelectedNode = tree.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "xml")
        Field(product, "CheckBox7").Checked = True
        Field(product, "CheckBox1").Checked = True
        Field(product, "CheckBox8").Checked = True
        Field(product, "MenuItem108").PerformClick()
        Dim csv As String() = File.ReadAllLines(DataPath("xml/product.csv"))
        ' Only the rows left by the filter are written, in view order and in money form. The match
        ' ignores case, so Grape, which holds "pe", is exported before Peach, and Pear makes the
        ' fourth line after the header.
        Assert.Equal({"名称,单位,购入价,售价,条码,备注", "Grape,kg,6.00,9.00,B5,r5", "Peach,pc,11.00,16.50,B10,r10"}, csv.Take(3))
        Assert.Equal(4, csv.Length)
        Assert.Contains("<名称>Pear</名称>", File.ReadAllText(DataPath("xml/product.xml")))
        Assert.False(File.Exists(DataPath("xml/product.txt")))
        Assert.Equal("已写入: product.csv product.xml", Field(product, "Label27").Text)
        Dim exportPanel As Panel = Field(product, "Panel5")
        ' In a Controls collection a lower child index is drawn in front, so this checks that
        ' Label27 is not hidden behind the tree.
        Assert.True(exportPanel.Controls.GetChildIndex(Field(product, "Label27")) < exportPanel.Controls.GetChildIndex(tree))
        Field(product, "TextBox18").Text = ""
        Field(product, "MenuItem108").PerformClick()
        ' An empty file name leaves one message and writes nothing new.
        Assert.Equal({"文件名是空白."}, Messages)
        ' MenuItem107 leaves the export screen for the table panel and its menu.
        Field(product, "MenuItem107").PerformClick()
        Assert.True(Field(product, "Panel7").Visible)
        Assert.Same(Field(product, "MainMenu2"), product.Menu)
        product.Close()
    End Sub

    <Fact>
    Sub FindLandsOnAWholeNameThenOnTheNextHoldingThePartOrSaysNone()
        Dim product As Form = OpenProducts()
        Field(product, "MenuItem118").PerformClick()
        Assert.Same(Field(product, "MainMenu12"), product.Menu)
        Field(product, "TextBox17").Text = "Apple"
        ' A whole name jumps to that record, Apple being first of twelve, and the window returns
        ' to the list menu.
        Field(product, "MenuItem120").PerformClick()
        Assert.Equal("盘点1/12", product.Text)
        Assert.Same(Field(product, "MainMenu1"), product.Menu)

        Field(product, "MenuItem118").PerformClick()
        Field(product, "TextBox17").Text = "ape"
        ' Starting from Apple, "ape" lands on Grape, the sixth record, as the next name holding
        ' the text; Apple itself, a-p-p-l-e, does not hold it.
        Field(product, "MenuItem120").PerformClick()
        Assert.Equal("盘点6/12", product.Text)
        Assert.StartsWith("^{Grape ", Field(product, "EditFillerText"))

        Field(product, "MenuItem118").PerformClick()
        Field(product, "TextBox17").Text = "Apple"
        Field(product, "MenuItem120").PerformClick()
        Field(product, "MenuItem118").PerformClick()
        Field(product, "TextBox17").Text = "Zucchini"
        Field(product, "MenuItem120").PerformClick()
        ' A name that no record holds gives one message and leaves the find panel open;
        ' MenuItem119 then goes back with the cursor still on Apple.
        Assert.Equal({"没有找到符合条件的数据."}, Messages)
        Assert.True(Field(product, "Panel6").Visible)
        Field(product, "MenuItem119").PerformClick()
        Assert.Equal("盘点1/12", product.Text)
        ' Four searches give three entries: the repeated "Apple" appears once, at its newest
        ' place, and the list runs newest first.
        Assert.Equal({"Zucchini", "Apple", "ape"}, ReadHistory(DataPath("smartproducttext17.txt")))
        product.Close()
    End Sub

    <Fact>
    Sub AHistoryRowFillsItsBox()
        Dim product As Form = OpenProducts()
        Field(product, "MenuItem17").PerformClick()
        Filter(product, 0, "an", "MenuItem27")
        Filter(product, 0, "Fig", "MenuItem27")
        Field(product, "Button2").PerformClick()
        Dim list As ListView = Field(product, "ListView2")
        Assert.True(Field(product, "Panel8").Visible)
        Assert.Same(Field(product, "MainMenu13"), product.Menu)
        ' The history list shows the filter texts newest first; choosing row 1 and then
        ' MenuItem122 copies "an" back into TextBox13 and returns to the table.
        Assert.Equal({"Fig", "an"}, list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
        list.Items(1).Selected = True
        Field(product, "MenuItem122").PerformClick()
        Assert.Equal("an", Field(product, "TextBox13").Text)
        Assert.True(Field(product, "Panel7").Visible)
        Assert.Same(Field(product, "MainMenu2"), product.Menu)

        Field(product, "MenuItem37").PerformClick()
        Field(product, "MenuItem118").PerformClick()
        ' From the find panel, Button1 opens the same ListView2 for TextBox17's history, which is
        ' empty because no find has run yet; MenuItem121 returns to the find panel and MainMenu12.
        Field(product, "Button1").PerformClick()
        Assert.Equal(0, list.Items.Count)
        Field(product, "MenuItem121").PerformClick()
        Assert.True(Field(product, "Panel6").Visible)
        Assert.Same(Field(product, "MainMenu12"), product.Menu)
        product.Close()
    End Sub
End Class
