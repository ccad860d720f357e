Partial Public Class smartesaleproduct
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Dim DataDrawNo(0) As DataDraw

    Public Sub New()
        MyBase.New()
        ScreenBuff = New System.Text.StringBuilder(128)
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Hides every toolbar button; each screen shows again the ones it uses.
    ''' </summary>
    Sub ToolBarF()
        For Each Tbutton As ToolBarButton In ToolBar1.Buttons
            Tbutton.Visible = False
        Next
    End Sub

    ''' <summary>
    ''' Fills DisPlayNo(0 to 5) with the page of products that starts at record Countd1, row
    ''' UpButtom marked "B", and draws it into a cleared Bmp2 through DataDraw's product layout.
    ''' The record under the cursor is left in EditFillerText; the photo menus are enabled only
    ''' when it has a photo.
    ''' </summary>
    Sub InitDraw3()
        Dim g As Graphics = Graphics.FromImage(Bmp2)
        g.Clear(Color.White)
        g.Dispose()
        EditFillerText = ""
        Dim Row As Integer
        For Row = 0 To 5
            DisPlayNo(Row) = ""
            If Countd1 + Row < ButtomRecord Then
                Dim Rec As String = FillerSt3.Substring((Countd1 + Row) * 100, 100)
                Dim RecName As String = Trim(Rec.Substring(2, 24))
                Dim HasPhoto As Boolean = System.IO.File.Exists(RunDataDirProductJpg & "\" & RecName & ".jpg")
                If Row = UpButtom Then
                    DisPlayNo(Row) = "B"
                    EditFillerText = Rec
                    MenuItem52.Enabled = HasPhoto
                    MenuItem53.Enabled = HasPhoto
                End If
                DisPlayNo(Row) = DisPlayNo(Row) & "~" & RecName & "~" & Trim(Rec.Substring(26, 4)) & "~" _
                    & FormatNumber(CLng(Rec.Substring(30, 10)) / 100, 2, TriState.True, TriState.True, TriState.True) & "~" _
                    & FormatNumber(CLng(Rec.Substring(40, 10)) / 100, 2, TriState.True, TriState.True, TriState.True) & "~" _
                    & Trim(Rec.Substring(50, 20)) & "~" & Trim(Rec.Substring(70, 30)) & "~~"
                If HasPhoto Then DisPlayNo(Row) = DisPlayNo(Row) & "G"
                DisPlayNo(Row) = DisPlayNo(Row) & "~~"
            End If
        Next
        EClo5 = 3
        DataDrawNo(0) = New DataDraw(0)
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
        If MenuItem33.Checked Then ComName = "COM2"
        If MenuItem34.Checked Then ComName = "COM3"
        Try
            SerialPort = New OpenNETCF.IO.Serial.Port(ComName)
            If MenuItem36.Checked Then SerialPort.BaudRate = 4800
            If MenuItem38.Checked Then SerialPort.BaudRate = 9600
            If MenuItem39.Checked Then SerialPort.BaudRate = 115200
            SerialPort.Open()
        Catch ex As Exception
        End Try
    End Sub

    Sub ClosePort()
        If SerialPort IsNot Nothing AndAlso SerialPort.IsOpen Then
            SerialPort.Close()
        End If
    End Sub

End Class
