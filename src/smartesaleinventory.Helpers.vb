Partial Public Class smartesaleinventory
    Inherits System.Windows.Forms.Form

    Dim DataDrawNo() As DataDrawinventory
    Dim MTotDrawNo() As MTotDraw
    Dim DataDrawNoA2() As DataDrawinventory1
    Dim ScreenBuff As System.Text.StringBuilder
    Friend WithEvents M_picker As PdaTInventorySto.MyDateTimePickerControl.MyDateTimePicker

    ''' <summary>
    ''' Hides every toolbar button; each screen shows again the ones it uses.
    ''' </summary>
    Sub ToolBarF()
        For Each Tbutton As ToolBarButton In ToolBar1.Buttons
            Tbutton.Visible = False
        Next
    End Sub

    ''' <summary>
    ''' Fills DisPlayNo(0 to 9) with the page of count records that starts at record Countd1, row
    ''' UpButtom marked "B", and draws the page into a cleared Bmp2 through DataDrawinventory.
    ''' </summary>
    Sub InitDraw3()
        Dim g As Graphics = Graphics.FromImage(Bmp2)
        g.Clear(Color.White)
        g.Dispose()
        Dim Row As Integer
        For Row = 0 To 9
            DisPlayNo(Row) = ""
            If Countd1 + Row < ButtomRecord Then
                Dim Rec As String = FillerSt3.Substring((Countd1 + Row) * 100, 100)
                Dim RecName As String = Trim(Rec.Substring(2, 24))
                If Row = UpButtom Then DisPlayNo(Row) = "B"
                DisPlayNo(Row) = DisPlayNo(Row) & "~" & RecName & "~" & Trim(Rec.Substring(30, 14)) & "~" & Trim(Rec.Substring(44, 20)) & "~" & Trim(Rec.Substring(26, 4)) & "~" _
                    & FormatNumber(CLng(Rec.Substring(64, 10)) / 100, DotNo, TriState.True, TriState.True, TriState.True) & "~" _
                    & FormatNumber(CLng(Rec.Substring(74, 10)) / 100, 2, TriState.True, TriState.True, TriState.True) & "~" _
                    & FormatNumber(CLng(Rec.Substring(84, 10)) / 100, 2, TriState.True, TriState.True, TriState.True) & "~~"
                If System.IO.File.Exists(RunDataInventoryJPG & "\" & RecName & ".jpg") Then DisPlayNo(Row) = DisPlayNo(Row) & "G"
                DisPlayNo(Row) = DisPlayNo(Row) & "~~"
            End If
        Next
        DataDrawNo(0) = New DataDrawinventory(0)
    End Sub

    ''' <summary>
    ''' Draws page n into PictureBox3 and shows the cursor position in the title.
    ''' </summary>
    Sub DisIma(ByVal n As Integer)
        Dim Page As New Bitmap(480, 276)
        Dim g As Graphics = Graphics.FromImage(Page)
        g.Clear(Color.White)
        If DataDrawNo(n) IsNot Nothing Then
            DataDrawNo(n).setLocation(0)
            DataDrawNo(n).draw(g)
        End If
        g.Dispose()
        PictureBox3.Image = Page
        If ButtomRecord > 0 Then
            Me.Text = CountTitleName & (Countd1 + UpButtom + 1) & "/" & ButtomRecord
        End If
    End Sub

    ''' <summary>
    ''' Opens the serial port on the checked COM (COM1 when none) at the checked speed. A port that
    ''' cannot open stays closed and the window goes on working.
    ''' </summary>
    Sub RunPort()
        ClosePort()
        Dim ComName As String = "COM1"
        If MenuItem55.Checked Then ComName = "COM2"
        If MenuItem56.Checked Then ComName = "COM3"
        Try
            SerialPort = New OpenNETCF.IO.Serial.Port(ComName)
            If MenuItem57.Checked Then SerialPort.BaudRate = 4800
            If MenuItem58.Checked Then SerialPort.BaudRate = 9600
            If MenuItem59.Checked Then SerialPort.BaudRate = 115200
            SerialPort.Open()
        Catch ex As Exception
        End Try
    End Sub

    Sub ClosePort()
        If SerialPort IsNot Nothing AndAlso SerialPort.IsOpen Then
            SerialPort.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes the count records of FillerSt3 (DataLong characters) back to the open count file,
    ''' first to its backup of the day (back1.dtt on odd days, back2.dtt on even days), as
    ''' FillerWriteFile does for the product file. FillerSt3 keeps its trailing line break.
    ''' </summary>
    Sub CountWriteFile()
        Dim Records As String = FillerSt3.Substring(0, DataLong)
        Dim FileBase As String = RunDataInventory & "\" & TextBox1.Text
        Dim BackName As String = FileBase & "back2.dtt"
        If (Now.Day Mod 2) = 1 Then BackName = FileBase & "back1.dtt"
        Dim swBackup As New System.IO.StreamWriter(BackName, False, System.Text.Encoding.UTF8)
        swBackup.NewLine = vbCrLf
        swBackup.WriteLine(Records)
        swBackup.Close()
        Dim sw As New System.IO.StreamWriter(FileBase & ".dtb", False, System.Text.Encoding.UTF8)
        sw.NewLine = vbCrLf
        sw.WriteLine(Records)
        sw.Close()
        FillerSt3 = Records & vbCrLf
    End Sub

End Class
