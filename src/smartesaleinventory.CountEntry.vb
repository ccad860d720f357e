Partial Public Class smartesaleinventory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves one count record: TextBox4 is looked up in the product file, by name in FillerS33
    ''' or by barcode through Ays1 (InCode 44), TextBox10 is the quantity and the price follows the
    ''' price setting. The record is appended to the count file, written with the day's backup.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Steps that fail set Label19 to the not-saved text and leave TextBox4 as it is, so the
        ' entry can be corrected and saved again. Label17 is cleared here and refilled only when
        ' the product is found.
        Dim Typed As String = Trim(TextBox4.Text)
        Dim Quantity As String = Trim(TextBox10.Text)
        Label19.Text = ""
        Label17.Text = ""
        If Quantity = "" Then
            Label19.Text = "没有保存."
            MsgBox("请输入盘点数量.", MsgBoxStyle.OKOnly, "提示")
            Exit Sub
        End If
        ' Quantity, price and amount are whole hundredths of at most 10 digits.
        Dim Quantity100 As String = CountHundredths(TextBox10, "盘点数量")
        ' An empty result means the quantity was refused; no further message is shown here.
        If Quantity100 = "" Then
            Label19.Text = "没有保存."
            Exit Sub
        End If

        Dim Product As String = ""
        If InCode = 44 Then
            ' Each Ays1 entry is a 20-character barcode followed by the 24-character name. The
            ' typed code is padded or cut to 20 so it compares with that prefix. The first match
            ' wins, and its name is then looked up in FillerS33.
            Dim Code20 As String = Typed.PadRight(20).Substring(0, 20)
            For Each Entry As String In Ays1
                If Entry.Substring(0, 20) = Code20 Then
                    Product = FindProduct(Entry.Substring(20, 24))
                    Exit For
                End If
            Next
        Else
            Product = FindProduct(Typed)
        End If

        Dim RecName As String
        Dim RecUnit As String
        Dim RecCode As String
        Dim Price As Long = 0
        ' With MenuItem46 unchecked, an unknown product is still saved, with a blank unit and a
        ' price of 0. The typed text fills the name field, or the code field when scanning by
        ' barcode.
        If Product = "" Then
            If MenuItem46.Checked = True Then
                Label19.Text = "没有保存."
                If InCode = 44 Then
                    MsgBox("产品文件内没有此条码.", MsgBoxStyle.OKOnly, "提示")
                Else
                    MsgBox("产品文件内没有此名称.", MsgBoxStyle.OKOnly, "提示")
                End If
                Exit Sub
            End If
            RecUnit = Space(4)
            If InCode = 44 Then
                RecName = Space(24)
                RecCode = Typed.PadRight(20).Substring(0, 20)
            Else
                RecName = Typed.PadRight(24).Substring(0, 24)
                RecCode = Space(20)
            End If
        Else
            ' Product record fields: name at offset 2 (24 characters), unit at 26 (4), two
            ' 10-digit prices at 30 and 40, and barcode at 50 (20).
            RecName = Product.Substring(2, 24)
            RecUnit = Product.Substring(26, 4)
            RecCode = Product.Substring(50, 20)
            ' MenuItem47 takes the price at offset 30 and MenuItem35 the one at 40. Only one of
            ' them can be checked; with MenuItem3 chosen, Price stays 0.
            If MenuItem47.Checked = True Then Price = CLng(Product.Substring(30, 10))
            If MenuItem35.Checked = True Then Price = CLng(Product.Substring(40, 10))
            Label17.Text = Trim(RecUnit)
        End If
        ' Both factors are in hundredths, so dividing by 100 keeps the product in hundredths. A
        ' quantity of 2.50 (250) at 12.00 (1200) gives 3000, that is 30.00. Math.Round rounds
        ' midpoints to even.
        Dim Amount As Double = Math.Round(CDbl(Quantity100) * Price / 100)
        If Amount > 9999999999.0 Then
            Label19.Text = "没有保存."
            MsgBox("盘点金额(10个词元限制)", MsgBoxStyle.OKOnly, "提示")
            Exit Sub
        End If

        ' The typed key (name, or barcode when by barcode) is looked for among the saved records.
        If MenuItem45.Checked = True Then
            ' Records are 100 characters apart, and the loop stops at the first match. Barcode
            ' scans compare the code field at offset 44; name scans compare the name field at
            ' offset 2.
            Dim Twice As Boolean = False
            Dim Count1 As Integer = 0
            While Count1 + 100 <= DataLong And Twice = False
                If InCode = 44 Then
                    Twice = (FillerSt3.Substring(Count1 + 44, 20) = RecCode)
                Else
                    Twice = (FillerSt3.Substring(Count1 + 2, 24) = RecName)
                End If
                Count1 = Count1 + 100
            End While
            If Twice = True Then
                If MsgBox("已经盘点过,确定再保存吗?", MsgBoxStyle.YesNo, "提示") = MsgBoxResult.No Then
                    Label19.Text = "没有保存."
                    Exit Sub
                End If
            End If
        End If
        If MenuItem41.Checked = True Then
            If MsgBox("确定保存吗?", MsgBoxStyle.YesNo, "提示") = MsgBoxResult.No Then
                Label19.Text = "没有保存."
                Exit Sub
            End If
        End If

        ' The record is 2 + 24 + 4 + 14 + 20 + 10 + 10 + 10 + 6 = 100 characters. The 10-character
        ' date is padded to 14, putting the code at 44, the quantity at 64 and the amount at 84,
        ' where SumTotals reads them.
        Dim Record As String = "^{" & RecName & RecUnit _
            & Now.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture).PadRight(14) & RecCode _
            & Quantity100 & Format(Price, "0000000000") & Format(Amount, "0000000000") & Space(6)
        ' The text is cut at DataLong, which drops the previous trailing line break, and the new
        ' record is appended with a single one. This keeps DataLong at the length minus 2,
        ' matching how the count file is loaded. An empty count gives Substring(0, 0).
        FillerSt3 = FillerSt3.Substring(0, DataLong) & Record & vbCrLf
        ' DataSeqNo becomes the offset of the record just added, and ButtomRecord the new record
        ' count.
        DataSeqNo = DataLong
        DataLong = DataLong + 100
        ButtomRecord = Fix(DataLong / 100)
        CountWriteFile()
        If MenuItem33.Checked = True Then
            StorePhoto(NewestPhoto(), RunDataInventoryJPG, RecName)
        End If
        Label19.Text = "保存完成."
        ' The quantity is shown as typed; the price is shown from hundredths with two decimals.
        Label30.Text = Trim(RecName) & " " & Trim(RecCode) & " " & Quantity & Trim(RecUnit) & " x " & FormatNumber(Price / 100, 2)
        If MenuItem39.Checked = True Then
            ' Clearing TextBox4 and focusing it readies the screen for the next scan.
            TextBox4.Text = ""
            TextBox4.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The product record (100 characters) of FillerS33 with this name, or "" when there is none.
    ''' </summary>
    Function FindProduct(ByVal Name As String) As String
        FindProduct = ""
        ' Names are compared as fixed 24-character fields, so a longer name is cut to its first 24
        ' characters.
        Dim Name24 As String = Name.PadRight(24).Substring(0, 24)
        Dim Count1 As Integer = 0
        ' The loop reads only whole 100-character records, so a shorter remainder at the end is
        ' never read. The first record with the name is returned.
        While Count1 + 100 <= FillerS33.Length
            If FillerS33.Substring(Count1 + 2, 24) = Name24 Then
                Return FillerS33.Substring(Count1, 100)
            End If
            Count1 = Count1 + 100
        End While
    End Function

    '打开
    Private Sub MenuItem49_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem49.Click
        RunPort()
    End Sub
    '关闭
    Private Sub MenuItem50_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem50.Click
        ClosePort()
    End Sub
    'COM1
    Private Sub MenuItem51_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem51.Click
        ' The first three port items form one group and the three speed items another; each
        ' handler passes its own group.
        ChoosePortItem(MenuItem51, MenuItem51, MenuItem55, MenuItem56)
    End Sub
    'COM2
    Private Sub MenuItem55_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem55.Click
        ChoosePortItem(MenuItem55, MenuItem51, MenuItem55, MenuItem56)
    End Sub
    'COM3
    Private Sub MenuItem56_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem56.Click
        ChoosePortItem(MenuItem56, MenuItem51, MenuItem55, MenuItem56)
    End Sub
    '4800 bps
    Private Sub MenuItem57_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem57.Click
        ChoosePortItem(MenuItem57, MenuItem57, MenuItem58, MenuItem59)
    End Sub
    '9600 bps
    Private Sub MenuItem58_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem58.Click
        ChoosePortItem(MenuItem58, MenuItem57, MenuItem58, MenuItem59)
    End Sub
    '115200 bps
    Private Sub MenuItem59_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem59.Click
        ChoosePortItem(MenuItem59, MenuItem57, MenuItem58, MenuItem59)
    End Sub

    ''' <summary>
    ''' Checks Chosen alone in its group and reopens the port with the new choice if it was open.
    ''' </summary>
    Sub ChoosePortItem(ByVal Chosen As MenuItem, ByVal ParamArray Group() As MenuItem)
        ' Unchecking the rest of the group leaves exactly one item checked.
        For Each Item As MenuItem In Group
            Item.Checked = (Item Is Chosen)
        Next
        ' RunPort runs again only while the port is open. Choosing while it is closed only moves
        ' the check mark.
        If SerialPort IsNot Nothing AndAlso SerialPort.IsOpen Then
            RunPort()
        End If
    End Sub

    '自动保存
    Private Sub MenuItem62_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem62.Click
        If MenuItem62.Checked = True Then
            MenuItem62.Checked = False
        Else
            MenuItem62.Checked = True
        End If
    End Sub

    Private Sub SerialPort_DataReceived() Handles SerialPort.DataReceived
        Dim indata(SerialPort.InBufferCount - 1) As Byte
        indata = SerialPort.Input()
        ' An empty read adds nothing and does not call DisplayData.
        If indata.Length > 0 Then
            ' ScreenBuff collects received text until DisplayData replaces it with a new builder.
            ScreenBuff.Append(System.Text.Encoding.ASCII.GetString(indata, 0, indata.Length))
            ' DisplayData sets text box properties, so it is run on the form's thread through
            ' Invoke.
            Me.Invoke(New EventHandler(AddressOf DisplayData))
        End If
    End Sub

    ''' <summary>
    ''' Puts the printable characters received into TextBox4, as smartesaleproduct's DisplayData
    ''' does, and saves at once when MenuItem62 (auto-save) is checked.
    ''' </summary>
    Private Sub DisplayData(ByVal sender As Object, ByVal e As EventArgs)
        Dim contador As Integer
        Dim textdata As String
        Dim digitox As String
        Dim newtextdata As String = ""
        textdata = ScreenBuff.ToString
        For contador = 0 To textdata.Length - 1
            digitox = textdata.Substring(contador, 1)
            ' Only characters from 32 to 127 are kept, so line ends and other control characters
            ' sent with a scan are dropped.
            If Asc(digitox) >= 32 And Asc(digitox) < 128 Then
                newtextdata = newtextdata & digitox
            End If
        Next
        ' The received text replaces TextBox4's whole contents and does not add to them.
        TextBox4.Text = newtextdata
        TextBox4.SelectionStart = TextBox4.Text.Length
        ScreenBuff = New System.Text.StringBuilder(128)
        If MenuItem62.Checked = True Then
            ' A direct call runs the same checks and confirmations as pressing Button3, using the
            ' quantity in TextBox10, which the scan screens set to 1 when opened.
            Button3_Click(Button3, EventArgs.Empty)
        End If
    End Sub

End Class
