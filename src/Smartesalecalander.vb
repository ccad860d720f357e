' Runs a form for entering one calendar appointment (subject, a second text, a body, start and end
' times, a reminder) and hands it to an external program as one "~"-delimited argument string. On
' load, the fields are filled from a saved screen file and then, depending on the shared mode
' value LCan1, from text in ClipBoardStr and ClipBoardStr1. Two history files hold past subjects
' and past second-text values; Button1 and Button2 open a list panel to pick from them. MenuItem2
' saves the screen state, moves the current values to the top of each history file, and launches
' the exporter. Cut, copy, paste and select-all menus act on whichever text box last had focus,
' tracked in the shared EClo4.
Imports System
Imports System.Drawing
Imports System.Collections
Imports System.ComponentModel
Imports System.Windows.Forms
Imports OpenNETCF.Windows.Forms
Imports Clipboard = OpenNETCF.Windows.Forms.Clipboard

Public Class Smartesalecalander
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Which text box a history pick goes into: 1 for TextBox1, 13 for TextBox13. Set by Button2 or
    ''' Button1 before the list panel opens.
    ''' </summary>
    Dim HistoryBox As Int16
    ''' <summary>
    ''' Index of the history row to copy back. Reset to 0 when the list opens, so confirming without
    ''' moving the selection takes the first row.
    ''' </summary>
    Dim HistoryRow As Integer

    ''' <summary>
    ''' Windows CE P/Invoke entry points from coredll.dll.
    ''' </summary>
    Public Declare Function GetFocus Lib "coredll.dll" () As IntPtr
    Public Declare Function SendMessage Lib "coredll.dll" (ByVal hWnd As IntPtr, ByVal Message As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    Public Sub New()
        InitializeComponent()

        ' The custom date picker takes the designer placeholder's position and size. It is added
        ' to the same parent before the placeholder is removed, because after removal
        ' labelPlaceHolder.Parent would no longer point at that container.
        m_picker = New PdaTInventorySto.MyDateTimePickerControl.MyDateTimePicker
        m_picker.Location = labelPlaceHolder.Location
        m_picker.Size = labelPlaceHolder.Size
        labelPlaceHolder.Parent.Controls.Add(m_picker)
        labelPlaceHolder.Parent.Controls.Remove(labelPlaceHolder)
        m_picker.Format = PdaTInventorySto.MyDateTimePickerControl.MyDateTimePickerFormat.Short
    End Sub

    ''' <summary>
    ''' A list column header that also stores a sort direction flag beside the standard text, width
    ''' and alignment.
    ''' </summary>
    Public Class ColHeader
        Inherits ColumnHeader
        Public ascending As Boolean

        Public Sub New(ByVal text As String, ByVal width As Integer, ByVal align As HorizontalAlignment, ByVal asc As Boolean)
            Me.Text = text
            Me.Width = width
            Me.TextAlign = align
            Me.ascending = asc
        End Sub
    End Class
    ''' <summary>
    ''' Pairs a ListViewItem with a column index so a comparer can sort items by the text of that
    ''' one subitem.
    ''' </summary>
    Public Class SortWrapper
        Public Sub New(ByVal Item As ListViewItem, ByVal iColumn As Int32)
            sortItem = Item
            sortColumn = iColumn
        End Sub 'New 

        Public ReadOnly Property Text() As String
            Get
                Return sortItem.SubItems(sortColumn).Text
            End Get
        End Property 'Text

        ''' <summary>
        ''' Orders SortWrapper objects by their column text. The direction is fixed when the
        ''' comparer is built.
        ''' </summary>
        Public Class SortComparer
            Implements System.Collections.IComparer
            ' Implementation of the IComparer.Compare interface

            Dim ascending As Boolean

            Public Sub New(ByVal asc As Boolean)
                ascending = asc
            End Sub

            ''' <summary>
            ''' Both arguments must be SortWrapper instances, or the casts throw. String.CompareTo
            ''' gives a culture-aware order, and the result is negated for descending order: "a"
            ''' against "b" gives -1 ascending and 1 descending.
            ''' </summary>
            Public Function Compare(ByVal x As Object, ByVal y As Object) As Int32 Implements System.Collections.IComparer.Compare
                Dim wrapper1 As SortWrapper = CType(x, SortWrapper)
                Dim wrapper2 As SortWrapper = CType(y, SortWrapper)

                Dim value1 As String = wrapper1.sortItem.SubItems(wrapper1.sortColumn).Text
                Dim value2 As String = wrapper2.sortItem.SubItems(wrapper2.sortColumn).Text

                Return CType(value1.CompareTo(value2) * (IIf(ascending, 1, -1)), Int32)
            End Function 'Compare
        End Class

        ' Member variables
        Friend sortItem As ListViewItem
        Friend sortColumn As Int32

    End Class

    ''' <summary>
    ''' The drawing object that paints into Bmp1 during load. The result is shown in PictureBox5.
    ''' </summary>
    Public DataDrawNoA1 As DataDrawA1

    ''' <summary>
    ''' Builds the time lists, restores the last saved screen, applies the LCan1 input mode, makes
    ''' sure both history files exist, and draws the picture box. The hour lists get "00" to "24"
    ''' (25 items) and the minute lists get "00" to "60" (61 items). Because item position equals
    ''' the number, a saved SelectedIndex and a number parsed from text both select the matching
    ''' time directly.
    ''' </summary>
    Private Sub SmartCountcalander_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mm As Int32 = 0
        Dim ss As String
        ' Single-digit values get a leading zero: 5 becomes "05" and 12 stays "12".
        Do
            Dim cOne As Integer = mm
            If cOne > 9 Then
                ss = cOne
            Else
                ss = "0" & cOne
            End If
            ComboBox1.Items.Add(ss)
            ComboBox4.Items.Add(ss)
            mm = mm + 1
        Loop Until mm > 24
        mm = 0
        Do
            Dim cOne As Integer = mm
            If cOne > 9 Then
                ss = cOne
            Else
                ss = "0" & cOne
            End If
            ComboBox2.Items.Add(ss)
            ComboBox3.Items.Add(ss)
            mm = mm + 1
        Loop Until mm > 60

        ' The reminder list's positions 0 to 6 are mapped to 0, 1, 5, 10, 15, 30 and 60 minutes in
        ' MenuItem2_Click, so the order of these items must stay in step with that mapping.
        ComboBox11.Items.Clear()
        ComboBox11.Items.Add("No")
        ComboBox11.Items.Add("1 minute")
        ComboBox11.Items.Add("5 minutes")
        ComboBox11.Items.Add("10 minutes")
        ComboBox11.Items.Add("15 minutes")
        ComboBox11.Items.Add("30 minutes")
        ComboBox11.Items.Add("1 hour")

        ' The screen file has eight lines, in this order: start-hour index, start-minute index,
        ' end-minute index, end-hour index, reminder index, TextBox13 text, an unused line,
        ' TextBox1 text. MenuItem2_Click writes the same layout. A missing file is seeded with
        ' zero indices and default texts.
        OpenTextDir1 = RunDataDir & "\SmartSalescalanderscreen.txt"
        If Not System.IO.File.Exists(OpenTextDir1) Then
            Dim sw1 As New System.IO.StreamWriter(OpenTextDir1, False, System.Text.Encoding.UTF8)
            sw1.WriteLine("0")
            sw1.WriteLine("0")
            sw1.WriteLine("0")
            sw1.WriteLine("0")
            sw1.WriteLine("0")
            sw1.WriteLine("Other subject")
            sw1.WriteLine("Other event")
            sw1.WriteLine("Company")
            sw1.Close()
        End If

        Dim sr1 As New System.IO.StreamReader(OpenTextDir1, System.Text.Encoding.Default)
        Dim tp As String
        Dim tk As Integer = 0
        While sr1.Peek <> -1
            tp = sr1.ReadLine()
            Select Case tk
                Case 0
                    ComboBox1.Text = ComboBox1.Items(tp)
                Case 1
                    ComboBox2.Text = ComboBox2.Items(tp)
                Case 2
                    ComboBox3.Text = ComboBox3.Items(tp)
                Case 3
                    ComboBox4.Text = ComboBox4.Items(tp)
                Case 4
                    ComboBox11.Text = ComboBox11.Items(tp)
                Case 5
                    TextBox13.Text = tp
                Case 6
                Case 7
                    TextBox1.Text = tp
            End Select
            tk = tk + 1
        End While
        sr1.Close()

        ' LCan1 chooses how the shared ClipBoardStr and ClipBoardStr1 prefill the form, overriding
        ' the values just restored. Every handled mode puts ClipBoardStr1 into the body TextBox15
        ' and sets the reminder to index 4 (15 minutes).
        Select Case LCan1
            ' Setting ComboBox1 to 09 already moves ComboBox4 to 10 through
            ' ComboBox1_SelectedIndexChanged. The explicit 10 keeps the default 09 to 10 either
            ' way.
            Case 1
                TextBox13.Text = ClipBoardStr
                TextBox15.Text = ClipBoardStr1
                ComboBox1.SelectedIndex = 9
                ComboBox4.SelectedIndex = 10
                ComboBox11.SelectedIndex = 4
            ' ClipBoardStr is "subject##date": the text before the first "##" is the subject, and
            ' everything after it is assigned to the picker and converted to a date.
            Case 2
                TextBox13.Text = ClipBoardStr.Substring(0, ClipBoardStr.IndexOf("##"))
                m_picker.Value = ClipBoardStr.Substring(ClipBoardStr.IndexOf("##") + 2)
                TextBox15.Text = ClipBoardStr1
                ComboBox1.SelectedIndex = 9
                ComboBox4.SelectedIndex = 10
                ComboBox11.SelectedIndex = 4
            ' ClipBoardStr holds "##"-terminated fields: subject, TextBox1 text, start time, end
            ' time. Times use "HH?MM", with the hour at characters 0 to 1 and the minute at 3 to
            ' 4. For "Call##Room##09:30##10:45##" the form gets 09:30 to 10:45. The date is set to
            ' today.
            Case 3
                Dim i As Integer
                Dim qq As Integer = 0

                Dim indexS As Integer = 0
                m_picker.Value = Now.Date
                ' Each pass takes the text before the next "##" and moves past it. A final field
                ' with no closing "##" is never read, and an empty field between two "##" is
                ' skipped while the field counter still advances.
                Do
                    i = ClipBoardStr.IndexOf("##", indexS)
                    If i >= 0 Then
                        If i > indexS Then
                            Select Case qq
                                Case 0
                                    TextBox13.Text = ClipBoardStr.Substring(indexS, i - indexS)
                                Case 1
                                    TextBox1.Text = ClipBoardStr.Substring(indexS, i - indexS)
                                Case 2
                                    ' The hour sets ComboBox1, whose change handler first moves
                                    ' ComboBox4. The end-time field then overwrites ComboBox4 with
                                    ' its own value.
                                    ComboBox1.SelectedIndex = CInt(ClipBoardStr.Substring(indexS, i - indexS).Substring(0, 2))
                                    ComboBox2.SelectedIndex = CInt(ClipBoardStr.Substring(indexS, i - indexS).Substring(3, 2))
                                Case 3
                                    ComboBox4.SelectedIndex = CInt(ClipBoardStr.Substring(indexS, i - indexS).Substring(0, 2))
                                    ComboBox3.SelectedIndex = CInt(ClipBoardStr.Substring(indexS, i - indexS).Substring(3, 2))
                            End Select

                        End If
                        qq = qq + 1
                        indexS = i + 2
                    End If
                Loop Until i < 0
                TextBox15.Text = ClipBoardStr1
                ComboBox11.SelectedIndex = 4
            ' Fields are subject, date, hour and minute. The end hour is one more than the start
            ' hour, unless the hour is 23 or more, in which case it stays the same. The minute is
            ' used for both start and end. For "X##<date>##14##30##" the times become 14:30 to
            ' 15:30.
            Case 5
                ComboBox1.SelectedIndex = 9
                ComboBox4.SelectedIndex = 10
                Dim i As Integer
                Dim qq As Integer = 0

                Dim indexS As Integer = 0
                Do
                    i = ClipBoardStr.IndexOf("##", indexS)
                    If i >= 0 Then
                        If i > indexS Then
                            Select Case qq
                                Case 0
                                    TextBox13.Text = ClipBoardStr.Substring(indexS, i - indexS)
                                Case 1
                                    m_picker.Value = ClipBoardStr.Substring(indexS, i - indexS)
                                Case 2
                                    ComboBox1.SelectedIndex = ClipBoardStr.Substring(indexS, i - indexS)
                                    If CInt(ClipBoardStr.Substring(indexS, i - indexS)) < 23 Then
                                        ComboBox4.SelectedIndex = CInt(ClipBoardStr.Substring(indexS, i - indexS)) + 1
                                    Else
                                        ComboBox4.SelectedIndex = ClipBoardStr.Substring(indexS, i - indexS)
                                    End If
                                Case 3
                                    ComboBox2.SelectedIndex = ClipBoardStr.Substring(indexS, i - indexS)
                                    ComboBox3.SelectedIndex = ClipBoardStr.Substring(indexS, i - indexS)
                            End Select
                        End If
                        qq = qq + 1
                        indexS = i + 2
                    End If
                Loop Until i < 0
                TextBox15.Text = ClipBoardStr1
                ComboBox11.SelectedIndex = 4
        End Select
        ' Makes sure both history files exist, so the list panel and the save step can always open
        ' them for reading.
        OpenTextDir1 = RunDataDir & "\smartSalescalandertext1.txt"
        If Not System.IO.File.Exists(OpenTextDir1) Then
            Dim sw2 As New System.IO.StreamWriter(OpenTextDir1, False, System.Text.Encoding.UTF8)
            sw2.WriteLine("Compnay")
            sw2.Close()
        End If

        OpenTextDir1 = RunDataDir & "\smartSalescalandertext13.txt"
        If Not System.IO.File.Exists(OpenTextDir1) Then
            Dim sw2 As New System.IO.StreamWriter(OpenTextDir1, False, System.Text.Encoding.UTF8)
            sw2.WriteLine("Other subject")
            sw2.Close()
        End If

        ' Renders DataDrawA1 into a new 480 by 276 bitmap. The Graphics object is released before
        ' the bitmap is assigned to PictureBox5.
        EClo6 = 5
        Bmp1 = Nothing
        Bmp1 = New Bitmap(480, 276)
        DataDrawNoA1 = New DataDrawA1(0)
        DataDrawNoA1.setLocation(0)
        Dim myGraphics1 As Graphics = Graphics.FromImage(Bmp1)
        DataDrawNoA1.draw(myGraphics1)
        myGraphics1.Dispose()
        PictureBox5.Image = Bmp1

        ' Label8 shows the body's character count. TextBox15_Keyup keeps it current, and
        ' MenuItem2_Click enforces a 320-character limit.
        Label8.Text = TextBox15.Text.Length
        TextBox13.Focus()
    End Sub

    ''' <summary>
    ''' Closes the form and then releases its resources.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Close()
        Dispose()
    End Sub

    ''' <summary>
    ''' Opens the history list for TextBox1. The form panel Panel7 is hidden, Panel1 with ListView1
    ''' is shown at the top-left, and MainMenu2 replaces the menu until MenuItem4, MenuItem3 or
    ''' Enter returns to MainMenu1.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        HistoryBox = 1
        HistoryRow = 0
        Panel1.Location = New Point(0, 0)
        Panel1.Visible = True
        Panel7.Visible = False
        OpenTextDir1 = RunDataDir & "\smartSalescalandertext1.txt"
        If Not System.IO.File.Exists(OpenTextDir1) Then
            Dim sw3 As New System.IO.StreamWriter(OpenTextDir1, False, System.Text.Encoding.UTF8)
            sw3.WriteLine("Company")
            sw3.Close()
        End If
        ListView1.Visible = False
        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        ListView1.Font = New Font("Arial", 12, FontStyle.Regular)
        ' One column with one item per file line, in file order. Because the save step writes the
        ' newest value first, the most recent entry is at the top.
        ListView1.Columns.Add(New ColHeader("搜索条件", 300, HorizontalAlignment.Left, True))
        Dim sr1 As New System.IO.StreamReader(OpenTextDir1, System.Text.Encoding.Default)
        Dim tp As String
        Dim dArray() As String

        While sr1.Peek <> -1
            tp = sr1.ReadLine()
            ReDim dArray(0)
            dArray(0) = tp
            ListView1.Items.Add(New ListViewItem(dArray))
        End While
        sr1.Close()
        ListView1.Visible = True
        ' Hiding the list while it is filled and showing it again afterwards avoids repainting it
        ' item by item.
        Me.Menu = MainMenu2
        ListView1.Focus()
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown

    End Sub

    ''' <summary>
    ''' Same flow as Button2_Click, but for the TextBox13 subject history stored in
    ''' smartSalescalandertext13.txt.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        HistoryBox = 13
        HistoryRow = 0
        Panel1.Location = New Point(0, 0)
        Panel1.Visible = True
        Panel7.Visible = False

        OpenTextDir1 = RunDataDir & "\smartSalescalandertext13.txt"
        If Not System.IO.File.Exists(OpenTextDir1) Then
            Dim sw3 As New System.IO.StreamWriter(OpenTextDir1, False, System.Text.Encoding.UTF8)
            sw3.WriteLine("Other subject")
            sw3.Close()
        End If
        ListView1.Visible = False
        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        ListView1.Font = New Font("Arial", 12, FontStyle.Regular)
        ListView1.Columns.Add(New ColHeader("搜索条件", 300, HorizontalAlignment.Left, True))
        Dim sr1 As New System.IO.StreamReader(OpenTextDir1, System.Text.Encoding.Default)
        Dim tp As String
        Dim dArray() As String

        While sr1.Peek <> -1
            tp = sr1.ReadLine()
            ReDim dArray(0)
            dArray(0) = tp
            ListView1.Items.Add(New ListViewItem(dArray))
        End While
        sr1.Close()
        ListView1.Visible = True
        Me.Menu = MainMenu2
        ListView1.Focus()
    End Sub

    ''' <summary>
    ''' Saves the form state and histories, then starts the external exporter once with the
    ''' appointment encoded as a single "~"-separated argument. The body may be at most 320
    ''' characters. The exporter is looked up in \windows and then in OpenDataDir, and if neither
    ''' copy exists the method stops before changing any file.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim itm As Object
        If TextBox15.Text.Length > 320 Then
            MsgBox("320个词元限制.", MsgBoxStyle.OKOnly, "提示")
            Exit Sub
        End If

        Try
            Dim PickedDay As Date = m_picker.Value
            Dim ExportDay As Date

            Dim ExporterFound As Integer = 0
            Dim ExporterPath As String
            If System.IO.File.Exists("\windows\PdaWriteContact.exe") Then
                ExporterFound = 1
            End If
            ExporterPath = OpenDataDir + "PdaWriteContact.exe"
            If System.IO.File.Exists(ExporterPath) Then
                ExporterFound = 1
            End If
            If ExporterFound = 0 Then
                MsgBox("程序未发现.(PdaWriteContact.exe)", MsgBoxStyle.OKOnly, "提示")
                Exit Sub
            End If
            ' The screen file is deleted and rewritten in the eight-line layout that
            ' SmartCountcalander_Load reads back. The blank seventh line keeps the positions
            ' aligned.
            OpenTextDir1 = RunDataDir & "\SmartSalescalanderscreen.txt"
            If System.IO.File.Exists(OpenTextDir1) Then
                System.IO.File.Delete(OpenTextDir1)
            End If
            If Not System.IO.File.Exists(OpenTextDir1) Then
                Dim sw1 As New System.IO.StreamWriter(OpenTextDir1, False, System.Text.Encoding.UTF8)
                sw1.WriteLine(ComboBox1.SelectedIndex)
                sw1.WriteLine(ComboBox2.SelectedIndex)
                sw1.WriteLine(ComboBox3.SelectedIndex)
                sw1.WriteLine(ComboBox4.SelectedIndex)
                sw1.WriteLine(ComboBox11.SelectedIndex)
                sw1.WriteLine(TextBox13.Text)
                sw1.WriteLine("")
                sw1.WriteLine(TextBox1.Text)
                sw1.Close()
            End If

            Dim ii As Integer
            Dim SFNumber As Integer

            ' Each history file is read into one "##"-joined string and then rewritten with the
            ' current value first, followed by the older lines that differ from it. With history
            ' A, B, C and a current value of B, the new file is B, A, C. Empty lines are kept as
            ' empty lines.
            Dim Findex1 As Integer = 0
            Dim stexts As String = ""
            OpenTextDir1 = RunDataDir & "\smartSalescalandertext13.txt"
            Dim sr1 As New System.IO.StreamReader(OpenTextDir1, System.Text.Encoding.Default)
            Dim tp As String
            While sr1.Peek <> -1
                tp = sr1.ReadLine()
                stexts = stexts & tp & "##"
            End While
            sr1.Close()
            If System.IO.File.Exists(OpenTextDir1) Then
                System.IO.File.Delete(OpenTextDir1)
            End If
            Findex1 = 0
            If Not System.IO.File.Exists(OpenTextDir1) Then
                Dim sw4 As New System.IO.StreamWriter(OpenTextDir1, False, System.Text.Encoding.UTF8)
                sw4.WriteLine(TextBox13.Text)
                ' Every read line was followed by "##", so this scan visits each old line once.
                ' SFNumber equal to ii means the old line was empty.
                If stexts.IndexOf("##") >= 0 Then
                    ii = 0
                    Do
                        SFNumber = stexts.IndexOf("##", ii)
                        If SFNumber >= 0 Then
                            If SFNumber > ii Then
                                If TextBox13.Text <> stexts.Substring(ii, SFNumber - ii) Then
                                    sw4.WriteLine(stexts.Substring(ii, SFNumber - ii))
                                End If
                            Else
                                sw4.WriteLine("")
                            End If
                            ii = SFNumber + 2
                        End If
                    Loop Until SFNumber < 0
                End If
                sw4.Close()
            End If


            ' Same most-recent-first rewrite for the TextBox1 history.
            OpenTextDir1 = RunDataDir & "\smartSalescalandertext1.txt"
            Dim sr2 As New System.IO.StreamReader(OpenTextDir1, System.Text.Encoding.Default)
            Dim tp1 As String
            stexts = ""
            While sr2.Peek <> -1
                tp1 = sr2.ReadLine()
                stexts = stexts & tp1 & "##"
            End While
            sr2.Close()
            If System.IO.File.Exists(OpenTextDir1) Then
                System.IO.File.Delete(OpenTextDir1)
            End If

            Findex1 = 0
            If Not System.IO.File.Exists(OpenTextDir1) Then
                Dim sw3 As New System.IO.StreamWriter(OpenTextDir1, False, System.Text.Encoding.UTF8)
                sw3.WriteLine(TextBox1.Text)
                If stexts.IndexOf("##") >= 0 Then
                    ii = 0
                    Do
                        SFNumber = stexts.IndexOf("##", ii)
                        If SFNumber >= 0 Then
                            If SFNumber > ii Then
                                If TextBox1.Text <> stexts.Substring(ii, SFNumber - ii) Then
                                    sw3.WriteLine(stexts.Substring(ii, SFNumber - ii))
                                End If
                            Else
                                sw3.WriteLine("")
                            End If
                            ii = SFNumber + 2
                        End If
                    Loop Until SFNumber < 0
                End If
                sw3.Close()
            End If

            ' Runs exactly once with a day offset of 0, so ExportDay equals PickedDay.
            For Findex1 = 1 To 1
                ExportDay = DateAdd(DateInterval.Day, Findex1 - 1, PickedDay)

                Dim StartHour As Integer
                Dim StartMinute As Integer
                Dim EndHour As Integer
                Dim EndMinute As Integer
                ' The combo texts such as "09" are converted implicitly to integers. Text that is
                ' not a number throws and falls through to the Catch block.
                StartHour = ComboBox1.Text
                StartMinute = ComboBox2.Text
                EndHour = ComboBox4.Text
                EndMinute = ComboBox3.Text
                Dim StartTime As Integer
                Dim EndTime As Integer
                Dim EndDay As Date = ExportDay
                ' Times become minutes after midnight. When the start is later than the end, the
                ' end is moved to the next day: 23:00 to 01:00 gives 1380 and 60 + 1440 = 1500, so
                ' the duration is 120 and EndDay is one day after ExportDay. Equal times give a
                ' duration of 0 on the same day.
                StartTime = StartHour * 60 + StartMinute
                EndTime = EndHour * 60 + EndMinute
                If StartTime > EndTime Then
                    EndTime = EndTime + 24 * 60
                    EndDay = DateAdd(DateInterval.Day, 1, ExportDay)

                End If
                Dim EachInfo As String
                Dim Duration As Integer
                ' Argument layout, with each field followed by "~": TextBox1 text, trimmed body,
                ' start year, month, day, weekday, start hour, start minute, duration in minutes,
                ' reminder minutes, subject, a single space, end year, month, day, weekday, end
                ' hour, end minute. The exporter reads fields by position, so the order cannot
                ' change.
                EachInfo = "~"
                EachInfo = "~" & TextBox1.Text & "~"
                EachInfo = EachInfo & Trim(TextBox15.Text) & "~"
                EachInfo = EachInfo & ExportDay.Year & "~"
                EachInfo = EachInfo & ExportDay.Month & "~"
                EachInfo = EachInfo & ExportDay.Day & "~"
                Dim WeekDayNo As Integer
                ' Weekday returns 1 to 7, counted from the device's configured first day of the
                ' week, so the same date can give different numbers on differently set devices.
                WeekDayNo = Weekday(ExportDay, FirstDayOfWeek.System)
                EachInfo = EachInfo & WeekDayNo & "~"
                EachInfo = EachInfo & StartHour & "~"
                EachInfo = EachInfo & StartMinute & "~"
                Duration = EndTime - StartTime
                EachInfo = EachInfo & Duration & "~"

                ' Converts the reminder list position into minutes: index 4, shown as "15
                ' minutes", sends 15.
                Select Case ComboBox11.SelectedIndex
                    Case 0
                        itm = 0
                    Case 1
                        itm = 1
                    Case 2
                        itm = 5
                    Case 3
                        itm = 10
                    Case 4
                        itm = 15
                    Case 5
                        itm = 30
                    Case 6
                        itm = 60
                End Select
                EachInfo = EachInfo & itm & "~"
                EachInfo = EachInfo & TextBox13.Text & "~"
                EachInfo = EachInfo & " " & "~"

                EachInfo = EachInfo & EndDay.Year & "~"
                EachInfo = EachInfo & EndDay.Month & "~"
                EachInfo = EachInfo & EndDay.Day & "~"
                WeekDayNo = Weekday(EndDay, FirstDayOfWeek.System)
                EachInfo = EachInfo & WeekDayNo & "~"
                EachInfo = EachInfo & EndHour & "~"
                EachInfo = EachInfo & EndMinute & "~"
                ' Prefers the copy in \Windows and otherwise uses the one in OpenDataDir, matching
                ' the existence check at the start of the method.
                If System.IO.File.Exists("\Windows\PdaWriteContact.exe") Then
                    OpenNETCF.Diagnostics.Process.Start("\Windows\PdaWriteContact.exe", EachInfo)
                Else
                    ExporterPath = OpenDataDir + "PdaWriteContact.exe"
                    OpenNETCF.Diagnostics.Process.Start(ExporterPath, EachInfo)
                End If
            Next
        Catch ex As Exception
            ' Any exception in the block, including bad date or time text and a failed process
            ' start, shows this same message. Files already rewritten before the failure stay
            ' rewritten.
            MsgBox("日期格式错误.")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the chosen history row into the box picked by HistoryBox, then brings back the main
    ''' panel and menu.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        ' HistoryRow is only set to 0 or an item index, so a selection exists whenever the list
        ' has at least one row. The text goes into the box recorded in HistoryBox.
        If HistoryRow >= 0 Then
            Select Case HistoryBox
                Case 1
                    TextBox1.Text = ListView1.Items(HistoryRow).SubItems(0).Text
                Case 13
                    TextBox13.Text = ListView1.Items(HistoryRow).SubItems(0).Text
            End Select
        End If
        Panel1.Visible = False
        ListView1.Visible = False
        Panel7.Visible = True
        Me.Menu = MainMenu1
        Select Case HistoryBox
            Case 1
                TextBox1.Focus()
            Case 13
                TextBox13.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Records the focused row as the pick. An event with no selection leaves the previous value in
    ''' place.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedIndices.Count > 0 Then
            HistoryRow = ListView1.FocusedItem.Index
        End If
    End Sub

    ''' <summary>
    ''' Cancels the history list without copying anything and returns to the form panel and
    ''' MainMenu1.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Panel1.Visible = False
        ListView1.Visible = False
        Me.Menu = MainMenu1
        Panel7.Visible = True
        TextBox13.Focus()
    End Sub

    ''' <summary>
    ''' Enter confirms the pick the same way MenuItem4_Click does.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then
            If HistoryRow >= 0 Then
                Select Case HistoryBox
                    Case 1
                        TextBox1.Text = ListView1.Items(HistoryRow).SubItems(0).Text
                    Case 13
                        TextBox13.Text = ListView1.Items(HistoryRow).SubItems(0).Text
                End Select
            End If
            Panel1.Visible = False
            ListView1.Visible = False
            Panel7.Visible = True
            Me.Menu = MainMenu1
            Select Case HistoryBox
                Case 1
                    TextBox1.Focus()
                Case 13
                    TextBox13.Focus()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' EClo4 records the last focused text box (13, 15 or 1) so the edit menu commands know which
    ''' box to act on.
    ''' </summary>
    Private Sub TextBox13_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox13.GotFocus
        EClo4 = 13
    End Sub

    Private Sub TextBox15_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox15.GotFocus
        EClo4 = 15
    End Sub

    Private Sub TextBox1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        EClo4 = 1
    End Sub

    ''' <summary>
    ''' Updates the length counter after each key press, so pasted or deleted text is counted as
    ''' well.
    ''' </summary>
    Private Sub TextBox15_Keyup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox15.KeyUp
        Label8.Text = TextBox15.Text.Length
    End Sub

    ''' <summary>
    ''' The end hour follows the start hour plus one, capped at "24": choosing 09 shows 10, and
    ''' choosing 24 shows 24.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex < 24 Then
            ComboBox4.Text = ComboBox4.Items(ComboBox1.SelectedIndex + 1)
        Else
            ComboBox4.Text = ComboBox4.Items(24)
        End If

    End Sub

    ''' <summary>
    ''' The end minute copies the start minute. Index 60 is excluded, so choosing "60" leaves the
    ''' end minute unchanged.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.SelectedIndex < 60 Then
            ComboBox3.Text = ComboBox3.Items(ComboBox2.SelectedIndex)
        End If
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Cuttext()
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Copytext()
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Pasttext()
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Salltext()
    End Sub

    ''' <summary>
    ''' Puts the selection of the last focused box on the OpenNETCF clipboard and then deletes it
    ''' from the box. If EClo4 holds no handled value, nothing happens.
    ''' </summary>
    Public Function Cuttext()
        Select Case EClo4
            Case 1
                Clipboard.SetClipboardText(TextBox1.SelectedText)
                TextBox1.SelectedText = ""
            Case 13
                Clipboard.SetClipboardText(TextBox13.SelectedText)
                TextBox13.SelectedText = ""
            Case 15
                Clipboard.SetClipboardText(TextBox15.SelectedText)
                TextBox15.SelectedText = ""
        End Select
    End Function

    ''' <summary>
    ''' Copies the selection of the last focused box to the clipboard without changing the box.
    ''' </summary>
    Public Function Copytext()
        Select Case EClo4
            Case 13
                Clipboard.SetClipboardText(TextBox13.SelectedText)
            Case 15
                Clipboard.SetClipboardText(TextBox15.SelectedText)
            Case 1
                Clipboard.SetClipboardText(TextBox1.SelectedText)
        End Select
    End Function

    ''' <summary>
    ''' Replaces the selection, or inserts at the caret, in the last focused box with the clipboard
    ''' text.
    ''' </summary>
    Public Function Pasttext()
        Dim ClipText As String = Clipboard.GetClipboardText().GetType().ToString()
        ClipText = Clipboard.GetClipboardText()
        Select Case EClo4
            Case 1
                TextBox1.SelectedText = ClipText
            Case 13
                TextBox13.SelectedText = ClipText
            Case 15
                TextBox15.SelectedText = ClipText
        End Select
    End Function

    ''' <summary>
    ''' Selects all text in the last focused box by starting the selection at 0 with the full text
    ''' length.
    ''' </summary>
    Public Function Salltext()
        Select Case EClo4
            Case 13
                TextBox13.SelectionStart = 0
                TextBox13.SelectionLength = TextBox13.Text.Length
            Case 15
                TextBox15.SelectionStart = 0
                TextBox15.SelectionLength = TextBox15.Text.Length
            Case 1
                TextBox1.SelectionStart = 0
                TextBox1.SelectionLength = TextBox1.Text.Length
        End Select
    End Function
End Class
