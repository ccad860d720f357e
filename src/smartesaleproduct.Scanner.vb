' Gathers ASCII text that arrives on a serial port and shows it in one or both text boxes, chosen
' by a group of menu items that work like radio buttons. The receive handler adds bytes to a
' shared buffer and uses Invoke to run DisplayData on the UI thread. DisplayData drops
' non-printable characters, writes the text, then starts a new empty buffer.
Imports System
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports OpenNETCF.Drawing.Printing
Imports System.text

Partial Public Class smartesaleproduct
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both the receive handler and DisplayData use this buffer, so it must exist before the first
    ''' DataReceived, because Append is called on it directly.
    ''' </summary>
    Private ScreenBuff As StringBuilder

    Private Sub Menuitem41_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem41.Click
        ' Clicking an unchecked item checks it and clears the other two; clicking it again keeps
        ' it checked, so exactly one of the three stays selected.
        If MenuItem41.Checked = False Then
            MenuItem41.Checked = True
            MenuItem40.Checked = False
            MenuItem42.Checked = False
        Else
            MenuItem40.Checked = False
            MenuItem42.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' Same selection rule as MenuItem41.
    ''' </summary>
    Private Sub Menuitem42_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem42.Click
        If MenuItem42.Checked = False Then
            MenuItem42.Checked = True
            MenuItem41.Checked = False
            MenuItem40.Checked = False
        Else
            MenuItem41.Checked = False
            MenuItem40.Checked = False
        End If
    End Sub


    Private Sub SerialPort_DataReceived() Handles SerialPort.DataReceived
        Dim indata(SerialPort.InBufferCount - 1) As Byte
        indata = SerialPort.Input()
        If indata.Length > 0 Then
            ScreenBuff.Append(System.Text.Encoding.ASCII.GetString(indata, 0, indata.Length))
            Me.Invoke(New EventHandler(AddressOf DisplayData))
        End If
    End Sub
    Private Sub DisplayData(ByVal sender As Object, ByVal e As EventArgs)
        Dim contador As Integer
        Dim textdata As String
        Dim digitox As String
        Dim newtextdata As String = ""
        textdata = ScreenBuff.ToString
        For contador = 0 To textdata.Length - 1
            digitox = textdata.Substring(contador, 1)
            ' Keeps only codes 32 to 127, so line endings and other control codes are dropped; for
            ' example "12\r\n" becomes "12".
            If Asc(digitox) >= 32 And Asc(digitox) < 128 Then
                newtextdata = newtextdata & digitox
            End If
        Next

        ' MenuItem42 feeds both boxes, MenuItem40 only TextBox9 and MenuItem41 only TextBox3, and
        ' the text replaces what the box held before.
        If MenuItem40.Checked = True Or MenuItem42.Checked = True Then
            TextBox9.Text = newtextdata
            TextBox9.SelectionStart = TextBox9.Text.Length
        End If
        If MenuItem41.Checked = True Or MenuItem42.Checked = True Then
            TextBox3.Text = newtextdata
            TextBox3.SelectionStart = TextBox3.Text.Length
        End If
        ' A fresh buffer means the next batch shows only newly received data.
        ScreenBuff = New StringBuilder(128)
    End Sub

    ''' <summary>
    ''' A ColumnHeader that also carries a public ascending flag, set by the constructor.
    ''' </summary>
    Public Class ColHeader
        Inherits ColumnHeader
        Public ascending As Boolean
        Public Sub New(ByVal text As String, ByVal width As Integer, _
        ByVal align As HorizontalAlignment, ByVal asc As Boolean)
            MyBase.New()
            Me.Text = text
            Me.Width = width
            Me.TextAlign = align
            ascending = asc
        End Sub
    End Class
End Class
