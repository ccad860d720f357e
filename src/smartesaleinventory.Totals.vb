' Summarises the filtered inventory rows and switches the form between the detail grid and a
' summary panel. MenuItem70 filters and sorts the first table of L_DataSet5 into DataGrid3, reads
' that grid row by row, and collapses each run of equal column-0 values into one summary row with
' quantity, amount and average price. The summary is shown in DataGrid4 on Panel10 under
' MainMenu8. MenuItem69 hides the panel, restores MainMenu2 and rebuilds the title from LGrid1Up
' and Eclo11. L_DataSet5, FillerSeqSearch and FillerS3 must be set before the summary is built.
Partial Public Class smartesaleinventory
    Inherits System.Windows.Forms.Form

    Dim FillerS3 As String
    Dim FillerSeqSearch As String
    Dim LGrid1Up As Integer
    Dim SendNo As Int16
    ''' <summary>
    ''' Filtered, sorted view that DataGrid3 shows and the summary loop reads; it is rebuilt on each
    ''' MenuItem70 click.
    ''' </summary>
    Dim l_DataView22 As DataView
    ''' <summary>
    ''' Holds the single summary table "Time", which is replaced on every summary.
    ''' </summary>
    Dim m_DataSet4 As DataSet
    Dim L_DataSet5 As DataSet
    ''' <summary>
    ''' Eclo11 feeds the title that MenuItem69 restores; Eclo111 receives the summary row count.
    ''' </summary>
    Dim Eclo11, Eclo111 As Int16

    Public Class ColHeader
        Inherits ColumnHeader
        ''' <summary>
        ''' Set by the constructor; nothing in this file reads it.
        ''' </summary>
        Public ascending As Boolean ' Sort ascending?
        Public Sub New(ByVal text As String,
            ByVal width As Integer, ByVal align As HorizontalAlignment,
            ByVal asc As Boolean)
            Me.Text = text
            Me.Width = width
            Me.TextAlign = align
            ascending = asc
        End Sub
    End Class


    Private Sub MenuItem70_Click(sender As Object, e As EventArgs) Handles MenuItem70.Click
        ShowWaitCursor()
        l_DataView22 = New DataView(L_DataSet5.Tables(0))
        l_DataView22.AllowNew = False
        Dim I, J As Integer
        Dim QuantitySum, AmountSum As Double
        Dim StN1, StN2, StN4 As String
        Dim TmpRow As DataRow
        Dim m_Table As DataTable
        ' FillerSeqSearch is applied as a DataView filter expression, so it must use valid filter
        ' syntax or this line throws.
        l_DataView22.RowFilter = FillerSeqSearch
        l_DataView22.Sort = "名称"
        SendNo = 0
        DataGrid3.DataSource = Nothing
        ' The loop below reads cells through DataGrid3, so the view has to be bound here first.
        DataGrid3.DataSource = l_DataView22
        m_DataSet4 = New DataSet
        Dim FillerZ, FillerY, FillerX As String
        Dim m_dataview22 As DataView
        Dim newStyle As DataGridTableStyle
        Dim col As DataGridTextBoxColumn
        m_Table = New DataTable("Time")
        Dim column As DataColumn
        ' Create first column.
        column = New DataColumn("名称", Type.GetType("System.String"))
        m_Table.Columns.Add(column)
        ' Create second column.
        column = New DataColumn("数量", Type.GetType("System.String"))

        m_Table.Columns.Add(column)
        column = New DataColumn("单价", Type.GetType("System.String"))

        m_Table.Columns.Add(column)
        column = New DataColumn("金额", Type.GetType("System.String"))

        m_Table.Columns.Add(column)
        column = New DataColumn("单位", Type.GetType("System.String"))

        m_Table.Columns.Add(column)
        column = New DataColumn("条码", Type.GetType("System.String"))

        m_Table.Columns.Add(column)

        m_DataSet4.Tables.Add(m_Table)

        QuantitySum = 0
        AmountSum = 0
        ' Twenty spaces is more than the widest pad of 13, so every Substring below stays in
        ' range.
        Dim jks As String = "                    "
        For I = 0 To l_DataView22.Count - 1
            If I = 0 Then
                StN1 = DataGrid3.Item(I, 0)
                StN2 = DataGrid3.Item(I, 1)
                StN4 = DataGrid3.Item(I, 3)
            End If
            ' A change in column 0 closes the group; its name, unit and barcode come from the
            ' group's first row, not the current one.
            If StN1 <> DataGrid3.Item(I, 0) Then

                TmpRow = m_DataSet4.Tables(0).NewRow
                TmpRow(0) = StN1
                TmpRow(4) = StN2
                TmpRow(5) = StN4
                FillerZ = FormatNumber(QuantitySum, 2, TriState.True, TriState.True, TriState.True)
                FillerY = FormatNumber(AmountSum, 2, TriState.True, TriState.True, TriState.True)
                FillerX = FormatNumber(AmountSum / QuantitySum, 2, TriState.True, TriState.True, TriState.True)
                ' Left-pads with spaces so the numbers right-align, e.g. "1,234.50" (8 chars) gets
                ' 2 spaces.
                J = 10 - FillerZ.Length
                ' Math.Max keeps the length non-negative, so a number wider than its field is
                ' written unpadded instead of making Substring throw.
                TmpRow(1) = jks.Substring(0, Math.Max(J, 0)) + FillerZ
                J = 13 - FillerY.Length
                TmpRow(3) = jks.Substring(0, Math.Max(J, 0)) + FillerY
                J = 12 - FillerX.Length
                TmpRow(2) = jks.Substring(0, Math.Max(J, 0)) + FillerX
                m_DataSet4.Tables(0).Rows.Add(TmpRow)
                ' Totals restart at zero, and the current row is then added as the first member of
                ' the new group.
                QuantitySum = 0
                AmountSum = 0
                StN1 = DataGrid3.Item(I, 0)
                StN2 = DataGrid3.Item(I, 1)
                StN4 = DataGrid3.Item(I, 3)
            End If
            ' Column 6 sums into the amount and column 4 into the quantity. A cell emptied in the
            ' table adds nothing; a non-numeric one makes CDbl throw.
            If Trim(DataGrid3.Item(I, 6) & "") <> "" Then AmountSum += CDbl(Trim(DataGrid3.Item(I, 6)))
            If Trim(DataGrid3.Item(I, 4) & "") <> "" Then QuantitySum += CDbl(Trim(DataGrid3.Item(I, 4)))

        Next I
        ' Writes the last group, which the loop never closes; an empty view has none.
        If l_DataView22.Count > 0 Then
            TmpRow = m_DataSet4.Tables(0).NewRow
            TmpRow(0) = StN1
            TmpRow(4) = StN2
            TmpRow(5) = StN4
            FillerZ = FormatNumber(QuantitySum, 2, TriState.True, TriState.True, TriState.True)
            FillerY = FormatNumber(AmountSum, 2, TriState.True, TriState.True, TriState.True)
            ' The unit price is derived, not summed: amount over quantity, e.g. 15 / 5 gives 3.00.
            FillerX = FormatNumber(AmountSum / QuantitySum, 2, TriState.True, TriState.True, TriState.True)
            J = 10 - FillerZ.Length
            TmpRow(1) = jks.Substring(0, Math.Max(J, 0)) + FillerZ
            J = 13 - FillerY.Length
            TmpRow(3) = jks.Substring(0, Math.Max(J, 0)) + FillerY
            J = 12 - FillerX.Length
            TmpRow(2) = jks.Substring(0, Math.Max(J, 0)) + FillerX
            m_DataSet4.Tables(0).Rows.Add(TmpRow)
        End If
        Panel10.Location = New Point(0, 0)
        Panel10.Visible = True
        Me.Menu = MainMenu8
        ' Marks the built rows as unchanged before the summary grid is bound to them.
        m_DataSet4.AcceptChanges()
        m_dataview22 = New DataView(m_DataSet4.Tables(0))

        DataGrid4.Font = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
        DataGrid4.Visible = True
        DataGrid4.DataSource = Nothing
        DataGrid4.DataSource = m_dataview22
        DataGrid4.TableStyles.Clear()
        'Add a DataGridTableStyle for the table
        newStyle = New DataGridTableStyle
        ' The style takes effect only because its MappingName matches the table name "Time".
        newStyle.MappingName = m_DataSet4.Tables(0).TableName
        'Iterate through the columns in the DataSet and add a new
        'TextBox column
        For J = 0 To m_DataSet4.Tables(0).Columns.Count - 1

            col = New DataGridTextBoxColumn
            col.MappingName = m_DataSet4.Tables(0).Columns(J).ColumnName
            col.HeaderText = m_DataSet4.Tables(0).Columns(J).ColumnName
            col.NullText = String.Empty

            ' Name and barcode get 120, unit 40, amount 100, price 90, and quantity falls to the
            ' default 80.
            Select Case J
                Case 0, 5
                    col.Width = 120
                Case 4
                    col.Width = 40
                Case 3
                    col.Width = 100
                Case 2
                    col.Width = 90
                Case Else
                    col.Width = 80
            End Select

            newStyle.GridColumnStyles.Add(col)

        Next
        'Add the DataGridTableStyles to the table style collection
        DataGrid4.TableStyles.Add(newStyle)
        Eclo111 = m_DataSet4.Tables(0).Rows.Count
        ' The title shows the first of the summary rows, e.g. FillerS3 followed by ":1/3" for
        ' three groups.
        Text = (FillerS3 + (":1/" & m_dataview22.Count))
        DataGrid4.Focus()
        ShowDefaultCursor()
    End Sub

    Private Sub MenuItem69_Click(sender As Object, e As EventArgs) Handles MenuItem69.Click
        Panel10.Visible = False
        Me.Menu = MainMenu2
        ' One is added to LGrid1Up for display, so LGrid1Up 2 and Eclo11 20 give ":3/20".
        Text = (FillerS3 + (":" + (LGrid1Up + 1).ToString + "/" + Eclo11.ToString))
        DataGrid3.Focus()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        TextBox4.Text = ""
    End Sub

End Class
