''' <summary>The product window's list jobs (save, change, delete, toolbar), RS232 menu and edit menus.</summary>
Public Class ProductTests

    ''' <summary>
    ''' Every record gets the same unit and prices (150 and 200, that is 1.50 and 2.00) and a
    ''' barcode of "B" plus the name, so only the names and their order set records apart; the
    ''' trailing vbCrLf matches the file exactly as the saves below write it.
    ''' </summary>
    Private Shared Function Products(ParamArray names() As String) As String
        Dim text As String = ""
        For Each name As String In names
            text &= ProductRecord(name, "kg", 150, 200, "B" & name, "")
        Next
        Return text & vbCrLf
    End Function

    Private Shared Function FileText() As String
        Return File.ReadAllText(DataPath("xml/product.dtb"))
    End Function

    Private Shared Function BackupName() As String
        ' The backup alternates by day of the month: an odd day, say the 7th, uses
        ' productback1.dtb, and an even day uses productback2.dtb.
        Return DataPath("xml/product" & If(Now.Day Mod 2 = 1, "back1", "back2") & ".dtb")
    End Function

    ''' <summary>
    ''' Each test supplies the purchase price, while the sale is always "2", which the saves store
    ''' as 200, the same as in Products.
    ''' </summary>
    Private Shared Sub Fill(ByVal form As Form, ByVal name As String, ByVal purchase As String)
        Field(form, "TextBox3").Text = name
        Field(form, "TextBox6").Text = "kg"
        Field(form, "TextBox7").Text = purchase
        Field(form, "TextBox8").Text = "2"
        Field(form, "TextBox9").Text = "B" & name
        Field(form, "TextBox5").Text = ""
    End Sub

    Private Shared Sub ClickButton(ByVal form As Form, ByVal index As Integer)
        Dim bar As ToolBar = Field(form, "ToolBar1")
        ' OnButtonClick is protected, so reflection raises the toolbar's ButtonClick for the
        ' button at the given index without a real click.
        GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(bar, {New ToolBarButtonClickEventArgs(bar.Buttons(index))})
    End Sub

    <Fact>
    Sub NewProductWithPhotoLandsInNameOrderWithTheDaysBackup()
        ' The photo source is a file holding the text "image" rather than a real picture; below,
        ' only the existence of its copy is checked.
        Dim f As Form = Open("product", "xml/product.dtb", Products("Apple", "Pear"), "jpg/shot.jpg", "image")
        Field(f, "MenuItem12").PerformClick()
        Fill(f, "Melon", "1.5")
        ' MenuItem73 saves the new record with a photo. Melon goes between Apple and Pear, the
        ' purchase "1.5" becomes 150 like the others, and the day's backup receives the same text
        ' as the file.
        Field(f, "MenuItem73").PerformClick()
        Dim expected As String = ProductRecord("Apple", "kg", 150, 200, "BApple", "") & ProductRecord("Melon", "kg", 150, 200, "BMelon", "") & ProductRecord("Pear", "kg", 150, 200, "BPear", "") & vbCrLf
        Assert.Equal(expected, FileText())
        Assert.Equal(expected, File.ReadAllText(BackupName()))
        Assert.True(File.Exists(DataPath("productjpg/Melon.jpg")))
        ' The cursor follows the new record to place 2 of 3, and its display row in slot 1 carries
        ' the photo mark.
        Assert.Equal("盘点2/3", f.Text)
        Assert.Equal("B~Melon~kg~1.50~2.00~BMelon~~~G~~", DisPlayNo(1))
        Assert.False(Field(f, "Panel1").Visible)
        Assert.Same(Field(f, "MainMenu1"), f.Menu)
        Assert.True(Field(f, "ToolBar1").Buttons(6).Visible)
        f.Close()
    End Sub

    ''' <summary>DataLong must follow every save, and names equal to the first or last one must not break the insertion.</summary>
    <Fact>
    Sub ThreeSavesInARowKeepEveryRecord()
        Dim f As Form = Open("product", "xml/product.dtb", Products("Apple", "Pear"))
        ' Apple equals the first name and Pear the last, the two edge cases for insertion by name;
        ' MenuItem12 is clicked again before each save.
        For Each name As String In {"Apple", "Pear", "Kiwi"}
            Field(f, "MenuItem12").PerformClick()
            Fill(f, name, "1.5")
            Field(f, "MenuItem16").PerformClick()
        Next
        ' Equal names are kept side by side, so the two records plus three saves give five.
        Assert.Equal(Products("Apple", "Apple", "Kiwi", "Pear", "Pear"), FileText())
        ' DataLong here is 100 per record: five records give 500, and
        ' ChangedNameMovesTheRecordAndMenuItem78StoresThePhoto finds 300 for three.
        Assert.Equal(500, Field(f, "DataLong"))
        ' The cursor is on Kiwi, the last one saved, third of five.
        Assert.Equal("盘点3/5", f.Text)
        f.Close()
    End Sub

    <Fact>
    Sub ChecklengthRefusesLongNamesQuotesAndLongPricesAndMenuItem75Returns()
        Dim f As Form = Open("product", "xml/product.dtb", Products("Apple"))
        Field(f, "MenuItem12").PerformClick()
        ' Twenty-five characters is one over the 24 limit, the second try holds a double quote,
        ' and "12345678.90" is 11 characters, one over the purchase limit of 10.
        Fill(f, New String("n"c, 25), "1")
        Field(f, "MenuItem16").PerformClick()
        Fill(f, "Big""Pot", "1")
        Field(f, "MenuItem16").PerformClick()
        Fill(f, "Pot", "12345678.90")
        Field(f, "MenuItem16").PerformClick()
        ' Each refusal leaves one message and keeps the entry panel open, and nothing is written,
        ' not even a backup.
        Assert.Equal({"名称(24个词元限制)", "名称(数据不能包括记号.("" 与 ')", "购入价(10个词元限制)"}, Messages)
        Assert.Equal(Products("Apple"), FileText())
        Assert.Empty(Directory.GetFiles(DataPath("xml"), "*back*"))
        Assert.True(Field(f, "Panel1").Visible)
        ' MenuItem75 leaves the entry screen for the list without saving.
        Field(f, "MenuItem75").PerformClick()
        Assert.True(Field(f, "Panelp2").Visible)
        Assert.Same(Field(f, "MainMenu1"), f.Menu)
        Assert.Equal(Products("Apple"), FileText())
        f.Close()
    End Sub

    <Fact>
    Sub ChangedNameMovesTheRecordAndMenuItem78StoresThePhoto()
        Dim f As Form = Open("product", "xml/product.dtb", Products("Apple", "Melon", "Pear"), "jpg/shot.jpg", "image")
        ' MenuItem3 opens the change screen filled from the cursor record, Pear, the last one.
        Field(f, "MenuItem3").PerformClick()
        Assert.Same(Field(f, "MainMenu7"), f.Menu)
        Assert.Equal("Pear", Field(f, "TextBox3").Text)
        Field(f, "TextBox3").Text = "Banana"
        ' Renamed to Banana, the record keeps its barcode BPear and moves to second place to keep
        ' the name order, and the cursor follows it.
        Field(f, "MenuItem76").PerformClick()
        Assert.Equal(ProductRecord("Apple", "kg", 150, 200, "BApple", "") & ProductRecord("Banana", "kg", 150, 200, "BPear", "") & ProductRecord("Melon", "kg", 150, 200, "BMelon", "") & vbCrLf, FileText())
        Assert.Equal("盘点2/3", f.Text)
        Field(f, "MenuItem3").PerformClick()
        Field(f, "TextBox6").Text = "box"
        ' MenuItem78 saves the change in place, leaving three records, and stores the photo under
        ' the new name.
        Field(f, "MenuItem78").PerformClick()
        Assert.Equal(300, Field(f, "DataLong"))
        Assert.StartsWith(ProductRecord("Apple", "kg", 150, 200, "BApple", "") & ProductRecord("Banana", "box", 150, 200, "BPear", ""), FileText())
        Assert.True(File.Exists(DataPath("productjpg/Banana.jpg")))
        Field(f, "MenuItem3").PerformClick()
        Field(f, "TextBox3").Text = "Zucchini"
        ' MenuItem81 leaves the change screen without writing the Zucchini name.
        Field(f, "MenuItem81").PerformClick()
        Assert.Same(Field(f, "MainMenu1"), f.Menu)
        Assert.DoesNotContain("Zucchini", FileText())
        f.Close()
    End Sub

    ''' <summary>Deleting the last of several records moves the cursor up; deleting the only one still writes the file.</summary>
    <Fact>
    Sub DeleteAnsweredYesTwiceRemovesTheCursorRecord()
        Dim f As Form = Open("product", "xml/product.dtb", Products("Apple", "Pear"))
        ' Each delete asks two questions; a No to the second leaves the file as it was.
        Reply(DialogResult.Yes, DialogResult.No)
        Field(f, "MenuItem25").PerformClick()
        Assert.Equal(Products("Apple", "Pear"), FileText())
        Reply(DialogResult.Yes, DialogResult.Yes)
        ' The cursor is on Pear, the last record; after it is deleted the cursor moves up to Apple
        ' at 1/1, and the backup matches the new file.
        Field(f, "MenuItem25").PerformClick()
        Assert.Equal(Products("Apple"), FileText())
        Assert.Equal(Products("Apple"), File.ReadAllText(BackupName()))
        Assert.Equal("盘点1/1", f.Text)
        Reply(DialogResult.Yes, DialogResult.Yes)
        ' Deleting the only record still writes the file, now holding just the line end, and the
        ' caption drops to 0/0.
        Field(f, "MenuItem25").PerformClick()
        Assert.Equal(vbCrLf, FileText())
        Assert.Equal("盘点0/0", f.Text)
        ' Three clicks with two questions each make six messages.
        Assert.Equal(6, Messages.Count)
        f.Close()
    End Sub

    <Fact>
    Sub ToolbarMovesTheCursorAndMenuItem10FillsFromIt()
        Dim names As New List(Of String)
        For i As Integer = 1 To 20
            names.Add("Item" & i.ToString("D2"))
        Next
        Dim f As Form = Open("product", "xml/product.dtb", Products(names.ToArray()))
        Dim steps As New List(Of String)
        ' In every step the cursor place equals Countd1 + UpButtom + 1, for example 6 + 0 + 1 = 7
        ' after button 5 and 14 + 5 + 1 = 20 after button 6. Here buttons 5 and 2 move six records
        ' by changing Countd1, buttons 4 and 3 move one by changing UpButtom, button 1 goes to the
        ' first record and button 6 to the last.
        For Each button As Integer In {1, 5, 4, 6, 2, 3, 5, 2, 2}
            ClickButton(f, button)
            steps.Add(f.Text & " " & Field(f, "Countd1") & "+" & Field(f, "UpButtom"))
        Next
        Assert.Equal({"盘点1/20 0+0", "盘点7/20 6+0", "盘点8/20 6+1", "盘点20/20 14+5", "盘点14/20 8+5", "盘点13/20 8+4", "盘点19/20 14+4", "盘点13/20 8+4", "盘点7/20 2+4"}, steps)
        ' Slot 4, the final UpButtom value, holds Item07, the record at place 2 + 4 + 1.
        Assert.StartsWith("B~Item07~", DisPlayNo(4))
        ' MenuItem10 fills the boxes from the cursor record, with the purchase price in money
        ' form.
        Field(f, "MenuItem10").PerformClick()
        Assert.Equal("Item07", Field(f, "TextBox3").Text)
        Assert.Equal("BItem07", Field(f, "TextBox9").Text)
        Assert.Equal("1.50", Field(f, "TextBox7").Text)
        f.Close()
    End Sub

    <Fact>
    Sub EditMenusActOnTheLastFocusedBox()
        Dim f As Form = Open("product", "xml/product.dtb", Products("Apple"))
        Field(f, "MenuItem10").PerformClick()
        Field(f, "TextBox3").Focus()
        ' WaitFor polls until EClo4 reads 3, so the menus run only after the focus change has been
        ' recorded.
        Assert.True(WaitFor(Function() EClo4 = 3))
        Field(f, "MenuItem21").PerformClick()
        Field(f, "MenuItem18").PerformClick()
        Assert.Equal("", Field(f, "TextBox3").Text)
        Field(f, "TextBox9").Focus()
        Assert.True(WaitFor(Function() EClo4 = 9))
        Field(f, "MenuItem21").PerformClick()
        ' The text MenuItem18 took from TextBox3 replaces all of TextBox9's "BApple", leaving
        ' "Apple".
        Field(f, "MenuItem20").PerformClick()
        Assert.Equal("Apple", Field(f, "TextBox9").Text)
        f.Close()
    End Sub

    <Fact>
    Sub ScansReachTheChosenFieldsAndMenuItem1ClosesPortAndWindow()
        Dim socat As New Process()
        ' socat links two pseudo-terminals and prints their paths on standard error; the loop
        ' reads lines until both /dev/pts paths are known.
        socat.StartInfo = New ProcessStartInfo("socat", "-d -d pty,raw,echo=0 pty,raw,echo=0") With {.UseShellExecute = False, .RedirectStandardError = True}
        socat.Start()
        Dim ptys As New List(Of String)
        While ptys.Count < 2
            Dim line As String = socat.StandardError.ReadLine()
            If line.Contains("/dev/pts/") Then ptys.Add(line.Substring(line.IndexOf("/dev/pts/")).Trim())
        End While
        Try
            ' COM1 points at the first terminal before the window opens; bytes written to the
            ' second terminal come out of the first.
            Environment.SetEnvironmentVariable("COM1", ptys(0))
            Dim f As Form = Open("product", "xml/product.dtb", Products("Apple"))
            Dim port = Field(f, "SerialPort")
            Assert.True(port.IsOpen)
            ' MenuItem39 replaces the port object with a new one running at 115200 baud.
            Field(f, "MenuItem39").PerformClick()
            Assert.NotSame(port, Field(f, "SerialPort"))
            Assert.Equal(115200, Field(f, "SerialPort").BaudRate)
            Field(f, "MenuItem33").PerformClick()
            Assert.False(Field(f, "SerialPort").IsOpen)
            ' MenuItem32 leaves MenuItem33 unchecked and the port closed; it takes MenuItem23 to
            ' open the port again.
            Field(f, "MenuItem32").PerformClick()
            Assert.False(Field(f, "MenuItem33").Checked)
            Assert.False(Field(f, "SerialPort").IsOpen)
            Field(f, "MenuItem23").PerformClick()
            Assert.True(Field(f, "SerialPort").IsOpen)
            Dim boxes As New List(Of String)
            Using scanner As New FileStream(ptys(1), FileMode.Open, FileAccess.Write)
                For Each choice As String In {"MenuItem41", "MenuItem42", "MenuItem40"}
                    Field(f, choice).PerformClick()
                    ' Substring(8) takes the number after "MenuItem", so each scan is 41X, 42X or
                    ' 40X; the byte count adds 2 for the carriage return and line feed.
                    Dim code As String = choice.Substring(8) & "X"
                    scanner.Write(Text.Encoding.ASCII.GetBytes(code & vbCrLf), 0, code.Length + 2)
                    scanner.Flush()
                    Assert.True(WaitFor(Function() Field(f, If(choice = "MenuItem40", "TextBox9", "TextBox3")).Text = code), choice)
                    boxes.Add(Field(f, "TextBox3").Text & "|" & Field(f, "TextBox9").Text)
                Next
            End Using
            ' MenuItem41 fills only TextBox3, MenuItem42 fills both boxes, and MenuItem40 fills
            ' only TextBox9, leaving 42X from the previous scan in TextBox3.
            Assert.Equal({"41X|", "42X|42X", "42X|40X"}, boxes)
            Field(f, "MenuItem30").PerformClick()
            Assert.False(Field(f, "SerialPort").IsOpen)
            Field(f, "MenuItem23").PerformClick()
            port = Field(f, "SerialPort")
            Assert.True(port.IsOpen)
            ' MenuItem1 closes the port that MenuItem23 opened and disposes the window.
            Field(f, "MenuItem1").PerformClick()
            Assert.False(port.IsOpen)
            Assert.True(f.IsDisposed)
        Finally
            ' The variable is cleared and socat is killed even when an assertion fails, so neither
            ' outlives the test.
            Environment.SetEnvironmentVariable("COM1", Nothing)
            socat.Kill()
        End Try
    End Sub
End Class
