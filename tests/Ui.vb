Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts windows as the program does, answers message boxes and reads the windows' own fields.
''' </summary>
Module Ui
    ''' <summary>The text of every message box shown since the last Open, in order.</summary>
    Public Messages As New List(Of String)
    Private ReadOnly Answers As New Queue(Of DialogResult)
    Private Closer As Timer

    ''' <summary>
    ''' Empties the data folder, writes the given files into it (paths relative to data/) and
    ''' makes the window that the start word picks, shown with its Load done.
    ''' </summary>
    Function Open(ByVal word As String, ParamArray files() As String) As Form
        Dim data As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")
        For Each folder As String In Directory.GetDirectories(data)
            Directory.Delete(folder, True)
        Next
        For Each settings As String In Directory.GetFiles(data, "*.txt")
            File.Delete(settings)
        Next
        For i As Integer = 0 To files.Length - 2 Step 2
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(data, files(i))))
            File.WriteAllText(Path.Combine(data, files(i)), files(i + 1))
        Next
        Messages.Clear()
        Answers.Clear()
        If Closer Is Nothing Then
            Closer = New Timer With {.Interval = 50}
            AddHandler Closer.Tick, AddressOf CloseMessageBoxes
            Closer.Start()
        End If
        Dim form As Form = PdaTInventorySto.My.MyApplication.CreateStartForm(If(word = "", New String() {}, New String() {word}))
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>Queues the buttons that the next message boxes are answered with (OK when none).</summary>
    Sub Reply(ParamArray results() As DialogResult)
        For Each result As DialogResult In results
            Answers.Enqueue(result)
        Next
    End Sub

    Private Sub CloseMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each shown As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If shown.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(shown.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(shown)))
                shown.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
            End If
        Next
    End Sub

    ''' <summary>Pumps messages until the condition holds or five seconds have passed.</summary>
    Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim until As Date = Now.AddSeconds(5)
        While Not condition() AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return condition()
    End Function

    ''' <summary>Reads a window's own field or control.</summary>
    Function Field(ByVal form As Object, ByVal name As String) As Object
        Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Dim control As PropertyInfo = form.GetType().GetProperty(name, Flags)
        If control IsNot Nothing Then Return control.GetValue(form)
        Return form.GetType().GetField(name, Flags).GetValue(form)
    End Function

    Function DataPath(ByVal relative As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", relative)
    End Function

    ''' <summary>A 100-character count record, with the file's line break after the last.</summary>
    Function CountRecord(ByVal name As String, ByVal unit As String, ByVal day As String, ByVal barcode As String, ByVal quantity As Long, ByVal price As Long, ByVal amount As Long) As String
        Return "^{" & name.PadRight(24) & unit.PadRight(4) & day.PadRight(14) & barcode.PadRight(20) & quantity.ToString("D10") & price.ToString("D10") & amount.ToString("D10") & Space(6)
    End Function

    ''' <summary>A 100-character product record.</summary>
    Function ProductRecord(ByVal name As String, ByVal unit As String, ByVal purchase As Long, ByVal sale As Long, ByVal barcode As String, ByVal remark As String) As String
        Return "^{" & name.PadRight(24) & unit.PadRight(4) & purchase.ToString("D10") & sale.ToString("D10") & barcode.PadRight(20) & remark.PadRight(30)
    End Function
End Module
