' Runs the start screen of an inventory-count form. On load it restores the last file name and
' menu check marks from a settings text file, then lists the count files (*.dtb) in the inventory
' folder. Count files and the product file are read whole into strings of fixed 100-character
' records, and the last two characters are left out of the record length. FillerSt3, DataLong and
' DataSeqNo describe the open count file, and FillerS33, DataLong33 and DataSeqNo33 describe the
' cached product file. Chart mode sums the records and sets up paging before drawing. The two
' entry modes cache the product file, open the port and show the entry panel, and returning closes
' the port and rebuilds the file list.
Imports System
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Collections
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Data.Odbc
Imports OpenNETCF.IO.Serial

Partial Public Class smartesaleinventory
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Sorted keys built from the product file, only by MenuItem44; each key is the record's
    ''' 20-character field at offset 50 followed by its 24 characters at offset 2, so sorting orders
    ''' records by the offset-50 field first.
    ''' </summary>
    Dim Ays1 As ArrayList
    Dim Count As Integer
    ''' <summary>
    ''' Index of the first record on the visible chart page; it is set to the last ten records when
    ''' there are more than nine.
    ''' </summary>
    Dim Countd1 As Integer
    ''' <summary>
    ''' Number of whole 100-character records in the open count file, which is DataLong divided by
    ''' 100 with the fraction dropped.
    ''' </summary>
    Dim ButtomRecord As Integer
    ''' <summary>
    ''' One more than the index of the last record; a 300-character DataLong gives DataSeqNo 200 and
    ''' a value of 3, the same as ButtomRecord whenever DataLong is a multiple of 100.
    ''' </summary>
    Dim ButtomRecord6 As Integer
    ''' <summary>
    ''' Position of the last row shown within the visible page, at most 9.
    ''' </summary>
    Dim UpButtom As Integer
    ''' <summary>
    ''' Set to 12 or 44 by the entry handler that opened the entry panel.
    ''' </summary>
    Dim InCode As Integer
    Dim FillerSeqNotext As String
    Dim FillerSeqNoJpg As String
    Dim Filler As String
    Dim FillerSeq As String
    ''' <summary>
    ''' Cached product file text with its final two characters cut off; it is reloaded only when
    ''' neither entry mode has loaded it yet or the other entry mode loaded it last.
    ''' </summary>
    Dim FillerS33 As String
    Dim FillerSort As String
    Dim FillerSort1 As String
    Dim Tab21 As Integer
    Dim Tab5 As Object
    Dim Tab8 As Object
    Dim Tab9 As Object
    ''' <summary>
    ''' Set to 1 after MenuItem44 loads the product cache and to 0 after MenuItem12 does; Tab7 works
    ''' the other way round, and both start at 0, so the first entry in either mode reads the file.
    ''' </summary>
    Dim Tab71 As Short
    Dim Tab7 As Short
    Dim GotNo1 As Short
    ''' <summary>
    ''' Value read from smartinventorydot.txt, limited to 0, 1 or 2, with 2 used for any other text.
    ''' </summary>
    Dim DotNo As Short
    Dim DirS0 As String
    Dim EditFillerText As String
    ''' <summary>
    ''' Whole text of the open count file, one record per 100 characters.
    ''' </summary>
    Dim FillerSt3 As String
    ''' <summary>
    ''' Character offset of the last record, which is DataLong minus 100.
    ''' </summary>
    Dim DataSeqNo As Integer
    ''' <summary>
    ''' Characters of record data in FillerSt3, its length less the final two; zero when the file is
    ''' missing or shorter than 100 characters.
    ''' </summary>
    Dim DataLong As Integer
    ''' <summary>
    ''' Same meaning as DataSeqNo and DataLong, but for the product text in FillerS33.
    ''' </summary>
    Dim DataSeqNo33 As Integer
    Dim DataLong33 As Integer

    ''' <summary>
    ''' Search and sort defaults are set before the settings are read, so they hold even if reading
    ''' fails; any exception shows the message and leaves the form as far as it got.
    ''' </summary>
    Private Sub smartesalein_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowWaitCursor()
        '初始数据
        FillerSort = "0000000" '3排序方式(默认为序号)
        FillerSort1 = "000000000" '(0-8)排序方式(默认为序号)
        Tab8 = 0 '查找方式不变
        Tab9 = 0
        Tab21 = 0
        GotNo1 = 0
        FillerSeq = ""
        FillerSeqNotext = ""
        FillerSeqNoJpg = ""
        Tab5 = 1
        EditFillerText = ""
        Try

            OpenTextDir1 = RunDataDir & "\smartinventoryscreen.txt"
            If System.IO.File.Exists(OpenTextDir1) = False Then
                Dim CreateT1 As New System.IO.StreamWriter(OpenTextDir1, False, System.Text.Encoding.Default)
                CreateT1.WriteLine("")
                CreateT1.WriteLine(0)
                CreateT1.WriteLine(1)
                CreateT1.WriteLine(1)
                CreateT1.WriteLine(0)
                CreateT1.WriteLine(0)
                CreateT1.WriteLine(2)
                CreateT1.WriteLine(0)
                CreateT1.Close()
            End If
            Dim chFile1 As New System.IO.StreamReader(OpenTextDir1, System.Text.Encoding.Default)
            Dim Count1 As Integer = 0
            ' Lines past the eighth are read and ignored, and a shorter file leaves the remaining
            ' menu items as they were.
            While chFile1.Peek <> -1
                Filler = chFile1.ReadLine()
                Select Case Count1
                    Case 0
                        TextBox1.Text = Filler
                    Case 1
                        If Filler = "1" Then
                            MenuItem33.Checked = True
                        Else
                            MenuItem33.Checked = False
                        End If

                    Case 2
                        If Filler = "1" Then
                            MenuItem45.Checked = True
                        Else
                            MenuItem45.Checked = False
                        End If

                    Case 3
                        If Filler = "1" Then
                            MenuItem46.Checked = True
                        Else
                            MenuItem46.Checked = False
                        End If
                    Case 4
                        If Filler = "1" Then
                            MenuItem39.Checked = True
                        Else
                            MenuItem39.Checked = False
                        End If
                    ' "0" checks MenuItem47, "1" checks MenuItem35 and any other value checks
                    ' MenuItem3, so exactly one of the three ends up checked.
                    Case 5
                        If Filler = "0" Then
                            MenuItem47.Checked = True
                            MenuItem35.Checked = False
                            MenuItem3.Checked = False
                        Else
                            If Filler = "1" Then
                                MenuItem35.Checked = True
                                MenuItem47.Checked = False
                                MenuItem3.Checked = False
                            Else
                                MenuItem3.Checked = True
                                MenuItem47.Checked = False
                                MenuItem35.Checked = False
                            End If
                        End If
                    Case 6

                    Case 7
                        If Filler = "1" Then
                            MenuItem41.Checked = True
                        Else
                            MenuItem41.Checked = False
                        End If

                End Select
                Count1 = Count1 + 1
            End While
            chFile1.Close()

            OpenTextDir1 = RunDataDir & "\smartinventorydot.txt"
            If System.IO.File.Exists(OpenTextDir1) = False Then
                ' Create the file. 存储路径
                Dim createText As New System.IO.StreamWriter(OpenTextDir1, False, System.Text.Encoding.Default)
                createText.WriteLine(2)
                createText.Close()
            End If

            ' Open the file to read from.
            Dim chFile As New System.IO.StreamReader(OpenTextDir1, System.Text.Encoding.Default)
            ' Only the first line is used, and unknown text falls back to 2, the same value
            ' written when the file is missing.
            Filler = chFile.ReadLine().ToString()
            Select Case Filler
                Case "0"
                    DotNo = 0
                Case "1"
                    DotNo = 1
                Case "2"
                    DotNo = 2
                Case Else
                    DotNo = 2
            End Select

            chFile.Close()

            ' Load adds the single column once without clearing; the handlers that rebuild this
            ' list later clear the columns first so the header is not doubled.
            Dim CGPDir As New System.IO.DirectoryInfo(RunDataInventory)
            Dim CGPFile() As System.IO.FileInfo = CGPDir.GetFiles("*.dtb")
            ListView3.Font = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
            ListView3.Items.Clear()
            ListView3.FullRowSelect = True
            ListView3.Columns.Add(New ColHeader("文件", 300, HorizontalAlignment.Left, True))
            Dim f As System.IO.FileInfo
            For Each f In CGPFile

                Dim itm(0) As String
                itm(0) = f.Name

                ListView3.Items.Add(New ListViewItem(itm))

            Next f
            Panel2.Location = New Point(0, 0)
            Panel2.Visible = True
            ToolBarF()
            Menu = MainMenu1
            Me.Text = CountTitleName
            ShowDefaultCursor()
        Catch ex As Exception
            ShowDefaultCursor()
            MsgBox("无法运行本程序." & ex.ToString, MsgBoxStyle.OKOnly, "提示")
        End Try
    End Sub

    '二维文件
    Private Sub MenuItem10_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        ' A missing file and a file shorter than 100 characters are both treated as empty, and the
        ' handler stops with a message before changing any panel.
        OpenTextDir1 = RunDataInventory & "\" & TextBox1.Text & ".dtb"
        FillerSt3 = ""
        If System.IO.File.Exists(OpenTextDir1) = False Then
            FillerSt3 = ""
            DataLong = 0
            DataSeqNo = 0
        Else
            Dim chFile As New System.IO.StreamReader(OpenTextDir1, System.Text.Encoding.Default)
            FillerSt3 = chFile.ReadToEnd()
            chFile.Close()
            If FillerSt3 Is Nothing Then
                ShowDefaultCursor()
                MsgBox("无法打开文件.", MsgBoxStyle.OKOnly, "提示")
                Exit Sub
            End If
            If FillerSt3.Length >= 100 Then
                ' The last two characters are left out of the record length; a 302-character file
                ' gives DataLong 300 and DataSeqNo 200, the offset of its third and last record.
                DataLong = FillerSt3.Length - 2
                DataSeqNo = DataLong - 100

            Else
                DataSeqNo = 0
                DataLong = 0
                FillerSt3 = ""
                Me.Text = CountTitleName & "0/0"
            End If
        End If


        If FillerSt3 = "" Then
            ShowDefaultCursor()
            MsgBox("无法打开文件或者数据是空白.", MsgBoxStyle.OKOnly, "提示")
            Exit Sub
        Else
            ToolBar1.Buttons(0).Visible = True
            ToolBar1.Buttons(1).Visible = True
            ToolBar1.Buttons(2).Visible = True
            ToolBar1.Buttons(3).Visible = True
            ToolBar1.Buttons(4).Visible = True
            ToolBar1.Buttons(5).Visible = True
            ToolBar1.Buttons(6).Visible = True
            ToolBar1.Buttons(7).Visible = True
            ToolBar1.Buttons(8).Visible = True
            ToolBar1.Buttons(9).Visible = True
            ' 500000 characters is 5000 records of 100 characters; the warning does not stop the
            ' file from opening.
            If DataLong > 500000 Then
                ShowDefaultCursor()
                MsgBox("超过5000笔数据,请打开新的数据文件.", MsgBoxStyle.OKOnly, "提示")
            End If
            ShowWaitCursor()
            ' SumTotals reads FillerSt3 and DataLong, so both must be set before it runs.
            SumTotals()
            ButtomRecord = Fix(DataLong / 100)
            ButtomRecord6 = Fix(DataSeqNo / 100) + 1
            If Bmp2 IsNot Nothing Then Bmp2.Dispose()
            Bmp2 = Nothing
            ' The chart bitmap is created again at 480 by 276 each time a file is opened; the
            ' page shown in PictureBox3 is a copy, so the old one is released first.
            Bmp2 = New Bitmap(480, 276)
            UpButtom = 0
            Count = 0
            Panel2.Visible = False
            Dim PanelPoint101 As New Point
            PanelPoint101.X = 0
            PanelPoint101.Y = 0
            Panelp2.Location = PanelPoint101
            Panelp2.Visible = True
            PanelPoint101.X = 0
            PanelPoint101.Y = 0
            PictureBox3.Location = PanelPoint101
            ' Paging starts at the end of the file. With 25 records Countd1 is 15 and UpButtom is
            ' 9, which shows records 15 to 24; with 4 records Countd1 is 0 and UpButtom is 3. A
            ' 100- or 101-character file gives ButtomRecord 0 and skips InitDraw3.
            If ButtomRecord > 0 Then
                If ButtomRecord > 9 Then
                    Countd1 = ButtomRecord - 10
                    UpButtom = 9
                Else
                    Countd1 = 0
                    UpButtom = ButtomRecord - 1
                End If
                InitDraw3()
            End If
            DisIma(0)
            ShowDefaultCursor()
            Menu = MainMenu3
            Label22.Focus()
        End If


    End Sub

    ''' <summary>
    ''' The view's totals DisPlayNo(12) to (14) from the records of FillerSt3, when a file is opened
    ''' and after a record is changed or deleted.
    ''' </summary>
    Sub SumTotals()
        Dim Count1 As Integer
        Dim Quantity As Double
        Dim CP0 As Double
        Dim CP1 As Double
        ' CP0 collects the 10-character values at offset 84, and CP1 collects the quantities.
        CP0 = 0 : CP1 = 0
        Count1 = 0
        ' Steps through records at offsets 0, 100, 200 and so on below DataLong; an emptied file
        ' gives zero totals.
        Do While Count1 < DataLong
            Dim Filler1 As String
            ' The 10 characters at offset 64 of each record hold the quantity scaled by 100;
            ' "0000012345" reads as 123.45 and is summed into CP1.
            Filler1 = FillerSt3.Substring(Count1 + 64, 10)
            ' CType to Long throws if the field holds anything other than whole-number text, which
            ' ends the summing with an exception.
            Quantity = CType(Filler1, Long) / 100
            Filler1 = FillerSt3.Substring(Count1 + 84, 10)
            CP0 = CP0 + CType(Filler1, Long) / 100 'CST
            CP1 = CP1 + Quantity 'SST
            Count1 = Count1 + 100
        Loop
        ' Two records with quantities 2.00 and 3.00 and offset-84 values 10.00 and 20.00 give
        ' DisPlayNo(12) "5.00", DisPlayNo(13) "6.00" and DisPlayNo(14) "30.00".
        DisPlayNo(12) = FormatNumber(CP1, 2, True, True, True)
        ' A total quantity of zero or less shows the ratio as "0.00" rather than dividing.
        If CP1 > 0 Then
            DisPlayNo(13) = FormatNumber(CP0 / CP1, 2, True, True, True)
        Else
            DisPlayNo(13) = "0.00"
        End If
        DisPlayNo(14) = FormatNumber(CP0, 2, True, True, True)
    End Sub
    '产品
    Private Sub MenuItem12_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        ' Entry mode 12 needs a file name, caches the product file and then loads the count file;
        ' a missing count file is not an error here and entry starts with DataLong 0.
        DirS0 = ""
        ShowWaitCursor()
        InCode = 12
        TextBox1.Text = Trim(TextBox1.Text)
        TextBox10.Text = "1"
        Label19.Text = ""
        If TextBox1.Text = "" Then
            ShowDefaultCursor()
            MsgBox("无法打开文件.", MsgBoxStyle.OKOnly, "提示")
            Exit Sub
        End If
        OpenTextDir1 = RunDataDirXML & "\" & ProductDataName & ".dtb"
        GotNo1 = 0
        If System.IO.File.Exists(OpenTextDir1) = False Then
            ShowDefaultCursor()
            MsgBox("产品文件无法打开.", MsgBoxStyle.OKOnly, "提示")
            Exit Sub
        End If
        ' Reloads when this mode has not loaded the cache yet (Tab7 is 0) or MenuItem44 loaded it
        ' last (Tab71 is 1); otherwise the already-trimmed cached text is reused and only its
        ' lengths are worked out again.
        If Tab7 = 0 Or Tab71 = 1 Then
            FillerS33 = ""
            Dim chFile0 As New System.IO.StreamReader(OpenTextDir1, System.Text.Encoding.Default)
            FillerS33 = chFile0.ReadToEnd()
            chFile0.Close()
            Tab7 = 1
            Tab71 = 0
            If FillerS33 Is Nothing Then
                ShowDefaultCursor()
                MsgBox("产品文件无法打开.", MsgBoxStyle.OKOnly, "提示")
                Exit Sub
            End If
            If FillerS33.Length >= 100 Then
                DataLong33 = FillerS33.Length - 2
                ' Because the text is trimmed here, the reuse branch can take FillerS33.Length
                ' directly as the data length.
                FillerS33 = FillerS33.Substring(0, DataLong33)
                DataSeqNo33 = DataLong33 - 100
            Else
                DataSeqNo33 = 0
            End If
        Else
            DataLong33 = FillerS33.Length
            If DataLong33 >= 100 Then
                DataSeqNo33 = DataLong33 - 100
            Else
                DataSeqNo33 = 0
            End If
        End If

        OpenTextDir1 = RunDataInventory & "\" & TextBox1.Text & ".dtb"
        FillerSt3 = ""

        If System.IO.File.Exists(OpenTextDir1) = False Then
            FillerSt3 = ""
            DataLong = 0
            DataSeqNo = 0
        Else
            Dim chFile As New System.IO.StreamReader(OpenTextDir1, System.Text.Encoding.Default)
            FillerSt3 = chFile.ReadToEnd()
            chFile.Close()
            If FillerSt3 Is Nothing Then
                ShowDefaultCursor()
                MsgBox("无法打开文件.", MsgBoxStyle.OKOnly, "提示")
                Exit Sub
            End If
            If FillerSt3.Length >= 100 Then
                DataLong = FillerSt3.Length - 2
                DataSeqNo = DataLong - 100

            Else
                DataSeqNo = 0
                DataLong = 0
                Me.Text = CountTitleName & "0/0"
            End If
        End If
        ShowDefaultCursor()
        Panel2.Visible = False
        Panel3.Location = New Point(0, 0)
        Panel3.Visible = True
        ToolBarF()
        ' After ToolBarF, only buttons 7 to 9 are shown in entry mode.
        ToolBar1.Buttons(7).Visible = True
        ToolBar1.Buttons(8).Visible = True
        ToolBar1.Buttons(9).Visible = True
        ' The port is opened here, and Button4 and MenuItem17 close it when the user leaves the
        ' entry panel.
        RunPort()
        Menu = MainMenu4
        TextBox4.Focus()


    End Sub
    '校对
    Private Sub MenuItem44_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem44.Click

        ' Follows the same flow as MenuItem12 with InCode 44, except that reloading the product
        ' file also builds the sorted key list Ays1.
        DirS0 = ""
        InCode = 44
        Label19.Text = ""
        TextBox1.Text = Trim(TextBox1.Text)
        TextBox10.Text = "1"
        If TextBox1.Text = "" Then
            MsgBox("无法打开文件.", MsgBoxStyle.OKOnly, "提示")
            Exit Sub
        End If
        ShowWaitCursor()
        OpenTextDir1 = RunDataDirXML & "\" & ProductDataName & ".dtb"
        GotNo1 = 0
        If System.IO.File.Exists(OpenTextDir1) = False Then
            ShowDefaultCursor()
            MsgBox("产品文件无法打开.", MsgBoxStyle.OKOnly, "提示")
            Exit Sub
        End If
        ' Reloads on first use (Tab71 is 0) or after MenuItem12 loaded the cache (Tab7 is 1);
        ' running this handler twice keeps both the cached text and Ays1.
        If Tab71 = 0 Or Tab7 = 1 Then
            FillerS33 = ""
            Dim chFile0 As New System.IO.StreamReader(OpenTextDir1, System.Text.Encoding.Default)
            FillerS33 = chFile0.ReadToEnd()
            chFile0.Close()
            If FillerS33 Is Nothing Then
                ShowDefaultCursor()
                MsgBox("产品文件无法打开.", MsgBoxStyle.OKOnly, "提示")
                Exit Sub
            End If
            If FillerS33.Length >= 100 Then
                DataLong33 = FillerS33.Length - 2
                FillerS33 = FillerS33.Substring(0, DataLong33)
                DataSeqNo33 = DataLong33 - 100

                Ays1 = New ArrayList
                Dim Count1 As Integer = 0

                ' The body runs before the test; the length check around it guarantees at least
                ' 100 characters before the first pass.
                Do
                    Dim BarcodeKey As String
                    BarcodeKey = Trim(FillerS33.Substring(Count1 + 50, 20))
                    ' A product whose 20-character field at offset 50 is blank gets no key.
                    If BarcodeKey = "" Then

                    Else
                        ' The untrimmed field is used so every key has the same 44-character
                        ' layout and sorts field by field.
                        BarcodeKey = FillerS33.Substring(Count1 + 50, 20) & FillerS33.Substring(Count1 + 2, 24)

                        Ays1.Add(BarcodeKey)
                    End If
                    Count1 = Count1 + 100
                Loop While Count1 < DataLong33
                ' Sorted with the default string comparer of ArrayList.Sort.
                Ays1.Sort()
            Else
                Ays1 = New ArrayList
                DataSeqNo33 = 0
            End If
        Else
            DataLong33 = FillerS33.Length
            If DataLong33 >= 100 Then
                DataSeqNo33 = DataLong33 - 100
            Else
                DataSeqNo33 = 0
            End If
        End If
        ' Marks this mode as the last loader, so MenuItem12 reloads next time and a repeat of this
        ' handler does not.
        Tab71 = 1
        Tab7 = 0

        OpenTextDir1 = RunDataInventory & "\" & TextBox1.Text & ".dtb"
        FillerSt3 = ""

        If System.IO.File.Exists(OpenTextDir1) = False Then
            FillerSt3 = ""
            DataLong = 0
            DataSeqNo = 0
        Else
            Dim chFile As New System.IO.StreamReader(OpenTextDir1, System.Text.Encoding.Default)
            FillerSt3 = chFile.ReadToEnd()
            chFile.Close()
            If FillerSt3 Is Nothing Then
                ShowDefaultCursor()
                MsgBox("无法打开文件.", MsgBoxStyle.OKOnly, "提示")
                Exit Sub
            End If
            If FillerSt3.Length >= 100 Then
                DataLong = FillerSt3.Length - 2
                DataSeqNo = DataLong - 100

            Else
                DataSeqNo = 0
                DataLong = 0
                Me.Text = CountTitleName & "0/0"
            End If
        End If
        ShowDefaultCursor()
        Panel2.Visible = False
        Panel3.Location = New Point(0, 0)
        Panel3.Visible = True
        ToolBarF()
        ToolBar1.Buttons(7).Visible = True
        ToolBar1.Buttons(8).Visible = True
        ToolBar1.Buttons(9).Visible = True
        RunPort()
        Menu = MainMenu4
        TextBox4.Focus()

    End Sub
    '删除
    Private Sub MenuItem40_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem40.Click
        ' Deletes the count file named in TextBox1 after two Yes answers, along with its back1.dtt
        ' and back2.dtt companion files if they exist.
        TextBox1.Text = Trim(TextBox1.Text)
        OpenTextDir1 = RunDataInventory & "\" & TextBox1.Text & ".dtb"
        If System.IO.File.Exists(OpenTextDir1) = False Then
            MsgBox("无法打开文件.", MsgBoxStyle.OKOnly, "提示")
            Exit Sub
        End If
        Dim ii As Integer
        ii = MsgBox("确定删除吗?", MsgBoxStyle.YesNo, "提示")
        ' Both confirmations must be answered Yes before anything is deleted.
        If ii = MsgBoxResult.No Then
            Exit Sub
        End If
        ii = MsgBox("确定删除吗?", MsgBoxStyle.YesNo, "再次确认")
        If ii = MsgBoxResult.No Then
            Exit Sub
        End If
        System.IO.File.Delete(OpenTextDir1)
        ' Companion names are the file name with back1 or back2 appended, in the same folder.
        OpenTextDir1 = RunDataInventory & "\" & TextBox1.Text & "back1.dtt"
        If System.IO.File.Exists(OpenTextDir1) = True Then
            System.IO.File.Delete(OpenTextDir1)
        End If
        OpenTextDir1 = RunDataInventory & "\" & TextBox1.Text & "back2.dtt"
        If System.IO.File.Exists(OpenTextDir1) = True Then
            System.IO.File.Delete(OpenTextDir1)
        End If
        ' The list is rebuilt from the folder and TextBox1 is cleared, so the deleted name no
        ' longer appears anywhere on the screen.
        Dim CGPDir As New System.IO.DirectoryInfo(RunDataInventory)
        Dim CGPFile() As System.IO.FileInfo = CGPDir.GetFiles("*.dtb")
        ListView3.Font = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
        ListView3.Items.Clear()
        ' Columns are cleared before the header is added, so repeated rebuilds keep a single
        ' column.
        ListView3.Columns.Clear()
        ListView3.FullRowSelect = True
        TextBox1.Text = ""
        ListView3.Columns.Add(New ColHeader("文件", 300, HorizontalAlignment.Left, True))
        Dim f As System.IO.FileInfo
        For Each f In CGPFile

            Dim itm(0) As String
            itm(0) = f.Name

            ListView3.Items.Add(New ListViewItem(itm))

        Next f

    End Sub
    '返回
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' Leaves the entry panel for the file list; MenuItem17 runs the same steps, so the button
        ' and the menu command behave alike.
        DirS0 = ""
        Panel2.Visible = True
        Panel3.Visible = False
        Dim CGPDir As New System.IO.DirectoryInfo(RunDataInventory)
        Dim CGPFile() As System.IO.FileInfo = CGPDir.GetFiles("*.dtb")
        ListView3.Font = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
        ListView3.Items.Clear()
        ListView3.Columns.Clear()
        ListView3.FullRowSelect = True
        ListView3.Columns.Add(New ColHeader("文件", 300, HorizontalAlignment.Left, True))
        Dim f As System.IO.FileInfo
        For Each f In CGPFile

            Dim itm(0) As String
            itm(0) = f.Name

            ListView3.Items.Add(New ListViewItem(itm))

        Next f

        ToolBarF()
        ' After ClosePort, the open state is checked directly so the serial port is left closed
        ' either way.
        ClosePort()
        If SerialPort.IsOpen = True Then
            SerialPort.Close()
        End If
        Me.Text = CountTitleName
        Menu = MainMenu1
        TextBox1.Focus()
    End Sub
    '返回
    Private Sub MenuItem17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        ' Runs the same steps as Button4: it rebuilds the file list, closes the port and restores
        ' the start menu.
        DirS0 = ""
        Panel2.Visible = True
        Panel3.Visible = False
        Dim CGPDir As New System.IO.DirectoryInfo(RunDataInventory)
        Dim CGPFile() As System.IO.FileInfo = CGPDir.GetFiles("*.dtb")
        ListView3.Font = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
        ListView3.Items.Clear()
        ListView3.Columns.Clear()
        ListView3.FullRowSelect = True
        ListView3.Columns.Add(New ColHeader("文件", 300, HorizontalAlignment.Left, True))
        Dim f As System.IO.FileInfo
        For Each f In CGPFile

            Dim itm(0) As String
            itm(0) = f.Name

            ListView3.Items.Add(New ListViewItem(itm))

        Next f

        ToolBarF()
        ClosePort()
        If SerialPort.IsOpen = True Then
            SerialPort.Close()
        End If
        Me.Text = CountTitleName
        Menu = MainMenu1
        TextBox1.Focus()
    End Sub

    Private Sub MenuItem33_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        If MenuItem33.Checked = True Then
            MenuItem33.Checked = False
        Else
            MenuItem33.Checked = True
        End If
    End Sub

    Private Sub MenuItem45_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem45.Click
        If MenuItem45.Checked = True Then
            MenuItem45.Checked = False
        Else
            MenuItem45.Checked = True
        End If
    End Sub
    Private Sub MenuItem46_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem46.Click
        If MenuItem46.Checked = True Then
            MenuItem46.Checked = False
        Else
            MenuItem46.Checked = True
        End If
    End Sub
    Private Sub MenuItem39_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem39.Click
        If MenuItem39.Checked = True Then
            MenuItem39.Checked = False
        Else
            MenuItem39.Checked = True
        End If
    End Sub
    Private Sub MenuItem41_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem41.Click
        If MenuItem41.Checked = True Then
            MenuItem41.Checked = False
        Else
            MenuItem41.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' MenuItem47, MenuItem35 and MenuItem3 act as one choice: clicking any of them leaves it
    ''' checked and clears the other two, even when it was already checked.
    ''' </summary>
    Private Sub MenuItem47_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem47.Click
        If MenuItem47.Checked = False Then
            MenuItem47.Checked = True
            MenuItem35.Checked = False
            MenuItem3.Checked = False
        Else
            MenuItem35.Checked = False
            MenuItem3.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Same single-choice rule as MenuItem47, with MenuItem35 as the item left checked.
    ''' </summary>
    Private Sub MenuItem35_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem35.Click
        If MenuItem35.Checked = False Then
            MenuItem35.Checked = True
            MenuItem47.Checked = False
            MenuItem3.Checked = False
        Else
            MenuItem47.Checked = False
            MenuItem3.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Same single-choice rule as MenuItem47, with MenuItem3 as the item left checked.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        If MenuItem3.Checked = False Then
            MenuItem3.Checked = True
            MenuItem47.Checked = False
            MenuItem35.Checked = False
        Else
            MenuItem47.Checked = False
            MenuItem35.Checked = False
        End If
    End Sub


End Class
