Imports PdaTInventorySto

''' <summary>The start, the existing jobs of the stocktaking and calendar windows, and MarshalPda.</summary>
Public Class StartTests

    Private Shared Function TwelveRecords() As String
        Dim text As String = ""
        For i As Integer = 1 To 12
            ' Item01 to Item12 get quantity i * 100, price 250 and amount i * 250; the barcodes
            ' run backwards, from B012 for Item01 to B001 for Item12.
            text &= CountRecord("Item" & i.ToString("D2"), "pc", "2026/12/01", "B" & (13 - i).ToString("D3"), i * 100, 250, i * 250)
        Next
        Return text & vbCrLf
    End Function

    <Fact>
    Sub EachStartWordOpensItsWindowWithLoadDone()
        ' With an empty start word the window opens on the file list, which shows shop.dtb.
        Dim inventory As Form = Open("", "inventory/shop.dtb", TwelveRecords())
        Dim files As ListView = Field(inventory, "ListView3")
        Assert.Equal("shop.dtb", files.Items(0).Text)
        Assert.Same(Field(inventory, "MainMenu1"), inventory.Menu)
        inventory.Close()

        ' The start word "product" opens straight on the product list, with the cursor on the last
        ' record and the prices 120 and 180 shown as 1.20 and 1.80.
        Dim product As Form = Open("product", "xml/product.dtb", ProductRecord("Apple", "kg", 150, 200, "111", "") & ProductRecord("Pear", "kg", 120, 180, "222", "") & vbCrLf)
        Assert.Equal("盘点2/2", product.Text)
        Assert.StartsWith("B~Pear~kg~1.20~1.80~222~", DisPlayNo(1))
        product.Close()

        ' On load, the calendar window fills ComboBox1 with 25 entries.
        Dim calendar As Form = Open("calendar")
        Dim hours As ComboBox = Field(calendar, "ComboBox1")
        Assert.Equal(25, hours.Items.Count)
        calendar.Close()
    End Sub

    <Fact>
    Sub ViewShowsTotalsAndTheLastTenRows()
        Dim inventory As Form = Open("", "inventory/shop.dtb", TwelveRecords())
        Field(inventory, "TextBox1").Text = "shop"
        Field(inventory, "MenuItem10").PerformClick()
        ' The totals run over all twelve records: 100 + 200 + … + 1200 = 7800 shows as 78.00, and
        ' 250 × 78 = 19500 shows as 195.00.
        Assert.Equal("78.00", DisPlayNo(12))
        Assert.Equal("2.50", DisPlayNo(13))
        Assert.Equal("195.00", DisPlayNo(14))
        ' Only the last ten rows are shown, so slot 0 holds Item03 (12 − 10 = 2 records skipped)
        ' with barcode B010, quantity 3.00 and amount 7.50, and slot 9 holds Item12.
        Assert.StartsWith("~Item03~2026/12/01~B010~pc~3.00~2.50~7.50~", DisPlayNo(0))
        Assert.StartsWith("B~Item12~", DisPlayNo(9))
        Assert.Equal("盘点12/12", inventory.Text)
        inventory.Close()
    End Sub

    <Fact>
    Sub EntryScreensOpenWithoutAPortAndBarcodeEntryBuildsSortedAys1()
        ' Nut has no barcode, so the barcode list built from product.dtb keeps only Pear and
        ' Apple.
        Dim inventory As Form = Open("", "inventory/shop.dtb", TwelveRecords(), "xml/product.dtb", ProductRecord("Apple", "kg", 150, 200, "222", "") & ProductRecord("Nut", "kg", 1, 2, "", "") & ProductRecord("Pear", "kg", 120, 180, "111", "") & vbCrLf)
        Field(inventory, "TextBox1").Text = "shop"
        Field(inventory, "MenuItem12").PerformClick()
        Assert.True(Field(inventory, "Panel3").Visible)
        Assert.Same(Field(inventory, "MainMenu4"), inventory.Menu)
        Field(inventory, "Button4").PerformClick()
        Field(inventory, "MenuItem44").PerformClick()
        Assert.Same(Field(inventory, "MainMenu4"), inventory.Menu)
        Dim ays1 As ArrayList = Field(inventory, "Ays1")
        Assert.Equal(2, ays1.Count)
        ' Each entry is the barcode padded to 20 followed by the name padded to 24, and the list
        ' is ordered by barcode, so 111 (Pear) comes before 222 (Apple) even though Apple comes
        ' first in the file.
        Assert.Equal("111".PadRight(20) & "Pear".PadRight(24), ays1(0))
        Assert.Equal("222".PadRight(20) & "Apple".PadRight(24), ays1(1))
        ' No message appears although no serial port is set up.
        Assert.Empty(Messages)
        inventory.Close()
    End Sub

    <Fact>
    Sub DeletingAFileAnsweredYesTwiceRemovesItAndItsBackups()
        ' The two backups end in .dtt rather than .dtb, yet they are removed along with the data
        ' file.
        Dim inventory As Form = Open("", "inventory/shop.dtb", TwelveRecords(), "inventory/shopback1.dtt", "x", "inventory/shopback2.dtt", "x")
        Field(inventory, "TextBox1").Text = "shop"
        Reply(DialogResult.Yes, DialogResult.Yes)
        ' Both questions are answered Yes, leaving two messages, an empty folder and an empty file
        ' list.
        Field(inventory, "MenuItem40").PerformClick()
        Assert.Equal(2, Messages.Count)
        Assert.Empty(Directory.GetFiles(DataPath("inventory")))
        Assert.Equal(0, Field(inventory, "ListView3").Items.Count)
        inventory.Close()
    End Sub

    <Fact>
    Sub Button4ReturnsToTheFileList()
        Dim inventory As Form = Open("", "inventory/shop.dtb", TwelveRecords(), "xml/product.dtb", ProductRecord("Apple", "kg", 150, 200, "222", "") & vbCrLf)
        Field(inventory, "TextBox1").Text = "shop"
        Field(inventory, "MenuItem12").PerformClick()
        ' Button4 leaves the entry screen for the file list, and the caption loses its count.
        Field(inventory, "Button4").PerformClick()
        Assert.True(Field(inventory, "Panel2").Visible)
        Assert.False(Field(inventory, "Panel3").Visible)
        Assert.Same(Field(inventory, "MainMenu1"), inventory.Menu)
        Assert.Equal("盘点", inventory.Text)
        inventory.Close()
    End Sub

    <Fact>
    Sub CalendarExportWritesTheRecordAndRefusesLongNotes()
        Dim calendar As Form = Open("calendar", "smartSalescalandertext1.txt", "Office" & vbCrLf & "Hall" & vbCrLf & "Depot" & vbCrLf)
        ' The focus leaving the unbound grid does not end the program.
        Field(calendar, "DataGrid1").Focus()
        Field(calendar, "Button2").Focus()
        ' A row chosen in the longer place list is not looked for in the shorter subject list.
        Field(calendar, "Button2").PerformClick()
        Dim places As ListView = Field(calendar, "ListView1")
        ' Row 2 is both focused and selected, so MenuItem4 takes Depot, the third line of the
        ' place file.
        places.Items(2).Focused = True
        places.Items(2).Selected = True
        Field(calendar, "MenuItem4").PerformClick()
        Assert.Equal("Depot", Field(calendar, "TextBox1").Text)
        Field(calendar, "Button1").PerformClick()
        ' Once Button1 has opened the subject list, MenuItem4 fills TextBox13 instead of TextBox1.
        Field(calendar, "MenuItem4").PerformClick()
        Assert.Equal("Other subject", Field(calendar, "TextBox13").Text)

        Dim written As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PdaWriteContact.txt")
        ' The file is deleted first so that one left from an earlier run cannot pass the checks
        ' below.
        File.Delete(written)
        ' 321 characters is one over the 320 limit, which gives one message and no file.
        Field(calendar, "TextBox15").Text = New String("n"c, 321)
        Field(calendar, "MenuItem2").PerformClick()
        Assert.Equal({"320个词元限制."}, Messages)
        Assert.False(File.Exists(written))

        Field(calendar, "TextBox1").Text = "Office"
        Field(calendar, "TextBox13").Text = "Count"
        Field(calendar, "TextBox15").Text = "Shelf"
        Field(calendar, "m_picker").Value = New Date(2026, 12, 24)
        Field(calendar, "ComboBox1").SelectedIndex = 9
        Field(calendar, "ComboBox2").SelectedIndex = 30
        Field(calendar, "ComboBox4").SelectedIndex = 10
        Field(calendar, "ComboBox3").SelectedIndex = 0
        Field(calendar, "ComboBox11").SelectedIndex = 3
        Field(calendar, "MenuItem2").PerformClick()
        ' WaitFor polls for the file rather than assuming it exists as soon as the click returns.
        Assert.True(WaitFor(Function() File.Exists(written)))
        ' Weekday with FirstDayOfWeek.System numbers the days from the machine's own first day of
        ' the week; the expected line uses that number after both dates.
        Dim weekday As Integer = Microsoft.VisualBasic.Weekday(New Date(2026, 12, 24), FirstDayOfWeek.System)
        Assert.Equal("~Office~Shelf~2026~12~24~" & weekday & "~9~30~30~10~Count~ ~2026~12~24~" & weekday & "~10~0~", File.ReadAllText(written).TrimEnd())
        calendar.Close()
    End Sub

    <Fact>
    Sub FillerSeqNoAddCarriesFromTheRight()
        ' Digits carry leftwards, so 0129 becomes 0130; 999 wraps to 000 with its length kept, a
        ' letter steps to the next one, and an empty string comes back empty.
        Assert.Equal("0130", FillerSeqNoAdd("0129"))
        Assert.Equal("000", FillerSeqNoAdd("999"))
        Assert.Equal("B", FillerSeqNoAdd("A"))
        Assert.Equal("", FillerSeqNoAdd(""))
    End Sub

    <Fact>
    Sub MarshalPdaRoundTripsThroughCoredll()
        Dim text As IntPtr = MarshalPda.StringToHLocalUni("abc")
        ' The text is read back with the framework's own Marshal, so both sides must agree on
        ' null-terminated UTF-16.
        Assert.Equal("abc", Runtime.InteropServices.Marshal.PtrToStringUni(text))
        ' Growing the block to 64 bytes keeps the text it held.
        Dim grown As IntPtr = MarshalPda.ReAllocHLocal(text, 64)
        Assert.Equal("abc", Runtime.InteropServices.Marshal.PtrToStringUni(grown))
        MarshalPda.FreeHLocal(grown)
        ' Nothing gives a zero pointer rather than an allocation.
        Assert.Equal(IntPtr.Zero, MarshalPda.StringToHLocalUni(Nothing))
        Dim number As IntPtr = MarshalPda.IntToHLocalUni(1234)
        ' IntToHLocalUni stores the value as a 32-bit integer that ReadInt32 reads back.
        Assert.Equal(1234, Runtime.InteropServices.Marshal.ReadInt32(number))
        MarshalPda.FreeHLocal(number)
    End Sub

    ''' <summary>A phrase or note body that wraps into more lines than StrD's 41 slots still draws, by word and by character.</summary>
    <Fact>
    Sub LongTextsWrapInThePhraseAndNoteLayouts()
        Open("product").Close()
        Bmp2 = New Drawing.Bitmap(480, 276)
        For i As Integer = 21 To 25
            DisPlayNo(i) = ""
        Next
        ' The first text is 300 words separated by spaces, 1499 characters; the second is 1500
        ' characters with no space, so its lines must be broken inside the run.
        For Each text As String In {String.Join(" ", Enumerable.Repeat("word", 300)), New String("x"c, 1500)}
            For Each layout As Short In {6, 7, 8}
                ' EClo5 selects the layout: 6 gets the phrase form "B~text~~~", while 7 and 8 get
                ' a note with a stamp, a subject and a place, and each must draw and keep the
                ' number it was given.
                EClo5 = layout
                DisPlayNo(20) = If(layout = 6, "B~" & text & "~~~", "B~200808140935~Subject~Place~0~" & text & "~~~")
                Assert.Equal(20, New DataDraw(20).number)
            Next
        Next
    End Sub
End Class
