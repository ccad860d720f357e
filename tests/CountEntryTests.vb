''' <summary>The count-entry screen: Button3 保存, its settings, the scanner and the RS232 menu.</summary>
Public Class CountEntryTests

    ''' <summary>
    ''' Apple and Pear each carry two prices and a barcode. The tests below take the first price by
    ''' default and the second under MenuItem35; for example, Pear's 120 is 1.20 a unit.
    ''' </summary>
    Private Shared ReadOnly Products As String = ProductRecord("Apple", "kg", 150, 200, "222", "") & ProductRecord("Pear", "box", 120, 180, "111", "") & vbCrLf
    ''' <summary>
    ''' The invariant culture keeps the slashes as slashes on any machine, so this matches the date
    ''' each saved record carries.
    ''' </summary>
    Private Shared ReadOnly Today As String = Now.ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture)

    ''' <summary>
    ''' Opens the entry screen on count file shop (by name, or by barcode) with the settings lines
    ''' MenuItem33, 45, 46, 39, price mode, 2, MenuItem41.
    ''' </summary>
    Private Shared Function Entry(ByVal byBarcode As Boolean, ByVal settings As String, ParamArray files() As String) As Form
        ' Paths and contents alternate in the list given to Open. The settings argument is split
        ' at its commas into one line each under the file name shop, so "0,0,1,1,0,2,0" becomes
        ' seven setting lines in the order the summary gives.
        Dim all As New List(Of String)({"xml/product.dtb", Products, "smartinventoryscreen.txt", "shop" & vbCrLf & settings.Replace(",", vbCrLf) & vbCrLf})
        all.AddRange(files)
        Dim inventory As Form = Open("", all.ToArray())
        ' MenuItem44 opens the screen for barcode entry and MenuItem12 for entry by name, as the
        ' byBarcode flag picks.
        Field(inventory, If(byBarcode, "MenuItem44", "MenuItem12")).PerformClick()
        Return inventory
    End Function

    Private Shared Sub Save(ByVal inventory As Form, ByVal typed As String, ByVal quantity As String)
        ' TextBox4 takes the name or the barcode and TextBox10 the quantity. The click on Button3
        ' is what checks and writes the record.
        Field(inventory, "TextBox4").Text = typed
        Field(inventory, "TextBox10").Text = quantity
        Field(inventory, "Button3").PerformClick()
    End Sub

    ''' <summary>The count file's records, without the CR LF that ends the file.</summary>
    Private Shared Function Shop(Optional ByVal name As String = "shop.dtb") As String
        ' A missing count file reads as empty, so a test can assert that nothing was saved even
        ' when the file was never created.
        If Not File.Exists(DataPath("inventory/" & name)) Then Return ""
        Dim text As String = File.ReadAllText(DataPath("inventory/" & name))
        ' Every written count file must end with CR LF; this assert fails before those two
        ' characters are cut off.
        Assert.EndsWith(vbCrLf, text)
        Return text.Substring(0, text.Length - 2)
    End Function

    <Fact>
    Sub SavingByNameAppendsARecordAndWritesTheDaysBackup()
        ' This record already in the file must survive the save unchanged, with the new one
        ' appended after it.
        Dim old As String = CountRecord("Old", "pc", "2026/12/01", "9", 100, 0, 0)
        Dim inventory As Form = Entry(False, "0,0,1,1,0,2,0", "inventory/shop.dtb", old & vbCrLf)
        Save(inventory, "Pear", "2.5")
        ' Quantity 2.5 is stored as 250 hundredths, Pear's first price as 120, and the amount 2.5
        ' × 1.20 = 3.00 as 300.
        Dim expected As String = old & CountRecord("Pear", "box", Today, "111", 250, 120, 300)
        Assert.Equal(expected, Shop())
        ' The day's backup is shopback1.dtt on odd days and shopback2.dtt on even days (the 15th
        ' gives shopback1). It must hold the same records as the count file.
        Assert.Equal(expected, Shop("shopback" & If(Now.Day Mod 2 = 1, "1", "2") & ".dtt"))
        Assert.Equal(200, Field(inventory, "DataLong"))
        Assert.Equal("box", Field(inventory, "Label17").Text)
        Assert.Equal("保存完成.", Field(inventory, "Label19").Text)
        ' Label30 echoes the last save as name, barcode and quantity as typed.
        Assert.StartsWith("Pear 111 2.5", Field(inventory, "Label30").Text)
        ' A save by name clears TextBox4 for the next entry, unlike the barcode save below, which
        ' leaves the barcode in place.
        Assert.Equal("", Field(inventory, "TextBox4").Text)
        Assert.Empty(Messages)
        inventory.Close()
    End Sub

    <Fact>
    Sub AnEmptiedCountFileIsBlankInTheViewAndTakesANewRecord()
        Dim twoRecords As String = CountRecord("A", "pc", "2026/12/01", "1", 100, 0, 0) & CountRecord("B", "pc", "2026/12/01", "2", 100, 0, 0) & vbCrLf
        ' full.dtb holds two records while shop.dtb holds only a line break, the shape of a count
        ' file whose records were all deleted.
        Dim inventory As Form = Entry(False, "0,0,1,0,0,2,0", "inventory/full.dtb", twoRecords, "inventory/shop.dtb", vbCrLf)
        ' Button4 is clicked, then full is opened by name, MenuItem5 is clicked, and then shop is
        ' opened. The empty file is therefore loaded after a view that had rows, and it must raise
        ' only the empty-file message.
        Field(inventory, "Button4").PerformClick()
        Field(inventory, "TextBox1").Text = "full"
        Field(inventory, "MenuItem10").PerformClick()
        Field(inventory, "MenuItem5").PerformClick()
        Field(inventory, "TextBox1").Text = "shop"
        Field(inventory, "MenuItem10").PerformClick()
        Assert.Equal({"无法打开文件或者数据是空白."}, Messages)
        ' After that message the entry screen on shop still saves. The new record is the whole
        ' file, with no blank line left over from the empty file.
        Field(inventory, "MenuItem12").PerformClick()
        Save(inventory, "Pear", "1")
        Assert.Equal(CountRecord("Pear", "box", Today, "111", 100, 120, 120), Shop())
        inventory.Close()
    End Sub

    <Fact>
    Sub SavingByBarcodeFindsTheProductThroughAys1AndStoresTheNewestPhoto()
        ' The first setting checks MenuItem33, and jpg/new.jpg is the photo the save copies under
        ' the product's name.
        Dim inventory As Form = Entry(True, "1,0,1,0,0,2,0", "jpg/new.jpg", "photo")
        Save(inventory, "222", "3")
        ' Barcode 222 resolves to Apple through the product file; 3 × 1.50 = 4.50 gives the 450.
        Assert.Equal(CountRecord("Apple", "kg", Today, "222", 300, 150, 450), Shop())
        Assert.Equal("photo", File.ReadAllText(DataPath("inventoryjpg/Apple.jpg")))
        ' Unlike a save by name, a barcode save leaves the barcode in TextBox4.
        Assert.Equal("222", Field(inventory, "TextBox4").Text)
        inventory.Close()
    End Sub

    <Fact>
    Sub ThePriceSettingsGivePurchaseSaleAndZero()
        Dim inventory As Form = Entry(False, "0,0,1,0,0,2,0")
        Save(inventory, "Apple", "2")
        ' MenuItem35 switches to the product's second price (Apple 200, so 2 × 2.00 = 4.00) and
        ' MenuItem3 to a price of zero. The three saves differ only in price and amount.
        Field(inventory, "MenuItem35").PerformClick()
        Save(inventory, "Apple", "2")
        Field(inventory, "MenuItem3").PerformClick()
        Save(inventory, "Apple", "2")
        Assert.Equal(CountRecord("Apple", "kg", Today, "222", 200, 150, 300) & CountRecord("Apple", "kg", Today, "222", 200, 200, 400) _
            & CountRecord("Apple", "kg", Today, "222", 200, 0, 0), Shop())
        inventory.Close()
    End Sub

    <Fact>
    Sub MenuItem46RefusesAnUnknownNameAndUncheckedSavesItWithPriceZero()
        Dim inventory As Form = Entry(False, "0,0,1,0,0,2,0")
        ' With MenuItem46 checked by the third setting, an unknown name gives one message, writes
        ' nothing and shows the not-saved status.
        Save(inventory, "Plum", "1")
        Assert.Equal({"产品文件内没有此名称."}, Messages)
        Assert.Equal("", Shop())
        Assert.Equal("没有保存.", Field(inventory, "Label19").Text)
        Field(inventory, "MenuItem46").PerformClick()
        ' With MenuItem46 unchecked, the same name saves with empty unit and barcode and zero
        ' price and amount, since no product supplies them.
        Save(inventory, "Plum", "1")
        Assert.Equal(CountRecord("Plum", "", Today, "", 100, 0, 0), Shop())
        inventory.Close()

        ' A record with no name gets no photo, even with MenuItem33 checked.
        inventory = Entry(True, "1,0,0,0,0,2,0", "jpg/new.jpg", "photo")
        ' Here the first setting is on but the third is off, so the unknown barcode 333 saves with
        ' an empty name. The empty photo folder shows that no photo was stored.
        Save(inventory, "333", "1")
        Assert.Equal(CountRecord("", "", Today, "333", 100, 0, 0), Shop())
        Assert.Empty(Directory.GetFiles(DataPath("inventoryjpg")))
        inventory.Close()
    End Sub

    <Fact>
    Sub MenuItem45AnsweredNoKeepsADuplicateOutAndANewNameIsNotAsked()
        Dim old As String = CountRecord("Pear", "box", "2026/12/01", "111", 100, 120, 120)
        ' The second setting checks MenuItem45, so saving a name already in the count file asks
        ' first.
        Dim inventory As Form = Entry(False, "0,1,1,0,0,2,0", "inventory/shop.dtb", old & vbCrLf)
        ' The queued No answers the one question the duplicate Pear raises.
        Reply(DialogResult.No)
        Save(inventory, "Pear", "1")
        Assert.Equal(1, Messages.Count)
        Assert.Equal(old, Shop())
        ' Apple is not yet in the file, so no question is asked and Messages stays at one.
        Save(inventory, "Apple", "1")
        Assert.Equal(1, Messages.Count)
        ' Count records are 100 characters wide, so the length divided by 100 counts them: the old
        ' Pear plus the new Apple.
        Assert.Equal(2, Shop().Length \ 100)
        inventory.Close()
    End Sub

    <Fact>
    Sub MenuItem41AnsweredNoSavesNothing()
        ' The last setting checks MenuItem41, which asks for confirmation before a save.
        Dim inventory As Form = Entry(False, "0,0,1,0,0,2,1")
        Reply(DialogResult.No)
        Save(inventory, "Apple", "1")
        Assert.Equal({"确定保存吗?"}, Messages)
        Assert.Equal("", Shop())
        ' DataLong stays 0 when the save is refused, against 200 after the successful save in the
        ' first test.
        Assert.Equal(0, Field(inventory, "DataLong"))
        inventory.Close()
    End Sub

    <Fact>
    Sub AQuantityOrAmountThatIsNoNumberOrOutsideTenDigitsIsRefused()
        Dim inventory As Form = Entry(False, "0,0,1,0,0,2,0")
        ' Each of the five inputs is refused with exactly one message, in the order asserted
        ' below.
        Save(inventory, "Apple", "")
        Save(inventory, "Apple", "two")
        Save(inventory, "Apple", "-3")
        ' Quantities are kept in hundredths, so 123456789 becomes 12345678900, eleven digits,
        ' which is over the ten-digit limit.
        Save(inventory, "Apple", "123456789")
        ' 90000000 fits as 9000000000 hundredths. At Apple's 1.50, however, the amount is
        ' 13500000000 hundredths, so the amount message appears instead.
        Save(inventory, "Apple", "90000000")
        Assert.Equal({"请输入盘点数量.", "盘点数量(必须是数字)", "盘点数量(10个词元限制)", "盘点数量(10个词元限制)", "盘点金额(10个词元限制)"}, Messages)
        Assert.Equal("没有保存.", Field(inventory, "Label19").Text)
        Assert.Equal("", Shop())
        inventory.Close()
    End Sub

    ''' <summary>Starts a socat pseudo-terminal pair and returns its two /dev/pts paths.</summary>
    Private Shared Function PtyPair(ByRef socat As Diagnostics.Process) As String()
        ' With -d -d, socat logs each pty it creates on standard error as "PTY is" followed by the
        ' device path. raw and echo=0 pass the bytes through unaltered and unechoed.
        Dim info As New Diagnostics.ProcessStartInfo("socat", "-d -d pty,raw,echo=0 pty,raw,echo=0") With {.UseShellExecute = False, .RedirectStandardError = True}
        socat = Diagnostics.Process.Start(info)
        Dim ptys As New List(Of String)
        ' Standard error is read until both paths have been logged; the device path is the text
        ' after "PTY is " (7 characters).
        While ptys.Count < 2
            Dim line As String = socat.StandardError.ReadLine()
            If line.Contains("PTY is ") Then ptys.Add(line.Substring(line.IndexOf("PTY is ") + 7).Trim())
        End While
        Return ptys.ToArray()
    End Function

    <Fact>
    Sub ScannedBytesFillTextBox4AndAreSavedWithAutoSave()
        Dim socat As Diagnostics.Process = Nothing
        Dim ptys As String() = PtyPair(socat)
        ' The COM1 variable is pointed at one end of the pair before the screen opens. The test
        ' then writes to the other end as a scanner would.
        Environment.SetEnvironmentVariable("COM1", ptys(0))
        Try
            Dim inventory As Form = Entry(True, "0,0,1,0,0,2,0")
            Using scanner As New FileStream(ptys(1), FileMode.Open, FileAccess.Write)
                ' Five bytes: the barcode 111 followed by CR LF.
                scanner.Write(Text.Encoding.ASCII.GetBytes("111" & vbCrLf), 0, 5)
                scanner.Flush()
                ' WaitFor polls because the bytes arrive asynchronously. With auto-save still off,
                ' a scan only fills TextBox4 and writes nothing.
                Assert.True(WaitFor(Function() Field(inventory, "TextBox4").Text = "111"))
                Assert.Equal("", Shop())
                ' MenuItem62 turns auto-save on, so the next scan is saved without Button3.
                Field(inventory, "MenuItem62").PerformClick()
                scanner.Write(Text.Encoding.ASCII.GetBytes("222" & vbCrLf), 0, 5)
                scanner.Flush()
                Assert.True(WaitFor(Function() Shop() <> ""))
            End Using
            ' A scan saved this way takes quantity 1 (100 hundredths), so Apple at 1.50 gives 150.
            Assert.Equal(CountRecord("Apple", "kg", Today, "222", 100, 150, 150), Shop())
            ' MenuItem50 closes the port before the form closes.
            Field(inventory, "MenuItem50").PerformClick()
            inventory.Close()
        Finally
            ' Clearing the variable and killing socat in Finally keeps the pty pair out of later
            ' tests, even when an assert fails.
            Environment.SetEnvironmentVariable("COM1", Nothing)
            socat.Kill()
        End Try
    End Sub

    <Fact>
    Sub TheRs232MenuOpensClosesAndReopensOnTheChosenPortAndSpeed()
        Dim socat As Diagnostics.Process = Nothing
        Dim ptys As String() = PtyPair(socat)
        Environment.SetEnvironmentVariable("COM2", ptys(0))
        Try
            Dim inventory As Form = Entry(False, "0,0,1,0,0,2,0")
            ' Choosing a port does not open it; only MenuItem49 does.
            Assert.False(Field(inventory, "SerialPort").IsOpen)
            Field(inventory, "MenuItem55").PerformClick()
            ' MenuItem55 becomes the only checked item among the three port choices.
            Assert.Equal({False, True, False}, {"MenuItem51", "MenuItem55", "MenuItem56"}.Select(Function(n) CBool(Field(inventory, n).Checked)).ToArray())
            Assert.False(Field(inventory, "SerialPort").IsOpen)
            Field(inventory, "MenuItem49").PerformClick()
            Dim first As Object = Field(inventory, "SerialPort")
            Assert.True(first.IsOpen)
            ' Clicking MenuItem59 twice leaves it checked, so the speed items select a value
            ' rather than toggle.
            Field(inventory, "MenuItem59").PerformClick()
            Field(inventory, "MenuItem59").PerformClick()
            Assert.Equal({False, False, True}, {"MenuItem57", "MenuItem58", "MenuItem59"}.Select(Function(n) CBool(Field(inventory, n).Checked)).ToArray())
            ' Changing the speed while the port is open replaces the SerialPort object: the old
            ' one is closed and the new one is open at 115200.
            Assert.NotSame(first, Field(inventory, "SerialPort"))
            Assert.False(first.IsOpen)
            Assert.True(Field(inventory, "SerialPort").IsOpen)
            Assert.Equal(115200, Field(inventory, "SerialPort").BaudRate)
            ' MenuItem50 closes the current port.
            Field(inventory, "MenuItem50").PerformClick()
            Assert.False(Field(inventory, "SerialPort").IsOpen)
            inventory.Close()
        Finally
            Environment.SetEnvironmentVariable("COM2", Nothing)
            socat.Kill()
        End Try
    End Sub
End Class
