' Keeps a product list as one text file of fixed 100-character records sorted by a 24-character
' name key, and drives the form that shows and edits it. Load reads the whole file into FillerSt3
' and derives DataLong, the record count and the current record, then sets a display window start
' (Countd1) and offset (UpButtom). The edit and new menu items fill or clear the entry boxes.
' Checklength trims and bounds the box values to the record's widths, MoveString packs them into a
' record body, and FillerWriteFile inserts the record in key order, verifies the layout, writes an
' alternating backup and rewrites the file. ReadFindData and ReadSeqData binary-search the same
' in-memory text by key, so they rely on FillerSt3 staying sorted and aligned to 100-character
' records.
Partial Public Class smartesaleproduct
    Inherits System.Windows.Forms.Form

    Dim Count As Integer
    ''' <summary>
    ''' Zero-based index of the first record in the display window; Load and Dismain keep it between
    ''' 0 and ButtomRecord - 6 when there are more than five records.
    ''' </summary>
    Dim Countd1 As Integer

    ''' <summary>
    ''' Number of whole 100-character records, DataLong / 100 truncated.
    ''' </summary>
    Dim ButtomRecord As Integer
    ''' <summary>
    ''' One-based position of the current record, derived from DataSeqNo.
    ''' </summary>
    Dim ButtomRecord6 As Integer
    ''' <summary>
    ''' Offset of the current record inside the window starting at Countd1, so the current
    ''' zero-based index is Countd1 + UpButtom.
    ''' </summary>
    Dim UpButtom As Integer

    Dim Ndate3 As Date

    ''' <summary>
    ''' Key that ReadFindData and ReadSeqData compare against the 24-character key field at offset 2
    ''' of each record.
    ''' </summary>
    Dim FillerSeqNotext As String
    Dim FillerSeqNoJpg As String



    Dim FillerSeq As String
    Dim FillerSort As String
    Dim FillerSort1 As String
    Dim FillerSort2 As String


    Dim Tab21 As Integer
    Dim Tab5 As Object
    Dim Tab8 As Object
    Dim Tab9 As Object


    Dim GotNo1 As Short
    ''' <summary>
    ''' A whole record whose fields MenuItem10 cuts into the entry boxes; empty means no record is
    ''' loaded for editing.
    ''' </summary>
    Dim EditFillerText As String
    ''' <summary>
    ''' Full file text: records back to back, each '^{' plus 24-character key, 4 unit, two 10-digit
    ''' cent amounts, 20 barcode and 30 remark characters, followed by one vbCrLf.
    ''' </summary>
    Dim FillerSt3 As String

    ''' <summary>
    ''' Character offset of the current record in FillerSt3, always a multiple of 100 where it is
    ''' set in this class.
    ''' </summary>
    Dim DataSeqNo As Integer
    ''' <summary>
    ''' Length of the record data without the trailing vbCrLf; a 302-character file gives 300, that
    ''' is three records.
    ''' </summary>
    Dim DataLong As Integer
    Public DataDrawNoA1 As DataDrawA1

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Public WithEvents SerialPort As OpenNETCF.IO.Serial.Port
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu

    Private Sub smartesalein_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call ShowWaitCursor()
        FillerSort = "0000000"
        FillerSort1 = "000000000"
        FillerSort2 = "0000"

        Tab8 = 0
        Tab9 = 0
        Tab21 = 0
        GotNo1 = 0
        FillerSeq = ""
        FillerSeqNotext = ""
        FillerSeqNoJpg = ""

        Ndate3 = Now.Date
        Tab5 = 1
        EditFillerText = ""


        Try


            ' Any .jpg files left in the temp directory are removed before the form is used.
            Dim myDir As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(RunDataDirTemp)
            Dim DrInfo() As System.IO.FileInfo = myDir.GetFiles("*.jpg")

            Dim Delfile As System.IO.FileInfo
            For Each Delfile In DrInfo
                If System.IO.File.Exists(Delfile.FullName) Then
                    System.IO.File.Delete(Delfile.FullName)
                End If
            Next

            Me.Menu = MainMenu1


            OpenTextDir1 = RunDataDirXML & "\" & ProductDataName & ".dtb"


            FillerSt3 = ""
            If Not System.IO.File.Exists(OpenTextDir1) Then
                FillerSt3 = ""
                DataLong = 0
                DataSeqNo = 0
            Else
                Dim sr As New System.IO.StreamReader(OpenTextDir1, System.Text.Encoding.Default)
                FillerSt3 = sr.ReadToEnd()
                sr.Close()
                If FillerSt3 Is Nothing Then
                    Call ShowDefaultCursor()
                    MsgBox("无法打开文件.", MsgBoxStyle.OKOnly, "提示")
                    Return

                Else

                    ' Below 100 characters the file holds no complete record, so the form starts
                    ' empty and DataLong keeps its initial 0.
                    If FillerSt3.Length >= 100 Then


                        ' The two characters dropped are the vbCrLf that FillerWriteFile writes
                        ' after the records, and DataSeqNo then points at the last record.
                        ' Example: length 302 gives DataLong 300 and DataSeqNo 200.
                        DataLong = FillerSt3.Length - 2

                        DataSeqNo = DataLong - 100
                    Else
                        DataSeqNo = 0
                        Me.Text = CountTitleName & "0/" & "0"
                    End If
                End If
            End If
            Me.ToolBar1.Buttons(0).Visible = True
            Me.ToolBar1.Buttons(1).Visible = True
            Me.ToolBar1.Buttons(2).Visible = True
            Me.ToolBar1.Buttons(3).Visible = True
            Me.ToolBar1.Buttons(4).Visible = True
            Me.ToolBar1.Buttons(5).Visible = True
            Me.ToolBar1.Buttons(6).Visible = True

            Call RunPort()

            Me.MenuItem52.Enabled = False
            Me.MenuItem53.Enabled = False
            Call ShowDefaultCursor()

            ' 1,500,000 characters is 15000 records of 100 characters; this is only a warning and
            ' loading continues.
            If DataLong > 1500000 Then
                MsgBox("超过15000笔数据,请打开新的数据文件.", MsgBoxStyle.OKOnly, "提示")
            End If


            ' Example: DataLong 300 gives 3 records and, with DataSeqNo 200, current position 3.
            ButtomRecord = Fix((DataLong / 100))
            ButtomRecord6 = Fix((DataSeqNo / 100)) + 1


            Bmp2 = Nothing
            Bmp2 = New Bitmap(480, 276)
            UpButtom = 0
            Count = 0
            Dim newpoint1 As New Point
            newpoint1.X = 0
            newpoint1.Y = 0
            Me.Panelp2.Location = newpoint1
            Me.Panelp2.Visible = True

            newpoint1.X = 0
            newpoint1.Y = 0
            Me.PictureBox3.Location = newpoint1
            ' With more than five records the window starts six before the end and the last record
            ' sits at offset 5; otherwise it starts at 0 and the offset is the last index.
            ' Example: 10 records give Countd1 4 and UpButtom 5; 3 records give 0 and 2.
            If (ButtomRecord > 0) Then
                If ButtomRecord > 5 Then
                    Countd1 = ButtomRecord - 6
                    UpButtom = 5
                Else
                    Countd1 = 0
                    UpButtom = ButtomRecord - 1
                End If
                InitDraw3()
            End If
            EClo6 = 4

            Bmp1 = Nothing
            Bmp1 = New Bitmap(480, 276)

            DataDrawNoA1 = New DataDrawA1(0)
            DataDrawNoA1.setLocation(0)
            Dim g As Graphics = Graphics.FromImage(Bmp1)
            DataDrawNoA1.draw(g)
            g.Dispose()

            Me.PictureBox5.Image = Bmp1

            DisIma(0)

            Me.Label22.Focus()

        Catch ex As Exception
            ' Any failure during setup, file and directory errors included, ends in a message that
            ' shows the exception text.
            Call ShowDefaultCursor()
            MsgBox("无法运行本程序." + ex.ToString, MsgBoxStyle.OKOnly, "提示")

        End Try


    End Sub


#Region "扫描结帐"

    ''' <summary>
    ''' Opens the entry panel for editing: fields are cut from EditFillerText at the record's fixed
    ''' offsets, and the two amounts, stored as whole cents, are shown divided by 100 with two
    ''' decimals, so 0000001250 becomes 12.50.
    ''' </summary>
    Private Sub MenuItem10_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        If EditFillerText <> "" Then


            Me.TextBox3.Text = Trim(EditFillerText.Substring(2, 24))
            Me.TextBox6.Text = Trim(EditFillerText.Substring(26, 4))
            Me.TextBox7.Text = FormatNumber(CLng(Trim(EditFillerText.Substring(30, 10))) / 100, 2, TriState.True, TriState.True, TriState.True)
            Me.TextBox8.Text = FormatNumber(CLng(Trim(EditFillerText.Substring(40, 10))) / 100, 2, TriState.True, TriState.True, TriState.True)
            Me.TextBox9.Text = Trim(EditFillerText.Substring(50, 20))

            Me.TextBox5.Text = Trim(EditFillerText.Substring(70, 30))

        Else

            Me.TextBox3.Text = ""
            Me.TextBox5.Text = ""
            Me.TextBox6.Text = ""
            Me.TextBox7.Text = ""
            Me.TextBox8.Text = ""
            Me.TextBox9.Text = ""

        End If

        ToolBarF()

        Me.Panelp2.Visible = False
        Me.Panel1.Location = New Point(0, 0)
        Me.Panel1.Visible = True
        Me.Menu = MainMenu6

        Me.TextBox3.Focus()
    End Sub

    ''' <summary>
    ''' Opens the same entry panel with every box cleared, for a new record.
    ''' </summary>
    Private Sub MenuItem12_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click


        ToolBarF()

        Me.TextBox3.Text = ""
        Me.TextBox5.Text = ""
        Me.TextBox6.Text = ""
        Me.TextBox7.Text = ""
        Me.TextBox8.Text = ""
        Me.TextBox9.Text = ""

        Me.Panelp2.Visible = False
        Me.Panel1.Location = New Point(0, 0)
        Me.Panel1.Visible = True
        Me.Menu = MainMenu6

        Me.TextBox3.Focus()


    End Sub

#End Region
    ''' <summary>
    ''' Closes the form: creates memoryrelease.dtb with a single line if it is missing, reads it
    ''' back, then drops the cached bitmap and file text before closing the port and the form.
    ''' </summary>
    Private Sub MenuItem1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

        OpenTextDir1 = RunDataDirXML & "\" & "memoryrelease.dtb"

        FillerSt3 = ""
        If Not System.IO.File.Exists(OpenTextDir1) Then
            Dim sw As New System.IO.StreamWriter(OpenTextDir1, False, System.Text.Encoding.UTF8)
            sw.WriteLine("memoryrelease")
            sw.Close()
        End If
        Dim sr As New System.IO.StreamReader(OpenTextDir1, System.Text.Encoding.Default)
        FillerSt3 = sr.ReadToEnd()
        sr.Close()

        Bmp2 = Nothing

        FillerSt3 = ""


        Call ClosePort()
        ' An exception from closing SerialPort is swallowed so the form still closes.
        Try
            If Me.SerialPort.IsOpen Then

                Me.SerialPort.Close()

            End If
        Catch ex As Exception

        End Try
        Me.Close()
        Me.Dispose()

    End Sub


    ''' <summary>
    ''' Appends unit, both amounts, barcode and remark to Mst, each padded to its fixed width with
    ''' spaces taken from zst. Box lengths above 4, 20 and 30, the limits Checklength enforces, make
    ''' the padding Substring length negative and it throws. Mst must be 26 characters for the
    ''' result to be one 100-character record.
    ''' </summary>
    Function MoveString(ByVal Mst As String) As String
        Dim splace As Integer
        Dim zst As String = "                                                                    "

        Dim MSTReturn As String
        MoveString = Mst
        splace = 4 - TextBox6.Text.Length()
        MoveString = MoveString & TextBox6.Text & zst.Substring(0, splace)

        Dim T9 As Long
        MSTReturn = TextBox7.Text
        If MSTReturn = "" Then
            MSTReturn = "0"
        End If
        ' An amount is stored as whole cents: 12.5 becomes 1250, which passes the > 999 test below
        ' and gets six zeros to make 0000001250; zero gives 0000000000.
        T9 = CDbl(MSTReturn) * 100
        MSTReturn = "000000000" & CStr(T9)
        If T9 > 9 Then
            MSTReturn = "00000000" & CStr(T9)
        End If
        If T9 > 99 Then
            MSTReturn = "0000000" & CStr(T9)
        End If
        If T9 > 999 Then
            MSTReturn = "000000" & CStr(T9)
        End If
        If T9 > 9999 Then
            MSTReturn = "00000" & CStr(T9)
        End If
        If T9 > 99999 Then
            MSTReturn = "0000" & CStr(T9)
        End If
        If T9 > 999999 Then
            MSTReturn = "000" & CStr(T9)
        End If
        If T9 > 9999999 Then
            MSTReturn = "00" & CStr(T9)
        End If
        If T9 > 99999999 Then
            MSTReturn = "0" & CStr(T9)

        End If
        If T9 > 999999999 Then
            MSTReturn = CStr(T9)

        End If
        MoveString = MoveString & MSTReturn

        MSTReturn = TextBox8.Text
        If MSTReturn = "" Then
            MSTReturn = "0"
        End If
        ' Same 10-digit cents encoding for the second amount.
        T9 = CDbl(MSTReturn) * 100
        MSTReturn = "000000000" & CStr(T9)
        If T9 > 9 Then
            MSTReturn = "00000000" & CStr(T9)
        End If
        If T9 > 99 Then
            MSTReturn = "0000000" & CStr(T9)
        End If
        If T9 > 999 Then
            MSTReturn = "000000" & CStr(T9)
        End If
        If T9 > 9999 Then
            MSTReturn = "00000" & CStr(T9)
        End If
        If T9 > 99999 Then
            MSTReturn = "0000" & CStr(T9)
        End If
        If T9 > 999999 Then
            MSTReturn = "000" & CStr(T9)
        End If
        If T9 > 9999999 Then
            MSTReturn = "00" & CStr(T9)
        End If
        If T9 > 99999999 Then
            MSTReturn = "0" & CStr(T9)

        End If
        If T9 > 999999999 Then
            MSTReturn = CStr(T9)

        End If

        MoveString = MoveString & MSTReturn

        ' Barcode padded to 20, then remark to 30, which ends the record at 100 characters.
        splace = 20 - TextBox9.Text.Length()
        MoveString = MoveString & TextBox9.Text & zst.Substring(0, splace)


        splace = 30 - TextBox5.Text.Length()
        MoveString = MoveString & TextBox5.Text & zst.Substring(0, splace)

    End Function


    ''' <summary>
    ''' Inserts a record keyed by FSno into FillerSt3 in key order, sets DataSeqNo to the new
    ''' record's offset, then rewrites a backup and the data file. FSno must be exactly 24
    ''' characters, the width compared at each record's offset 2, or the record length check below
    ''' stops the application.
    ''' </summary>
    Public Function FillerWriteFile(ByVal FSno As String) As String


        Dim FSList As String
        Dim TBtom1 As Integer
        Dim TTop1 As Integer
        Dim TMi1 As Integer


        Dim FSTopString As String
        Dim FSBtmString As String


        Dim FSLastString As String

        FSList = "^{" & FSno
        FSList = MoveString(FSList)

        If FillerSt3.Length >= 100 Then
            ' Drops the trailing vbCrLf so the text is whole records; DataLong must still match
            ' the loaded text.
            FillerSt3 = FillerSt3.Substring(0, DataLong)

            ' Key of the last record, found at offset DataLong - 100 + 2.
            FSLastString = FillerSt3.Substring(DataLong - 100 + 2, 24)
            ' Fast paths: a key not before the last record is appended and a key before the first is
            ' prepended. Otherwise the key lies between the first and last keys and the search
            ' below runs.
            If FSno >= FSLastString Then
                FillerSt3 = FillerSt3 & FSList
                ' The new index equals the old record count because the record went to the end.
                TMi1 = DataLong / 100
            Else


                If FSno < FillerSt3.Substring(2, 24) Then
                    FillerSt3 = FSList & FillerSt3

                    TMi1 = 0
                Else

                    ' Binary search over record indexes; when it ends TMi1 is the last probed
                    ' record, next to the insert point but on either side of it, which the walks
                    ' below correct.
                    TBtom1 = 0
                    TTop1 = DataLong / 100 - 1

Serch:
                    TMi1 = Fix((TBtom1 + TTop1) / 2)
                    If FSno < FillerSt3.Substring(TMi1 * 100 + 2, 24) Then
                        TTop1 = TMi1 - 1

                    Else
                        TBtom1 = TMi1 + 1
                    End If

                    If TBtom1 <= TTop1 Then
                        GoTo Serch
                    End If

                    ' Walk back past records whose key is above FSno, then insert after the first
                    ' one not above it. Example: keys B, D, F, FSno C and the search ending on D:
                    ' step to B, which is smaller, so insert at index 1.
                    If FSno < FillerSt3.Substring(TMi1 * 100 + 2, 24) Then
' The walk back always stops at record 0 or later, because the earlier check showed record 0's key
' is not above FSno.
Sloop:
                        TMi1 = TMi1 - 1
                        FSBtmString = FillerSt3.Substring(TMi1 * 100 + 2, 24)
                        If FSBtmString > FSno Then
                            GoTo Sloop
                        Else
                            TMi1 = TMi1 + 1
                            FSTopString = FillerSt3.Substring(0, TMi1 * 100)
                            FSBtmString = FillerSt3.Substring(TMi1 * 100)
                            FillerSt3 = FSTopString & FSList & FSBtmString
                            FSTopString = ""
                            FSBtmString = ""

                        End If
                    Else
' Walk forward past keys not above FSno, so a duplicate key goes after its equals; the last key is
' above FSno in this branch, which ends the walk.
Loop1:
                        TMi1 = TMi1 + 1
                        FSBtmString = FillerSt3.Substring(TMi1 * 100 + 2, 24)
                        If FSBtmString <= FSno Then
                            GoTo Loop1
                        Else
                            FSTopString = FillerSt3.Substring(0, TMi1 * 100)
                            FSBtmString = FillerSt3.Substring(TMi1 * 100)
                            FillerSt3 = FSTopString & FSList & FSBtmString
                            FSTopString = ""
                            FSBtmString = ""
                        End If
                    End If
                End If
            End If
            FillerSt3 = FillerSt3
        Else

            ' A short or empty file just receives the record, and TMi1 is DataLong / 100, which is
            ' 0 when no records were loaded.
            FillerSt3 = FillerSt3 & FSList
            TMi1 = DataLong / 100
        End If


        ' Example: inserting at index 2 gives DataSeqNo 200.
        DataSeqNo = TMi1 * 100


        If FillerSt3.Length >= 100 Then

            ' A file holding only a line break leaves a vbCrLf in front of the first record after
            ' the append above; removing it restores the 100-character alignment.
            If FillerSt3.Substring(0, 2) = vbCrLf Then
                FillerSt3 = FillerSt3.Substring(2)
            End If

            ' Layout check before writing: the length must be a multiple of 100 and each record
            ' must start with '^{'; on failure the application exits and nothing is written.
            TMi1 = FillerSt3.Length Mod 100

            If TMi1 <> 0 Then
                Call ShowDefaultCursor()
                MsgBox(ProductDataName & ".dtb" & " 数据文件错误", MsgBoxStyle.OKOnly, "提示")
                Application.Exit()
                GoTo LastUpdateB1

            End If
            TMi1 = 0
            Do While TMi1 < FillerSt3.Length
                If FillerSt3.Substring(TMi1, 2) <> "^{" Then
                    Call ShowDefaultCursor()
                    MsgBox(ProductDataName & ".dtb" & " 数据文件错误", MsgBoxStyle.OKOnly, "提示")
                    Application.Exit()
                    GoTo LastUpdateB1
                End If
                TMi1 = TMi1 + 100
            Loop


            ' Backups alternate by day of month: odd days overwrite back1 and even days back2, so
            ' each holds the latest save made on a day of its parity.
            If (Now.Day Mod 2) = 1 Then
                If System.IO.File.Exists(RunDataDirXML & "\" & ProductDataName & "back1.dtb") Then
                    System.IO.File.Delete(RunDataDirXML & "\" & ProductDataName & "back1.dtb")
                End If
                Dim swBackup As New System.IO.StreamWriter(RunDataDirXML & "\" & ProductDataName & "back1.dtb", False, System.Text.Encoding.UTF8)

                swBackup.Write(FillerSt3 & vbCrLf)
                swBackup.Close()
            Else

                If System.IO.File.Exists(RunDataDirXML & "\" & ProductDataName & "back2.dtb") Then
                    System.IO.File.Delete(RunDataDirXML & "\" & ProductDataName & "back2.dtb")
                End If
                Dim swBackup As New System.IO.StreamWriter(RunDataDirXML & "\" & ProductDataName & "back2.dtb", False, System.Text.Encoding.UTF8)

                swBackup.Write(FillerSt3 & vbCrLf)
                swBackup.Close()
            End If


            If System.IO.File.Exists(RunDataDirXML & "\" & ProductDataName & ".dtb") Then
                System.IO.File.Delete(RunDataDirXML & "\" & ProductDataName & ".dtb")
            End If
            ' A vbCrLf (not the platform's WriteLine break) follows the records, and Load
            ' subtracts those two characters.
            Dim sw As New System.IO.StreamWriter(RunDataDirXML & "\" & ProductDataName & ".dtb", False, System.Text.Encoding.UTF8)

            sw.Write(FillerSt3 & vbCrLf)
            sw.Close()


            ' The in-memory text is kept identical to the file, trailing vbCrLf included.
            FillerSt3 = FillerSt3 & vbCrLf


        End If
LastUpdateB1:


    End Function

    ''' <summary>
    ''' Strips line breaks and surrounding spaces from each entry box, then checks them in order and
    ''' returns at the first failure with a code for the box (3 name, 5 remark, 6 unit, 7 and 8
    ''' amounts, 9 barcode); when all pass, Checkint comes back unchanged. The length limits match
    ''' the widths MoveString pads to.
    ''' </summary>
    Function Checklength(ByVal Checkint As Integer) As Integer
        TextBox3.Text = TextBox3.Text.Replace(vbNewLine, "")
        TextBox5.Text = TextBox5.Text.Replace(vbNewLine, "")

        TextBox6.Text = TextBox6.Text.Replace(vbNewLine, "")

        TextBox7.Text = TextBox7.Text.Replace(vbNewLine, "")

        TextBox8.Text = TextBox8.Text.Replace(vbNewLine, "")

        TextBox9.Text = TextBox9.Text.Replace(vbNewLine, "")

        TextBox3.Text = Trim(TextBox3.Text)
        TextBox5.Text = Trim(TextBox5.Text)

        TextBox6.Text = Trim(TextBox6.Text)

        TextBox7.Text = Trim(TextBox7.Text)

        TextBox8.Text = Trim(TextBox8.Text)

        TextBox9.Text = Trim(TextBox9.Text)


        ' The name rejects double and single quotes, '.', '\', '*' and '/'; remark, unit and
        ' barcode reject only quotes, and amounts are checked only for length. A quote in any box
        ' returns 3 rather than that box's own code.
        If (TextBox3.Text.IndexOf(Chr(34)) >= 0) Or (TextBox3.Text.IndexOf(Chr(39)) >= 0) Then
            MsgBox("名称(数据不能包括记号.(" & Chr(34) & " 与 " & Chr(39) & ")", MsgBoxStyle.OKOnly, "提示")
            Checkint = 3
            Return Checkint
        End If

        If (TextBox3.Text.IndexOf(".") >= 0) Or (TextBox3.Text.IndexOf("\") >= 0) Then
            MsgBox("名称(数据不能包括记号.( . and \)", MsgBoxStyle.OKOnly, "提示")
            Checkint = 3
            Return Checkint
        End If

        If (TextBox3.Text.IndexOf("*") >= 0) Or (TextBox3.Text.IndexOf("/") >= 0) Then
            MsgBox("名称(数据不能包括记号.( * and /)", MsgBoxStyle.OKOnly, "提示")
            Checkint = 3
            Return Checkint
        End If
        If (TextBox5.Text.IndexOf(Chr(34)) >= 0) Or (TextBox5.Text.IndexOf(Chr(39)) >= 0) Then
            MsgBox("备注(数据不能包括记号.(" & Chr(34) & " 与 " & Chr(39) & ")", MsgBoxStyle.OKOnly, "提示")
            Checkint = 3
            Return Checkint
        End If
        If (TextBox6.Text.IndexOf(Chr(34)) >= 0) Or (TextBox6.Text.IndexOf(Chr(39)) >= 0) Then
            MsgBox("单位(数据不能包括记号.(" & Chr(34) & " 与 " & Chr(39) & ")", MsgBoxStyle.OKOnly, "提示")
            Checkint = 3
            Return Checkint
        End If

        If (TextBox9.Text.IndexOf(Chr(34)) >= 0) Or (TextBox9.Text.IndexOf(Chr(39)) >= 0) Then
            MsgBox("Barcode(数据不能包括记号.(" & Chr(34) & " 与 " & Chr(39) & ")", MsgBoxStyle.OKOnly, "提示")
            Checkint = 3
            Return Checkint
        End If

        If TextBox3.Text.Length() > 24 Then
            MsgBox("名称(24个词元限制)", MsgBoxStyle.OKOnly, "提示")
            Checkint = 3
            Return Checkint
        End If

        If TextBox6.Text.Length() > 4 Then
            MsgBox("单位(4个词元限制)", MsgBoxStyle.OKOnly, "提示")
            Checkint = 6
            Return Checkint
        End If

        If TextBox7.Text.Length() > 10 Then
            MsgBox("购入价(10个词元限制)", MsgBoxStyle.OKOnly, "提示")
            Checkint = 7
            Return Checkint
        End If
        If TextBox8.Text.Length() > 10 Then
            MsgBox("售价(10个词元限制)", MsgBoxStyle.OKOnly, "提示")
            Checkint = 8
            Return Checkint
        End If
        If TextBox9.Text.Length() > 20 Then
            MsgBox("条码(20个词元限制)", MsgBoxStyle.OKOnly, "提示")
            Checkint = 9
            Return Checkint
        End If


        If TextBox5.Text.Length() > 30 Then
            MsgBox("备注(30个词元限制)", MsgBoxStyle.OKOnly, "提示")
            Checkint = 5
            Return Checkint
        End If
        Return Checkint

    End Function


    ''' <summary>
    ''' Recomputes the counts and places the window so the current record is visible: it starts at
    ''' the current record when six records fit from there, otherwise it shows the last six with
    ''' UpButtom on the current one. Example: with 10 records, current 8 gives Countd1 4 and
    ''' UpButtom 3, current 3 gives Countd1 2 and UpButtom 0. With five or fewer, Countd1 is 0 and
    ''' UpButtom is the current zero-based index.
    ''' </summary>
    Function Dismain()

        ButtomRecord = Fix((DataLong / 100))
        ButtomRecord6 = Fix((DataSeqNo / 100)) + 1

        Bmp2 = Nothing
        Bmp2 = New Bitmap(480, 276)
        UpButtom = 0
        Count = 0

        Me.Panelp2.Location = New Point(0, 0)
        Me.Panelp2.Visible = True

        If ButtomRecord > 5 Then
            If ButtomRecord6 <= ButtomRecord - 6 Then
                Countd1 = ButtomRecord6 - 1
            Else
                Countd1 = ButtomRecord - 6

                If ButtomRecord6 > Countd1 Then
                    UpButtom = UpButtom + (ButtomRecord6 - 1 - Countd1)
                End If

            End If
        Else
            Countd1 = 0

            UpButtom = UpButtom + (ButtomRecord6 - 1)
        End If

        InitDraw3()
    End Function

    ''' <summary>
    ''' Binary search of FillerSeqNotext against the record keys; returns 1 on an exact match and
    ''' otherwise returns Pgg1 as passed in. It needs the records sorted by key and the key padded
    ''' to 24 characters.
    ''' </summary>
    Public Function ReadFindData(ByVal Pgg1 As Short) As Short
        Dim lowx As Integer
        Dim highx As Integer

        lowx = 0
        ' DataLong / 100 - 1 is the last record index, so DataLong must reflect the current
        ' FillerSt3.
        highx = DataLong / 100 - 1
        Dim midx As Integer
Bserch1:
        midx = Fix((lowx + highx) / 2)
        If FillerSeqNotext = FillerSt3.Substring(midx * 100 + 2, 24) Then
            Pgg1 = 1
            GoTo LastReadNext3
        Else
            If FillerSeqNotext < FillerSt3.Substring(midx * 100 + 2, 24) Then
                highx = midx - 1
            Else
                lowx = midx + 1
            End If
        End If
        If lowx <= highx Then
            GoTo Bserch1
        End If
LastReadNext3:
        Return Pgg1
    End Function

    ''' <summary>
    ''' Same search as ReadFindData, but returns the index of the last probed record: the match when
    ''' the key exists, otherwise a record next to where the key would sit. Setting Pgg1 has no
    ''' effect on the result.
    ''' </summary>
    Public Function ReadSeqData(ByVal Pgg1 As Integer) As Integer


        Dim lowx As Integer
        Dim highx As Integer

        lowx = 0

        highx = DataLong / 100 - 1
        Dim midx As Integer

Bserch2:
        midx = Fix((lowx + highx) / 2)


        If FillerSeqNotext = FillerSt3.Substring(midx * 100 + 2, 24) Then
            Pgg1 = 1

            GoTo LastReadNext3
        Else
            If FillerSeqNotext < FillerSt3.Substring(midx * 100 + 2, 24) Then
                highx = midx - 1
            Else
                lowx = midx + 1
            End If
        End If
        If lowx <= highx Then
            GoTo Bserch2
        End If

LastReadNext3:
        Return midx
    End Function

End Class
