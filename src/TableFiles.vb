''' <summary>
''' The table filter, export files and history lists that the table, export, mail and search
''' panels of both windows share.
''' </summary>
Module TableFiles

    ''' <summary>
    ''' Writes the rows of View, in the order shown, to Folder\FileName.txt (tab-separated), .csv
    ''' and .xml as chosen, each value trimmed of the padding that aligns it in the grid; Header
    ''' puts the column names first in the .txt and .csv files. Returns the files written, or
    ''' Nothing after a message when FileName is empty.
    ''' </summary>
    Public Function WriteTable(ByVal View As DataView, ByVal Folder As String, ByVal FileName As String, ByVal Txt As Boolean, ByVal Csv As Boolean, ByVal Xml As Boolean, ByVal Header As Boolean) As List(Of String)
        If Trim(FileName) = "" Then
            MsgBox("文件名是空白.", MsgBoxStyle.OKOnly, "提示")
            Return Nothing
        End If
        Dim Written As New List(Of String)
        Dim Shown As DataTable = View.ToTable()
        For Each Row As DataRow In Shown.Rows
            Row.ItemArray = Row.ItemArray.Select(Function(Cell) CObj(Trim(Cell.ToString()))).ToArray()
        Next
        If Txt Then Written.Add(WriteDelimited(Shown, Folder & "\" & FileName & ".txt", vbTab, Header))
        If Csv Then Written.Add(WriteDelimited(Shown, Folder & "\" & FileName & ".csv", ",", Header))
        If Xml Then
            Shown.TableName = FileName
            Shown.WriteXml(Folder & "\" & FileName & ".xml")
            Written.Add(Folder & "\" & FileName & ".xml")
        End If
        Return Written
    End Function

    Private Function WriteDelimited(ByVal Shown As DataTable, ByVal Target As String, ByVal Separator As String, ByVal Header As Boolean) As String
        Dim sw As New System.IO.StreamWriter(Target, False, System.Text.Encoding.UTF8)
        If Header Then
            sw.WriteLine(String.Join(Separator, Shown.Columns.Cast(Of DataColumn)().Select(Function(Col) Col.ColumnName)))
        End If
        For Each Row As DataRow In Shown.Rows
            sw.WriteLine(String.Join(Separator, Row.ItemArray.Select(Function(Cell) Quoted(Cell.ToString(), Separator))))
        Next
        sw.Close()
        Return Target
    End Function

    ''' <summary>
    ''' A value that holds the separator, such as 1,234.50 in a .csv file, goes in double quotes.
    ''' </summary>
    Private Function Quoted(ByVal Value As String, ByVal Separator As String) As String
        If Value.Contains(Separator) Then Return Chr(34) & Value & Chr(34)
        Return Value
    End Function

    ''' <summary>
    ''' Text with the characters that a LIKE pattern reads as wildcards or brackets put in brackets,
    ''' so that a filter matches it as typed.
    ''' </summary>
    Public Function LikeEscaped(ByVal Text As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(Text, "[\[\]*%]", "[$0]")
    End Function

    ''' <summary>
    ''' Sets View's filter with Grid unbound, so that a filter leaving no rows does not stick Mono's
    ''' DataGrid, then keeps the cursor's column when rows are shown.
    ''' </summary>
    Public Sub FilterGrid(ByVal Grid As DataGrid, ByVal View As DataView, ByVal Condition As String)
        Dim Col As Integer = Grid.CurrentCell.ColumnNumber
        Grid.DataSource = Nothing
        View.RowFilter = Condition
        Grid.DataSource = View
        If View.Count > 0 Then Grid.CurrentCell = New DataGridCell(0, Col)
    End Sub

    ''' <summary>
    ''' Adds a node (Tag = its path) for every folder under Folder, with its own folders below it.
    ''' </summary>
    Public Sub AddFolders(ByVal Nodes As TreeNodeCollection, ByVal Folder As String)
        For Each SubDir As String In System.IO.Directory.GetDirectories(Folder)
            Dim Node As TreeNode = Nodes.Add(System.IO.Path.GetFileName(SubDir))
            Node.Tag = SubDir
            AddFolders(Node.Nodes, SubDir)
        Next
    End Sub

    ''' <summary>
    ''' The entries of a history file, newest first; none when the file is missing.
    ''' </summary>
    Public Function ReadHistory(ByVal HistoryFile As String) As List(Of String)
        Dim Entries As New List(Of String)
        If System.IO.File.Exists(HistoryFile) Then
            Dim sr As New System.IO.StreamReader(HistoryFile, System.Text.Encoding.Default)
            While sr.Peek <> -1
                Entries.Add(sr.ReadLine())
            End While
            sr.Close()
        End If
        Return Entries
    End Function

    ''' <summary>
    ''' Puts Entry at the front of a history file and drops its older copy, as Smartesalecalander
    ''' keeps its histories.
    ''' </summary>
    Public Sub KeepHistory(ByVal HistoryFile As String, ByVal Entry As String)
        Dim Entries As List(Of String) = ReadHistory(HistoryFile)
        Entries.Remove(Entry)
        Entries.Insert(0, Entry)
        Dim sw As New System.IO.StreamWriter(HistoryFile, False, System.Text.Encoding.UTF8)
        For Each Line As String In Entries
            sw.WriteLine(Line)
        Next
        sw.Close()
    End Sub

End Module
