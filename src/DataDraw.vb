' Renders a page of six "~"-delimited records into the shared bitmap Bmp2, and later pastes that
' bitmap onto a caller's Graphics at a stored position. The constructor does all the drawing. It
' picks one of seven row layouts from EClo5, splits each DisPlayNo entry into the shared StrD
' array, and paints fields, flag marks and icons loaded from RunDataDir into 39-pixel rows. Below
' the rows it adds a menu strip and optional search hints. setLocation only computes the paste
' position, and draw copies whatever Bmp2 holds when it is called, which is the image most
' recently rendered into it. Bmp2, DisPlayNo, EClo5, WideNO, SubWideNO and RunDataDir are read
' here but set elsewhere.
Imports System.Drawing

Public Class DataDraw
    ''' <summary>
    ''' Holds the raw index last passed to setLocation, not a pixel offset; nothing in this class
    ''' reads it back.
    ''' </summary>
    Public Position As Integer = 0 '位置
    ''' <summary>
    ''' Set at the end of the constructor to thisnumber, the DisPlayNo index of the first record on
    ''' the page.
    ''' </summary>
    Public number As Integer '坐标
    ''' <summary>
    ''' Replaced at the start of the constructor by a 9-point font, which measures and draws every
    ''' field, and disposed at the constructor's end.
    ''' </summary>
    Dim f As New Font("Impact", 14, FontStyle.Regular)
    ''' <summary>
    ''' Top-left corner where draw pastes Bmp2; it stays at (0, 0) until setLocation is called.
    ''' </summary>
    Private coords As New Point 'coords为坐标

    ''' <summary>
    ''' Turns a slot index into a paste position. For loc = 3 the page is pasted at (0, 3 ×
    ''' SubWideNO), directly below slots 0 to 2 when each page is SubWideNO pixels tall.
    ''' </summary>
    Public Sub setLocation(ByVal loc As Integer) '设置参数 
        Dim bb, dd As Object
        ' Int(loc / 1) is loc itself, so bb is the whole index and dd = loc − bb is always 0; X
        ' therefore always ends up 0 and only Y varies.
        bb = Int(loc / 1)
        dd = loc - bb * 1
        ' Y = loc × SubWideNO, the row offset; dd × WideNO stays 0, so every page lines up on the
        ' left edge.
        bb = bb * SubWideNO '行
        dd = dd * WideNO '列  
        coords = New Point(dd, bb)
        ' Position keeps the index, while coords keeps the pixel result derived from it.
        Position = loc
    End Sub

    ''' <summary>
    ''' Draws DisPlayNo(thisnumber) through DisPlayNo(thisnumber + 5) into Bmp2, one band per
    ''' record, then a closing line, a menu strip and hint text under the sixth band. DisPlayNo must
    ''' have indexes up to thisnumber + 5. Because rendering happens here and not in draw, creating
    ''' an instance overwrites Bmp2 even if draw is never called.
    ''' </summary>
    Public Sub New(ByVal thisnumber As Integer) '绘图
        ' 41 slots, 0 to 40. Fields 0 to 14 hold split record data; in layouts 6, 7/17 and 8 slots
        ' 15 onward hold wrapped text lines, and StrD grows when a long text needs more. StrD is
        ' shared by all six rows, so a slot a row does not refill still holds the value from an
        ' earlier row.
        Dim StrD(40) As String
        ' Every drawing call below targets Bmp2 through this Graphics; nothing here draws to the
        ' screen directly.
        Dim g As Graphics = Graphics.FromImage(Bmp2) '大图片
        '-----------------------------------------------------
        Dim bmppick As New Bitmap(16, 16) '图片声明
        ' The Selectedbmp image is loaded once and reused for every row whose "A" flag is set. If
        ' the file cannot be loaded, the Bitmap constructor throws before any row is drawn.
        bmppick = New Bitmap(IO.Path.Combine(RunDataDir, "Selectedbmp.bmp"))
        Dim picpick As New Bitmap(16, 16)
        '---------------------------------- 
        Dim bmpColor As New Bitmap(240, 32) '新
        Dim f18 As New Font("Impact", 12, FontStyle.Regular)
        Dim f13 As New Font("Impact", 9, FontStyle.Regular)
        ' The 14-point font made by the field initializer is released first, and the field then
        ' holds the 9-point font used by all layouts.
        f.Dispose()
        f = New Font("Impact", 9, FontStyle.Regular)
        ' Only the percentage labels on the layout 7/17 progress gauge use this 8-point font.
        Dim f9 As New Font("Impact", 8, FontStyle.Regular)

        Dim brs As New SolidBrush(Color.Black)
        Dim brp As New SolidBrush(Color.Pink)
        Dim SlbRed As New SolidBrush(Color.Purple)
        Dim brovision As New SolidBrush(Color.Blue)
        Dim pp As New Pen(Color.Black)
        Dim brb As New SolidBrush(Color.Blue)
        ' Red pen for the wedge marks drawn when a row's "S" flag is set, which happens only in
        ' layouts 2, 3 and 6.
        Dim ppSet As New Pen(Color.Red)

        brb = New SolidBrush(Color.Black)

        ' Whitens the WideNO × SubWideNO area so no text from the previous page shows through
        ' bands left empty this time.
        g.FillRectangle(New SolidBrush(Color.White), 0, 0, WideNO, SubWideNO) '刷新图片
        Dim Row As Short, RowMax As Short, n As Int32 '行数
        Dim LineNo As Short
        Dim NR, LineText As String
        ' NRLen sums pixel widths as whole numbers; LNI, LNJ and LNK are character indexes into
        ' the text being wrapped; WordTooWide becomes 1 when a word is too wide to wrap by words.
        Dim NRLen, LNI, LNJ, LNK, WordTooWide As Int32
        ' Each band is RowMax = 39 pixels tall, so band r spans y = 39r to 39r + 38, and text sits
        ' at offsets 0, 13 and 26 inside it; six bands end at y = 234.
        Row = 0 : RowMax = 39
        ' EClo5 selects the layout; any value other than 1, 2, 3, 6, 7, 8 or 17 falls to the last
        ' branch.
        If EClo5 = 1 Then '顺序排列
            ' Layout 1. Six consecutive entries, with Row counting bands from 0 independently of
            ' LineNo.
            For LineNo = thisnumber To thisnumber + 5
                ' The separator along the top of the band is drawn even for an empty entry, so
                ' empty entries keep their band and later records keep their positions.
                g.DrawLine(pp, 0, RowMax * Row, WideNO, RowMax * Row) '行
                If DisPlayNo(LineNo) <> "" Then
                    Dim sa As String, i As Int32, j As Int32
                    sa = DisPlayNo(LineNo) : j = 0 : n = 0
                    ' Only text followed by a "~" is stored. "B~Name~" sets StrD(0) = "B" and
                    ' StrD(1) = "Name", but "B~Name" stores only "B", so every field, including
                    ' the last, must end with the delimiter. Two adjacent delimiters give an empty
                    ' field. More than 41 fields run past StrD unless an earlier row in layout 6,
                    ' 7/17 or 8 enlarged it.
                    Do
                        i = sa.IndexOf("~", j)    '查找分隔符 
                        If i >= 0 Then
                            If i = j Then
                                StrD(n) = ""
                            Else
                                StrD(n) = sa.Substring(j, i - j) '取得分隔符中的String 
                            End If     '将提取的String存入StrD数组 
                            n += 1
                            j = i + 1 '变更起始字符位置 
                        End If
                    Loop Until i < 0

                    ' Width of field 1 in the current font; it sizes the pink "G" ellipse below.
                    Dim szs As SizeF = g.MeasureString(StrD(1), f)
                    '加载一个图片
                    If StrD(0) = "B" Then
                        ' Field 0 = "B" shades the band. Starting at y + 1 with height 38 leaves
                        ' the separator line visible and stops just above the next band's
                        ' separator.
                        brb = New SolidBrush(Color.SkyBlue)
                        g.FillRectangle(brb, 0, RowMax * Row + 1, 480, RowMax - 1)
                    End If
                    brb = New SolidBrush(Color.LightGreen)
                    ' Field 10 = "G" paints a 10-pixel-high pink ellipse as wide as field 1 behind
                    ' the top text line. It is painted before the text, so the text stays on top.
                    If StrD(10) = "G" Then '新图片标记
                        brb = New SolidBrush(Color.Pink)
                        g.FillEllipse(brb, 0, RowMax * Row + 1, CInt(szs.Width), 10) '图片
                    End If
                    ' Field 11 = "A" puts the Selectedbmp image at x = 10 in the left half and x =
                    ' 234 in the right half; the halves start at x = 0 and x = 224.
                    If StrD(11) = "A" Then '新图片标记
                        g.DrawImage(bmppick, 10, RowMax * Row + 3) '图片
                        g.DrawImage(bmppick, 10 + 224, RowMax * Row + 3) '图片
                    End If
                    brb = New SolidBrush(Color.DarkBlue)
                    ' Field 1 is shortened to stay left of field 2 at x = 120. Per-character
                    ' widths are summed, and the character that brings the sum to 115 or more is
                    ' replaced by ".." and ends the loop. With 8-pixel characters, 14 fit (112),
                    ' the 15th gives 120, and 14 characters plus ".." are drawn.
                    NR = "" : NRLen = 0
                    For n = 0 To StrD(1).Length - 1
                        Dim PieceSize As SizeF = g.MeasureString(StrD(1).Substring(n, 1), f)
                        ' NRLen is an Int32, so each Single width is rounded as it is added. Each
                        ' single-character measurement also carries the padding MeasureString
                        ' adds, so the sum is wider than the whole string and the cut comes
                        ' earlier than pixel counts suggest.
                        NRLen = NRLen + PieceSize.Width
                        If NRLen >= 115 Then
                            NR = NR & ".." : Exit For
                        Else
                            NR = NR & StrD(1).Substring(n, 1)
                        End If
                    Next 
                    g.DrawString(NR, f, brb, 0, RowMax * Row + 0) '文字 
                    brb = New SolidBrush(Color.Red)
                    ' Field 2 starts at x = 120, just past the room field 1 is cut to.
                    g.DrawString(StrD(2), f, brb, 120, RowMax * Row + 0) '文字 

                    ' Field 3 fills the top line of the right half from x = 224 and is cut at 220
                    ' pixels by the same summing method.
                    NR = "" : NRLen = 0
                    For n = 0 To StrD(3).Length - 1
                        Dim PieceSize As SizeF = g.MeasureString(StrD(3).Substring(n, 1), f)
                        NRLen = NRLen + PieceSize.Width
                        If NRLen >= 220 Then
                            NR = NR & ".." : Exit For
                        Else
                            NR = NR & StrD(3).Substring(n, 1)
                        End If
                    Next
                    brb = New SolidBrush(Color.DarkGreen)
                    g.DrawString(NR, f, brb, 224, RowMax * Row + 0) '文字 

                    brb = New SolidBrush(Color.DarkRed)
                    ' Field 7 goes on the second line of the right half, under field 3.
                    g.DrawString(StrD(7), f, brb, 224, RowMax * Row + 13) '文字 
                    ' The contracts icon is loaded, drawn at x = 96 and disposed again for every
                    ' non-empty row, so no file handle is held between rows.
                    picpick = New Bitmap(IO.Path.Combine(RunDataDir, "contracts.bmp"))
                    g.DrawImage(picpick, 96, RowMax * Row + 10) '图片
                    picpick.Dispose()

                    brb = New SolidBrush(Color.Orange)
                    g.DrawString(StrD(4), f, brb, 0, RowMax * Row + 13) '文字

                    ' Field 6 starts at x = 120 on the second line and is cut at 120 pixels.
                    NR = "" : NRLen = 0
                    For n = 0 To StrD(6).Length - 1
                        Dim PieceSize As SizeF = g.MeasureString(StrD(6).Substring(n, 1), f)
                        NRLen = NRLen + PieceSize.Width
                        If NRLen >= 120 Then
                            NR = NR & ".." : Exit For
                        Else
                            NR = NR & StrD(6).Substring(n, 1)
                        End If
                    Next
                    brb = New SolidBrush(Color.Black)
                    g.DrawString(NR, f, brb, 120, RowMax * Row + 13) '文字
                    brb = New SolidBrush(Color.Red)
                    ' Third line: field 5 on the left, field 8 on the right.
                    g.DrawString(StrD(5), f, brb, 0, RowMax * Row + 26) '文字 
                    brb = New SolidBrush(Color.DarkGreen)
                    g.DrawString(StrD(8), f, brb, 224, RowMax * Row + 26) '文字 
                End If
                ' Row advances for empty and non-empty entries alike.
                Row += 1
            Next
        ElseIf EClo5 = 2 Then 'Notes排版
            ' Layout 2 uses the same fields and places as layout 1 with three differences. Field 9
            ' = "S" adds red wedges, field 4 is drawn in DarkOrange, and the "A" images are drawn
            ' before the "G" ellipse, so the ellipse paints over the left image where they
            ' overlap.
            For LineNo = thisnumber To thisnumber + 5
                g.DrawLine(pp, 0, RowMax * Row, WideNO, RowMax * Row) '行
                If DisPlayNo(LineNo) <> "" Then
                    Dim sa As String, i As Int32, j As Int32
                    sa = DisPlayNo(LineNo) : j = 0 : n = 0
                    Do
                        i = sa.IndexOf("~", j)    '查找分隔符 
                        If i >= 0 Then
                            If i = j Then
                                StrD(n) = ""
                            Else
                                StrD(n) = sa.Substring(j, i - j) '取得分隔符中的String 
                            End If     '将提取的String存入StrD数组 
                            n += 1
                            j = i + 1 '变更起始字符位置 
                        End If
                    Loop Until i < 0
                    Dim szs As SizeF = g.MeasureString(StrD(1), f)
                    '加载一个图片
                    If StrD(0) = "B" Then
                        brb = New SolidBrush(Color.SkyBlue)
                        g.FillRectangle(brb, 0, RowMax * Row + 1, 480, RowMax - 1)
                    End If
                    brb = New SolidBrush(Color.LightGreen)
                    ' Each wedge is 17 vertical lines. j runs from 2 to 18 while i steps one pixel
                    ' right, and each line from y + j to y + 39 − j shrinks from 35 pixels to 3,
                    ' giving a right-pointing wedge 17 pixels wide. The loop stops when j reaches
                    ' 19, because 19 × 2 + 1 is not below 39.
                    If StrD(9) = "S" Then
                        i = 0 : j = 2
                        Do
                            g.DrawLine(ppSet, i, RowMax * Row + j, i, RowMax * Row + (RowMax - j))
                            i += 1 : j += 1
                        Loop While j * 2 + 1 < RowMax
                        ' The same wedge at the start of the right half, then a third at x = 336.
                        i = 224 : j = 2
                        Do
                            g.DrawLine(ppSet, i, RowMax * Row + j, i, RowMax * Row + (RowMax - j))
                            i += 1 : j += 1
                        Loop While j * 2 + 1 < RowMax
                        i = 336 : j = 2
                        Do
                            g.DrawLine(ppSet, i, RowMax * Row + j, i, RowMax * Row + (RowMax - j))
                            i += 1 : j += 1
                        Loop While j * 2 + 1 < RowMax
                    End If
                    ' Images first, then the pink ellipse over them; layout 1 uses the opposite
                    ' order.
                    If StrD(11) = "A" Then '新图片标记
                        g.DrawImage(bmppick, 10, RowMax * Row + 3) '图片
                        g.DrawImage(bmppick, 10 + 224, RowMax * Row + 3) '图片
                    End If
                    If StrD(10) = "G" Then '新图片标记
                        brb = New SolidBrush(Color.Pink)
                        g.FillEllipse(brb, 0, RowMax * Row + 1, CInt(szs.Width), 10) '图片
                    End If
                    brb = New SolidBrush(Color.DarkBlue)
                    NR = "" : NRLen = 0
                    For n = 0 To StrD(1).Length - 1
                        Dim PieceSize As SizeF = g.MeasureString(StrD(1).Substring(n, 1), f)
                        NRLen = NRLen + PieceSize.Width
                        If NRLen >= 115 Then
                            NR = NR & ".." : Exit For
                        Else
                            NR = NR & StrD(1).Substring(n, 1)
                        End If
                    Next 
                    g.DrawString(NR, f, brb, 0, RowMax * Row + 0) '文字 
                    brb = New SolidBrush(Color.Red)
                    g.DrawString(StrD(2), f, brb, 120, RowMax * Row + 0) '文字 

                    NR = "" : NRLen = 0
                    For n = 0 To StrD(3).Length - 1
                        Dim PieceSize As SizeF = g.MeasureString(StrD(3).Substring(n, 1), f)
                        NRLen = NRLen + PieceSize.Width
                        If NRLen >= 220 Then
                            NR = NR & ".." : Exit For
                        Else
                            NR = NR & StrD(3).Substring(n, 1)
                        End If
                    Next
                    brb = New SolidBrush(Color.DarkGreen)
                    g.DrawString(NR, f, brb, 224, RowMax * Row + 0) '文字 

                    brb = New SolidBrush(Color.DarkRed)
                    g.DrawString(StrD(7), f, brb, 224, RowMax * Row + 13) '文字 
                    picpick = New Bitmap(IO.Path.Combine(RunDataDir, "contracts.bmp"))
                    g.DrawImage(picpick, 96, RowMax * Row + 10) '图片
                    picpick.Dispose()
                    ' Field 4 here is drawn in DarkOrange, where layout 1 uses Orange.
                    brb = New SolidBrush(Color.DarkOrange)
                    g.DrawString(StrD(4), f, brb, 0, RowMax * Row + 13) '文字

                    NR = "" : NRLen = 0
                    For n = 0 To StrD(6).Length - 1
                        Dim PieceSize As SizeF = g.MeasureString(StrD(6).Substring(n, 1), f)
                        NRLen = NRLen + PieceSize.Width
                        If NRLen >= 120 Then
                            NR = NR & ".." : Exit For
                        Else
                            NR = NR & StrD(6).Substring(n, 1)
                        End If
                    Next
                    brb = New SolidBrush(Color.Black)
                    g.DrawString(NR, f, brb, 120, RowMax * Row + 13) '文字
                    brb = New SolidBrush(Color.Red)
                    g.DrawString(StrD(5), f, brb, 0, RowMax * Row + 26) '文字 
                    brb = New SolidBrush(Color.DarkGreen)
                    g.DrawString(StrD(8), f, brb, 224, RowMax * Row + 26) '文字 
                End If
                Row += 1
            Next
        ElseIf EClo5 = 3 Then 'Product商品单一排列
            ' Layout 3 moves the flags to field 7 = "S", field 8 = "G" and field 9 = "A". Field 1
            ' gets more room, and fields 3 and 4 are right-aligned on the second line.
            For LineNo = thisnumber To thisnumber + 5
                g.DrawLine(pp, 0, RowMax * Row, WideNO, RowMax * Row) '行
                If DisPlayNo(LineNo) <> "" Then
                    Dim sa As String, i As Int32, j As Int32
                    sa = DisPlayNo(LineNo) : j = 0 : n = 0            'Pick One line List function:
                    Do
                        i = sa.IndexOf("~", j)    '查找分隔符 
                        If i >= 0 Then
                            If i = j Then
                                StrD(n) = ""
                            Else
                                StrD(n) = sa.Substring(j, i - j) '取得分隔符中的String 
                            End If     '将提取的String存入StrD数组 
                            n += 1
                            j = i + 1 '变更起始字符位置 
                        End If
                    Loop Until i < 0
                    Dim szs As SizeF = g.MeasureString(StrD(1), f)
                    '加载一个图片
                    If StrD(0) = "B" Then
                        brb = New SolidBrush(Color.SkyBlue)
                        g.FillRectangle(brb, 0, RowMax * Row + 1, 480, RowMax - 1)
                    End If
                    ' The same three 17-pixel wedges as layout 2, triggered by field 7 instead of
                    ' field 9.
                    If StrD(7) = "S" Then
                        i = 0 : j = 2
                        Do
                            g.DrawLine(ppSet, i, RowMax * Row + j, i, RowMax * Row + (RowMax - j))
                            i += 1 : j += 1
                        Loop While j * 2 + 1 < RowMax
                        i = 224 : j = 2
                        Do
                            g.DrawLine(ppSet, i, RowMax * Row + j, i, RowMax * Row + (RowMax - j))
                            i += 1 : j += 1
                        Loop While j * 2 + 1 < RowMax
                        i = 336 : j = 2
                        Do
                            g.DrawLine(ppSet, i, RowMax * Row + j, i, RowMax * Row + (RowMax - j))
                            i += 1 : j += 1
                        Loop While j * 2 + 1 < RowMax
                    End If
                    ' The second Selectedbmp image sits at x = 224 here, not at 234 as in the
                    ' other layouts.
                    If StrD(9) = "A" Then '新图片标记
                        g.DrawImage(bmppick, 10, RowMax * Row + 3) '图片
                        g.DrawImage(bmppick, 224, RowMax * Row + 3) '图片
                    End If
                    brb = New SolidBrush(Color.LightGreen)
                    If StrD(8) = "G" Then
                        brb = New SolidBrush(Color.Pink)
                        g.FillEllipse(brb, 0, RowMax * Row + 1, CInt(szs.Width), 10) '图片
                    End If

                    brb = New SolidBrush(Color.DarkBlue)
                    NR = "" : NRLen = 0
                    For n = 0 To StrD(1).Length - 1
                        Dim PieceSize As SizeF = g.MeasureString(StrD(1).Substring(n, 1), f)
                        NRLen = NRLen + PieceSize.Width
                        ' Field 1 may use up to 135 pixels, since field 5 on the same line starts
                        ' at x = 140.
                        If NRLen >= 135 Then
                            NR = NR & ".." : Exit For
                        Else
                            NR = NR & StrD(1).Substring(n, 1)
                        End If
                    Next 
                    g.DrawString(NR, f, brb, 0, RowMax * Row + 0) '文字 
                    brb = New SolidBrush(Color.DarkRed)
                    ' The productbmp icon at (50, y + 12) is drawn before field 2, so field 2's
                    ' text paints over it where they meet.
                    picpick = New Bitmap(IO.Path.Combine(RunDataDir, "productbmp.bmp"))
                    g.DrawImage(picpick, 50, RowMax * Row + 12) '图片
                    picpick.Dispose()
                    g.DrawString(StrD(2), f, brb, 0, RowMax * Row + 13) '文字

                    brb = New SolidBrush(Color.DarkGreen)
                    g.DrawString(StrD(5), f, brb, 140, RowMax * Row + 0) '文字  
                    brb = New SolidBrush(Color.Orange)
                    ' Right alignment: subtracting the measured width from 130 makes field 3 end
                    ' at x = 130, so a 40-pixel string starts at 90.
                    Dim ddd As SizeF = g.MeasureString(StrD(3), f)
                    g.DrawString(StrD(3), f, brb, 130 - ddd.Width, RowMax * Row + 13) '文字 
                    brb = New SolidBrush(Color.Black)
                    ' Field 4 is aligned the same way to end at x = 210.
                    ddd = g.MeasureString(StrD(4), f)
                    g.DrawString(StrD(4), f, brb, 210 - ddd.Width, RowMax * Row + 13) '文字 

                    brb = New SolidBrush(Color.Red)
                    ' Field 6 alone fills the third line.
                    g.DrawString(StrD(6), f, brb, 0, RowMax * Row + 26) '文字
                End If
                Row += 1
            Next
        ElseIf EClo5 = 6 Then  'Phrase short list
            ' Layout 6 wraps field 1 into up to six lines in slots 15 to 20, filling the left half
            ' and then the right half. Field 2 = "A" and field 3 = "S" are the only flags, and
            ' this layout has no "G" highlight.
            For LineNo = thisnumber To thisnumber + 5
                g.DrawLine(pp, 0, RowMax * Row, WideNO, RowMax * Row) '行
                If DisPlayNo(LineNo) <> "" Then
                    Dim sa As String, i As Int32, j As Int32
                    sa = DisPlayNo(LineNo) : j = 0 : n = 0            'Pick One line List function:
                    Do
                        i = sa.IndexOf("~", j)    '查找分隔符 
                        If i >= 0 Then
                            If i = j Then
                                StrD(n) = ""
                            Else
                                StrD(n) = sa.Substring(j, i - j) '取得分隔符中的String 
                            End If     '将提取的String存入StrD数组 
                            n += 1
                            j = i + 1 '变更起始字符位置 
                        End If
                    Loop Until i < 0
                    Dim szs As SizeF = g.MeasureString(StrD(1), f)
                    '加载一个图片
                    If StrD(0) = "B" Then
                        brb = New SolidBrush(Color.SkyBlue)
                        g.FillRectangle(brb, 0, RowMax * Row + 1, 480, RowMax - 1)
                    End If
                    ' Wedges here are triggered by field 3.
                    If StrD(3) = "S" Then
                        i = 0 : j = 2
                        Do
                            g.DrawLine(ppSet, i, RowMax * Row + j, i, RowMax * Row + (RowMax - j))
                            i += 1 : j += 1
                        Loop While j * 2 + 1 < RowMax
                        i = 224 : j = 2
                        Do
                            g.DrawLine(ppSet, i, RowMax * Row + j, i, RowMax * Row + (RowMax - j))
                            i += 1 : j += 1
                        Loop While j * 2 + 1 < RowMax
                        i = 336 : j = 2
                        Do
                            g.DrawLine(ppSet, i, RowMax * Row + j, i, RowMax * Row + (RowMax - j))
                            i += 1 : j += 1
                        Loop While j * 2 + 1 < RowMax
                    End If
                    brb = New SolidBrush(Color.LightGreen)
                    ' The second image is placed at x = 234, as in layouts 1 and 2.
                    If StrD(2) = "A" Then '新图片标记
                        g.DrawImage(bmppick, 10, RowMax * Row + 3) '图片
                        g.DrawImage(bmppick, 234, RowMax * Row + 3) '图片
                    End If
                    ' The phrasebmp icon sits at x = 198, near the right edge of the left half.
                    picpick = New Bitmap(IO.Path.Combine(RunDataDir, "phrasebmp.bmp"))
                    g.DrawImage(picpick, 198, RowMax * Row + 12) '图片
                    picpick.Dispose()

                    brb = New SolidBrush(Color.DarkBlue)
                    NR = "" : LineText = ""
                    NRLen = 0 : LNI = 0 : LNJ = 0
                    ' Only CR-LF pairs become spaces, so the text wraps as one paragraph. A lone
                    ' line feed stays inside its word, and the trims drop surrounding spaces.
                    sa = Trim(StrD(1)) : sa = sa.Replace(vbCrLf, " ") : sa = Trim(sa)
                    ' Clears the wrapped-line slots left over from the previous row. Each wrapped
                    ' line holds at least one character, so StrD grows to slot 15 + the text's
                    ' length for a text that wraps past slot 40.
                    For j = 15 To 30
                        StrD(j) = ""
                    Next
                    ReDim Preserve StrD(Math.Max(40, 15 + sa.Length))
                    LNI = 0 : LineText = "" : WordTooWide = 0
                    ' First pass: if any word followed by a space is wider than 180 px,
                    ' WordTooWide = 1 and the text is wrapped by character instead of by word. The
                    ' final word, which has no space after it, is not checked.
                    Do
                        LNJ = sa.IndexOf(" ", LNI)    '查找分隔符 
                        If LNJ >= 0 Then
                            If LNJ > LNI Then
                                NR = sa.Substring(LNI, LNJ - LNI)
                                Dim PieceSize As SizeF = g.MeasureString(NR, f) 'Measure a string  
                                If PieceSize.Width > 180 Then
                                    WordTooWide = 1 : Exit Do
                                End If
                            End If
                            LNI = LNJ + 1
                        End If
                    Loop Until LNJ < 0
                    ' Word wrap needs a space after the first character and no checked word wider
                    ' than 180 pixels. A single word, or text containing an over-wide word, goes
                    ' to the character wrap below.
                    If (sa.IndexOf(" ") > 0 And WordTooWide = 0) Then
                        LNI = 0 : LineText = "" : j = 15
                        ' Greedy word wrap into lines of at most 210 px. Each line starts as
                        ' LineText & " " & word, so the first line keeps a leading space. Runs of
                        ' spaces are skipped because LNJ > LNI fails.
                        Do
                            LNJ = sa.IndexOf(" ", LNI)    '查找分隔符 
                            If LNJ >= 0 Then
                                If LNJ > LNI Then
                                    ' A word that would push the line past 210 pixels closes the
                                    ' current line into StrD(j) and starts the next. For example,
                                    ' with " ab cd" built and " ab cd ef" measuring 230, StrD(15)
                                    ' becomes " ab cd" and LineText restarts as "ef".
                                    NR = LineText & " " & sa.Substring(LNI, LNJ - LNI)
                                    Dim PieceSize As SizeF = g.MeasureString(NR, f)
                                    If PieceSize.Width > 210 Then '如果加一个空格符后太长 
                                        StrD(j) = LineText : j = j + 1
                                        LineText = sa.Substring(LNI, LNJ - LNI)
                                    Else
                                        LineText = NR
                                    End If
                                End If
                                LNI = LNJ + 1
                            End If
                        Loop Until LNJ < 0
                        ' After the loop LNI points just past the last space, so the substring
                        ' from LNI to the end is the final word.
                        LNK = sa.Length
                        NR = LineText & " " & sa.Substring(LNI, LNK - LNI)
                        Dim TailSize As SizeF = g.MeasureString(NR, f)
                        ' A final word that does not fit gets a line of its own, even when that
                        ' word alone is wider than 210 pixels.
                        If TailSize.Width > 210 Then '如果加一个空格符后太长 
                            StrD(j) = LineText : j = j + 1
                            StrD(j) = sa.Substring(LNI, LNK - LNI) : j = j + 1
                        Else
                            StrD(j) = NR : j = j + 1
                        End If
                    Else
                        ' Character wrap: widths are summed per character, and a line closes on
                        ' the character that brings the sum to 210 or more, with that character
                        ' included. The sum then restarts at 0.
                        NRLen = 0 : j = 15
                        LNK = 0
                        For LNI = 0 To sa.Length - 1
                            Dim PieceSize As SizeF = g.MeasureString(sa.Substring(LNI, 1), f)
                            NRLen = NRLen + PieceSize.Width
                            If NRLen >= 210 Then
                                StrD(j) = Trim(sa.Substring(LNK, LNI + 1 - LNK))
                                LNK = LNI + 1 : j = j + 1 : NRLen = 0
                            End If
                        Next
                        ' LNI equals sa.Length after the For loop and LNK never exceeds it, so the
                        ' text after the last closed line becomes one more line. That line is
                        ' empty when the text ended exactly at a break, and an empty text yields
                        ' StrD(15) = "".
                        If LNI > LNK - 1 Then
                            StrD(j) = Trim(sa.Substring(LNK, LNI - LNK))
                            LNK = LNI + 1 : j = j + 1
                        End If
                    End If

                    brb = New SolidBrush(Color.DarkBlue)
                    ' Each slot has a fixed place: 15, 16 and 17 go down the left half at offsets
                    ' 0, 13 and 26, then 18, 19 and 20 down the right half. The statements are
                    ' simply not in slot order.
                    g.DrawString(StrD(15), f, brb, 0, RowMax * Row + 0) '文字 
                    g.DrawString(StrD(17), f, brb, 0, RowMax * Row + 26) '文字 
                    g.DrawString(StrD(19), f, brb, 224, RowMax * Row + 13) '文字
                    g.DrawString(StrD(16), f, brb, 0, RowMax * Row + 13) '文字 
                    g.DrawString(StrD(18), f, brb, 224, RowMax * Row + 0) '文字
  
                    ' A non-empty StrD(21) means the text needed more than six lines, so the sixth
                    ' line is marked as continued. Slot 21 is cleared for each row, so this test
                    ' sees only the current row's text.
                    If StrD(21) <> "" Then
                        Dim ddd As SizeF = g.MeasureString(StrD(20), f)
                        sa = StrD(20)
                        ' A sixth line wider than 210 pixels is cut before the character where the
                        ' per-character sum reaches 200, and "..." is added; a narrower line gets
                        ' "...." appended. If the sum never reaches 200, the For loop leaves the
                        ' line unchanged.
                        If ddd.Width > 210 Then
                            NRLen = 0
                            For LNI = 0 To sa.Length - 1
                                ddd = g.MeasureString(sa.Substring(LNI, 1), f)
                                NRLen = NRLen + ddd.Width
                                If NRLen >= 200 Then
                                    StrD(20) = Trim(sa.Substring(0, LNI)) & "..." : Exit For
                                End If
                            Next
                        Else
                            StrD(20) = StrD(20) & "...."
                        End If
                    End If
                    g.DrawString(StrD(20), f, brb, 224, RowMax * Row + 26) '文字 
                End If
                Row += 1
            Next
        ElseIf EClo5 = 7 Or EClo5 = 17 Then  'Task manage's Notes short view
            ' Layouts 7 and 17 show field 1 as a date and time, use field 4 to pick a status icon
            ' or progress gauge at x = 195, and wrap field 5 into four lines. The flags are field
            ' 6 = "G" and field 7 = "A".
            For LineNo = thisnumber To thisnumber + 5
                g.DrawLine(pp, 0, RowMax * Row, WideNO, RowMax * Row) '行
                If DisPlayNo(LineNo) <> "" Then
                    Dim sa As String, i As Int32, j As Int32
                    sa = DisPlayNo(LineNo) : j = 0 : n = 0
                    Do
                        i = sa.IndexOf("~", j)    '查找分隔符 
                        If i >= 0 Then
                            If i = j Then
                                StrD(n) = ""
                            Else
                                ' Unlike layouts 1, 2, 3, 6 and the last one, this layout trims
                                ' spaces from each field as it is stored.
                                StrD(n) = Trim(sa.Substring(j, i - j)) '取得分隔符中的String 
                            End If     '将提取的String存入StrD数组 
                            n += 1
                            j = i + 1 '变更起始字符位置 
                        End If
                    Loop Until i < 0
                    Dim szs As SizeF = g.MeasureString(StrD(1), f)
                    '加载一个图片
                    If StrD(0) = "B" Then
                        brb = New SolidBrush(Color.SkyBlue)
                        g.FillRectangle(brb, 0, RowMax * Row + 1, 480, RowMax - 1)
                    End If
                    brb = New SolidBrush(Color.LightGreen)
                    If StrD(7) = "A" Then '新图片标记
                        g.DrawImage(bmppick, 10, RowMax * Row + 3) '图片
                        g.DrawImage(bmppick, 10 + 224, RowMax * Row + 3) '图片
                    End If
                    ' Field 1 must start with at least 12 digits: year (4), month (2), day (2),
                    ' hour (2) and minute (2). Shorter text makes Substring throw, and a
                    ' non-numeric month or day makes the Integer conversion throw.
                    sa = Trim(StrD(1).Substring(0, 8))                 '20080814093523 '2000/01/11/04   会议监控告警  2000062809340921
                    ' Converting month and day to Integer drops their leading zeros, so "07"
                    ' prints as 7. The year, hour and minute are copied as text, so the result
                    ' reads yyyy/M/d HH:mm.
                    sa = sa.Substring(0, 4) & "/" & CType(sa.Substring(4, 2), Integer) & "/" & CType(sa.Substring(6, 2), Integer)
                    sa = sa & " " & Trim(StrD(1).Substring(8, 2)) & ":" & Trim(StrD(1).Substring(10, 2))
                    ' szs is measured again from the formatted stamp, so the "G" ellipse spans the
                    ' text actually drawn rather than the raw digits.
                    szs = g.MeasureString(sa, f)
                    If StrD(6) = "G" Then '新图片标记
                        brb = New SolidBrush(Color.Pink)
                        g.FillEllipse(brb, 0, RowMax * Row + 0, CInt(szs.Width), 11) '图片
                    End If
                    ' The status mark always goes at x = 195, 29 pixels left of the right half.
                    ' Values 0, 1 and 6 to 9 load an icon file, 2 to 5 draw a gauge, and any other
                    ' value draws nothing.
                    Select Case StrD(4)
                        Case "0" '提早完成
                            picpick = New Bitmap(IO.Path.Combine(RunDataDir, "completed.bmp"))
                            g.DrawImage(picpick, 224 - 29, RowMax * Row + 3) '图片
                            picpick.Dispose()
                        Case "1" '0%
                            picpick = New Bitmap(IO.Path.Combine(RunDataDir, "nostart.bmp"))
                            g.DrawImage(picpick, 224 - 29, RowMax * Row + 3) '图片 
                            picpick.Dispose()
                        Case "2" '25%
                            ' Gauge: a gray 18 × 21 box from y + 2 to y + 23, with an orange bar
                            ' whose bottom stays at y + 22 while its height grows. The heights are
                            ' 5, 10, 15 and 18 for values 2, 3, 4 and 5, starting at offsets 17,
                            ' 12, 7 and 4.
                            brb = New SolidBrush(Color.LightGray)
                            g.FillRectangle(brb, 224 - 29, RowMax * Row + 2, 18, 21) '           背景
                            brb = New SolidBrush(Color.Orange)
                            g.FillRectangle(brb, 224 - 28, RowMax * Row + 2 + 15, 16, 5) '         背景
                            brb = New SolidBrush(Color.DarkRed)
                            ' The label is drawn last, over the bar, in the 8-point font.
                            g.DrawString("25%", f9, brb, 224 - 27, RowMax * Row + 2 + 5) '文字  
                        Case "3" '50%
                            brb = New SolidBrush(Color.LightGray)
                            g.FillRectangle(brb, 224 - 29, RowMax * Row + 2, 18, 21) '           背景
                            brb = New SolidBrush(Color.Orange)
                            g.FillRectangle(brb, 224 - 28, RowMax * Row + 2 + 10, 16, 10) '         背景
                            brb = New SolidBrush(Color.DarkRed)
                            g.DrawString("50%", f9, brb, 224 - 27, RowMax * Row + 2 + 5) '文字  
                        Case "4" '75%
                            brb = New SolidBrush(Color.LightGray)
                            g.FillRectangle(brb, 224 - 29, RowMax * Row + 2, 18, 21) '           背景
                            brb = New SolidBrush(Color.Orange)
                            g.FillRectangle(brb, 224 - 28, RowMax * Row + 2 + 5, 16, 15) '         背景
                            brb = New SolidBrush(Color.DarkRed)
                            g.DrawString("75%", f9, brb, 224 - 27, RowMax * Row + 2 + 5) '文字  
                        Case "5" '90%
                            brb = New SolidBrush(Color.LightGray)
                            g.FillRectangle(brb, 224 - 29, RowMax * Row + 2, 18, 21) '           背景
                            brb = New SolidBrush(Color.Orange)
                            g.FillRectangle(brb, 224 - 28, RowMax * Row + 2 + 2, 16, 18) '         背景
                            brb = New SolidBrush(Color.DarkRed)
                            g.DrawString("90%", f9, brb, 224 - 27, RowMax * Row + 2 + 5) '文字 
                        Case "6" '已保存
                            picpick = New Bitmap(IO.Path.Combine(RunDataDir, "waiting.bmp"))
                            g.DrawImage(picpick, 224 - 29, RowMax * Row + 3) '图片 
                            picpick.Dispose()
                        Case "7" 'planning
                            picpick = New Bitmap(IO.Path.Combine(RunDataDir, "planning.bmp"))
                            g.DrawImage(picpick, 224 - 29, RowMax * Row + 3) '图片 
                            picpick.Dispose()
                        Case "8" 'consulting
                            picpick = New Bitmap(IO.Path.Combine(RunDataDir, "consulting.bmp"))
                            g.DrawImage(picpick, 224 - 29, RowMax * Row + 3) '图片
                            picpick.Dispose()
                        Case "9" 'delay
                            picpick = New Bitmap(IO.Path.Combine(RunDataDir, "delay.bmp"))
                            g.DrawImage(picpick, 224 - 29, RowMax * Row + 3) '图片 
                            picpick.Dispose()
                    End Select
                    brb = New SolidBrush(Color.DarkBlue)
                    ' The stamp goes at x = 0 with field 3 beside it at x = 97, and field 2 on the
                    ' second line.
                    g.DrawString(sa, f, brb, 0, RowMax * Row + 0) '文字 
                    brb = New SolidBrush(Color.DarkRed)
                    g.DrawString(StrD(3), f, brb, 97, RowMax * Row + 0) '文字  
                    brb = New SolidBrush(Color.Green)
                    g.DrawString(StrD(2), f, brb, 0, RowMax * Row + 13) '文字 
                    brb = New SolidBrush(Color.DarkBlue)
                    ' Field 5 is wrapped by the same two-pass method as the layout 6 text, into
                    ' slots from 15 on.
                    sa = Trim(StrD(5)) : sa = sa.Replace(vbCrLf, " ") : sa = Trim(sa)
                    For j = 15 To 30
                        StrD(j) = ""
                    Next
                    ReDim Preserve StrD(Math.Max(40, 15 + sa.Length))
                    LNI = 0 : LineText = "" : WordTooWide = 0
                    Do
                        LNJ = sa.IndexOf(" ", LNI)    '查找分隔符 
                        If LNJ >= 0 Then
                            If LNJ > LNI Then
                                NR = sa.Substring(LNI, LNJ - LNI)
                                Dim PieceSize As SizeF = g.MeasureString(NR, f) 'Measure a string  
                                If PieceSize.Width > 180 Then
                                    WordTooWide = 1 : Exit Do
                                End If
                            End If
                            LNI = LNJ + 1
                        End If
                    Loop Until LNJ < 0
                    ' Same test as layout 6: a space after the first character and no word wider
                    ' than 180 pixels select word wrap.
                    If (sa.IndexOf(" ") > 0 And WordTooWide = 0) Then
                        LNI = 0 : LineText = "" : j = 15
                        Do
                            LNJ = sa.IndexOf(" ", LNI)    '查找分隔符 
                            If LNJ >= 0 Then
                                If LNJ > LNI Then
                                    NR = LineText & " " & sa.Substring(LNI, LNJ - LNI)
                                    Dim PieceSize As SizeF = g.MeasureString(NR, f)
                                    If PieceSize.Width > 210 Then '如果加一个空格符后太长 
                                        StrD(j) = LineText : j = j + 1
                                        LineText = sa.Substring(LNI, LNJ - LNI)
                                    Else
                                        LineText = NR
                                    End If
                                End If
                                LNI = LNJ + 1
                            End If
                        Loop Until LNJ < 0
                        LNK = sa.Length
                        NR = LineText & " " & sa.Substring(LNI, LNK - LNI)
                        Dim TailSize As SizeF = g.MeasureString(NR, f)
                        If TailSize.Width > 210 Then '如果加一个空格符后太长 
                            StrD(j) = LineText : j = j + 1
                            StrD(j) = sa.Substring(LNI, LNK - LNI) : j = j + 1
                        Else
                            StrD(j) = NR : j = j + 1
                        End If
                    Else
                        NRLen = 0 : j = 15
                        LNK = 0
                        For LNI = 0 To sa.Length - 1
                            Dim PieceSize As SizeF = g.MeasureString(sa.Substring(LNI, 1), f)
                            NRLen = NRLen + PieceSize.Width
                            If NRLen >= 210 Then
                                StrD(j) = Trim(sa.Substring(LNK, LNI + 1 - LNK))
                                LNK = LNI + 1 : j = j + 1 : NRLen = 0
                            End If
                        Next
                        If LNI > LNK - 1 Then
                            StrD(j) = Trim(sa.Substring(LNK, LNI - LNK))
                            LNK = LNI + 1 : j = j + 1
                        End If
                    End If

                    brb = New SolidBrush(Color.DarkBlue)
                    ' Only four wrapped lines fit here: slot 15 at the bottom left, then 16, 17
                    ' and 18 down the right half.
                    g.DrawString(StrD(15), f, brb, 0, RowMax * Row + 26) '文字
                    g.DrawString(StrD(16), f, brb, 224, RowMax * Row + 0) '文字
                    g.DrawString(StrD(17), f, brb, 224, RowMax * Row + 13) '文字 
                    ' A non-empty StrD(19) means a fifth line exists, so slot 18 gets the
                    ' continuation mark. The cut point here is 210 pixels, where layouts 6 and 8
                    ' use 200.
                    If StrD(19) <> "" Then
                        Dim ddd As SizeF = g.MeasureString(StrD(18), f)
                        sa = StrD(18)
                        If ddd.Width > 210 Then
                            NRLen = 0
                            For LNI = 0 To sa.Length - 1
                                ddd = g.MeasureString(sa.Substring(LNI, 1), f)
                                NRLen = NRLen + ddd.Width
                                If NRLen >= 210 Then
                                    StrD(18) = Trim(sa.Substring(0, LNI)) & "..." : Exit For
                                End If
                            Next
                        Else
                            StrD(18) = StrD(18) & "...."
                        End If
                    End If
                    g.DrawString(StrD(18), f, brb, 224, RowMax * Row + 26) '文字 
                End If
                Row += 1
            Next
        ElseIf EClo5 = 8 Then  'Notes short view
            ' Layout 8 is like 7/17 without a status field. Every row gets the smsbmp icon at x =
            ' 195, field 2 sits beside the stamp at x = 95, and field 5 is wrapped into five
            ' lines.
            For LineNo = thisnumber To thisnumber + 5
                g.DrawLine(pp, 0, RowMax * Row, WideNO, RowMax * Row) '行
                If DisPlayNo(LineNo) <> "" Then
                    Dim sa As String, i As Int32, j As Int32
                    sa = DisPlayNo(LineNo) : j = 0 : n = 0
                    Do
                        i = sa.IndexOf("~", j)    '查找分隔符 
                        If i >= 0 Then
                            If i = j Then
                                StrD(n) = ""
                            Else
                                StrD(n) = Trim(sa.Substring(j, i - j)) '取得分隔符中的String 
                            End If     '将提取的String存入StrD数组 
                            n += 1
                            j = i + 1 '变更起始字符位置 
                        End If
                    Loop Until i < 0
                    Dim szs As SizeF = g.MeasureString(StrD(1), f)
                    '加载一个图片
                    If StrD(0) = "B" Then
                        brb = New SolidBrush(Color.SkyBlue)
                        g.FillRectangle(brb, 0, RowMax * Row + 1, 480, RowMax - 1)
                    End If
                    brb = New SolidBrush(Color.LightGreen)
                    If StrD(7) = "A" Then '新图片标记
                        g.DrawImage(bmppick, 10, RowMax * Row + 3) '图片
                        g.DrawImage(bmppick, 10 + 224, RowMax * Row + 3) '图片
                    End If
                    ' The same 12-digit stamp rule and formatting as layouts 7 and 17 apply here.
                    sa = Trim(StrD(1).Substring(0, 8))                 '20080814093523 '2000/01/11/04   会议监控告警  2000062809340921
                    sa = sa.Substring(0, 4) & "/" & CType(sa.Substring(4, 2), Integer) & "/" & CType(sa.Substring(6, 2), Integer)
                    sa = sa & " " & Trim(StrD(1).Substring(8, 2)) & ":" & Trim(StrD(1).Substring(10, 2))
                    szs = g.MeasureString(sa, f)
                    If StrD(6) = "G" Then '新图片标记
                        brb = New SolidBrush(Color.Pink)
                        g.FillEllipse(brb, 0, RowMax * Row + 0, CInt(szs.Width), 11) '图片
                    End If
                    picpick = New Bitmap(IO.Path.Combine(RunDataDir, "smsbmp.bmp"))
                    g.DrawImage(picpick, 224 - 29, RowMax * Row + 3) '图片
                    picpick.Dispose()

                    brb = New SolidBrush(Color.DarkBlue)
                    g.DrawString(sa, f, brb, 0, RowMax * Row + 0) '文字 
                    brb = New SolidBrush(Color.DarkRed)
                    g.DrawString(StrD(2), f, brb, 95, RowMax * Row + 0) '文字  
                    brb = New SolidBrush(Color.Green)
                    ' The wrap that follows matches layouts 6 and 7/17, with the same slot
                    ' clearing and array growth.
                    sa = Trim(StrD(5)) : sa = sa.Replace(vbCrLf, " ") : sa = Trim(sa)
                    For j = 15 To 30
                        StrD(j) = ""
                    Next
                    ReDim Preserve StrD(Math.Max(40, 15 + sa.Length))
                    LNI = 0 : LineText = "" : WordTooWide = 0
                    Do
                        LNJ = sa.IndexOf(" ", LNI)    '查找分隔符 
                        If LNJ >= 0 Then
                            If LNJ > LNI Then
                                NR = sa.Substring(LNI, LNJ - LNI)
                                Dim PieceSize As SizeF = g.MeasureString(NR, f) 'Measure a string  
                                If PieceSize.Width > 180 Then
                                    WordTooWide = 1 : Exit Do
                                End If
                            End If
                            LNI = LNJ + 1
                        End If
                    Loop Until LNJ < 0
                    If (sa.IndexOf(" ") > 0 And WordTooWide = 0) Then
                        LNI = 0 : LineText = "" : j = 15
                        Do
                            LNJ = sa.IndexOf(" ", LNI)    '查找分隔符 
                            If LNJ >= 0 Then
                                If LNJ > LNI Then
                                    NR = LineText & " " & sa.Substring(LNI, LNJ - LNI)
                                    Dim PieceSize As SizeF = g.MeasureString(NR, f)
                                    If PieceSize.Width > 210 Then '如果加一个空格符后太长 
                                        StrD(j) = LineText : j = j + 1
                                        LineText = sa.Substring(LNI, LNJ - LNI)
                                    Else
                                        LineText = NR
                                    End If
                                End If
                                LNI = LNJ + 1
                            End If
                        Loop Until LNJ < 0
                        LNK = sa.Length
                        NR = LineText & " " & sa.Substring(LNI, LNK - LNI)
                        Dim TailSize As SizeF = g.MeasureString(NR, f)
                        If TailSize.Width > 210 Then '如果加一个空格符后太长 
                            StrD(j) = LineText : j = j + 1
                            StrD(j) = sa.Substring(LNI, LNK - LNI) : j = j + 1
                        Else
                            StrD(j) = NR : j = j + 1
                        End If
                    Else
                        NRLen = 0 : j = 15
                        LNK = 0
                        For LNI = 0 To sa.Length - 1
                            Dim PieceSize As SizeF = g.MeasureString(sa.Substring(LNI, 1), f)
                            NRLen = NRLen + PieceSize.Width
                            If NRLen >= 210 Then
                                StrD(j) = Trim(sa.Substring(LNK, LNI + 1 - LNK))
                                LNK = LNI + 1 : j = j + 1 : NRLen = 0
                            End If
                        Next
                        If LNI > LNK - 1 Then
                            StrD(j) = Trim(sa.Substring(LNK, LNI - LNK))
                            LNK = LNI + 1 : j = j + 1
                        End If
                    End If

                    brb = New SolidBrush(Color.DarkBlue)
                    ' Slots 15 and 16 fill the left half under the stamp, and slots 17 to 19 go
                    ' down the right half.
                    g.DrawString(StrD(15), f, brb, 0, RowMax * Row + 13) '文字
                    g.DrawString(StrD(16), f, brb, 0, RowMax * Row + 26) '文字
                    g.DrawString(StrD(17), f, brb, 224, RowMax * Row + 0) '文字
                    g.DrawString(StrD(18), f, brb, 224, RowMax * Row + 13) '文字 

                    ' A non-empty slot 20 means more than five lines, so slot 19 is cut at 200
                    ' pixels or extended with "....".
                    If StrD(20) <> "" Then
                        Dim ddd As SizeF = g.MeasureString(StrD(19), f)
                        sa = StrD(19)
                        If ddd.Width > 200 Then
                            NRLen = 0
                            For LNI = 0 To sa.Length - 1
                                ddd = g.MeasureString(sa.Substring(LNI, 1), f)
                                NRLen = NRLen + ddd.Width
                                If NRLen >= 200 Then
                                    StrD(19) = Trim(sa.Substring(0, LNI)) & "..." : Exit For
                                End If
                            Next
                        Else
                            StrD(19) = StrD(19) & "...."
                        End If
                    End If
                    g.DrawString(StrD(19), f, brb, 224, RowMax * Row + 26) '文字 
                End If
                Row += 1
            Next
        Else  'All Document 
            ' The default layout, for any other EClo5 value, is like layout 3 without wedges. Its
            ' flags are field 7 = "G" and field 8 = "A", field 5 sits at x = 130, and field 3 is
            ' right-aligned to x = 150.
            For LineNo = thisnumber To thisnumber + 5
                g.DrawLine(pp, 0, RowMax * Row, WideNO, RowMax * Row) '行
                If DisPlayNo(LineNo) <> "" Then
                    Dim sa As String, i As Int32, j As Int32
                    sa = DisPlayNo(LineNo) : j = 0 : n = 0
                    Do
                        i = sa.IndexOf("~", j)    '查找分隔符 
                        If i >= 0 Then
                            If i = j Then
                                StrD(n) = ""
                            Else
                                StrD(n) = sa.Substring(j, i - j) '取得分隔符中的String 
                            End If     '将提取的String存入StrD数组 
                            n += 1
                            j = i + 1 '变更起始字符位置 
                        End If
                    Loop Until i < 0

                    Dim szs As SizeF = g.MeasureString(StrD(1), f)
                    '加载一个图片
                    If StrD(0) = "B" Then
                        brb = New SolidBrush(Color.SkyBlue)
                        g.FillRectangle(brb, 0, RowMax * Row + 1, 480, RowMax - 1)
                    End If
                    brb = New SolidBrush(Color.LightGreen)
                    If StrD(7) = "G" Then '新图片标记
                        brb = New SolidBrush(Color.Pink)
                        g.FillEllipse(brb, 0, RowMax * Row + 1, CInt(szs.Width), 10) '图片
                    End If
                    If StrD(8) = "A" Then '新图片标记
                        g.DrawImage(bmppick, 10, RowMax * Row + 3) '图片
                        g.DrawImage(bmppick, 10 + 224, RowMax * Row + 3) '图片
                    End If

                    brb = New SolidBrush(Color.DarkBlue)
                    NR = "" : NRLen = 0
                    For n = 0 To StrD(1).Length - 1
                        Dim PieceSize As SizeF = g.MeasureString(StrD(1).Substring(n, 1), f)
                        NRLen = NRLen + PieceSize.Width
                        ' Field 1 gets 135 pixels, enough to reach field 5 at x = 130 only when
                        ' the cut comes late.
                        If NRLen >= 135 Then
                            NR = NR & ".." : Exit For
                        Else
                            NR = NR & StrD(1).Substring(n, 1)
                        End If
                    Next
                    ' The icon is drawn before field 1's text, so the text paints over it where
                    ' they overlap.
                    picpick = New Bitmap(IO.Path.Combine(RunDataDir, "productbmp.bmp"))
                    g.DrawImage(picpick, 50, RowMax * Row + 10) '图片
                    picpick.Dispose()
                    g.DrawString(NR, f, brb, 0, RowMax * Row + 0) '文字 
                    brb = New SolidBrush(Color.DarkRed)
                    g.DrawString(StrD(2), f, brb, 0, RowMax * Row + 13) '文字 
                    brb = New SolidBrush(Color.DarkGreen)
                    g.DrawString(StrD(5), f, brb, 130, RowMax * Row + 0) '文字 
                    brb = New SolidBrush(Color.Orange)
                    ' Field 3 ends at x = 150 and field 4 at x = 210, using the same
                    ' measured-width subtraction as layout 3.
                    Dim ddd As SizeF = g.MeasureString(StrD(3), f)
                    g.DrawString(StrD(3), f, brb, 150 - ddd.Width, RowMax * Row + 13) '文字
                    brb = New SolidBrush(Color.Black)
                    ddd = g.MeasureString(StrD(4), f)
                    g.DrawString(StrD(4), f, brb, 210 - ddd.Width, RowMax * Row + 13) '文字

                    brb = New SolidBrush(Color.Red)
                    g.DrawString(StrD(6), f, brb, 0, RowMax * Row + 26) '文字 
                End If
                Row += 1
            Next
        End If
        ' Closing line under the last band. Row is 6 here in every layout, so it falls at y = 234.
        g.DrawLine(pp, 0, RowMax * Row, WideNO, RowMax * Row) '行
        ' Only EClo5 = 7 gets the pdanotesmenu strip. Value 17 shares layout 7's rows but uses
        ' pdacustmenu, like every other layout.
        If EClo5 = 7 Then
            bmpColor = New Bitmap(IO.Path.Combine(RunDataDir, "pdanotesmenu.bmp")) '新
        Else
            bmpColor = New Bitmap(IO.Path.Combine(RunDataDir, "pdacustmenu.bmp")) '新
        End If
        ' The strip is drawn one pixel below the closing line, so the line stays visible.
        g.DrawImage(bmpColor, 0, RowMax * Row + 1) '图片

        ' The hint switch is read from the fixed index 8, whatever thisnumber is. A value of "1"
        ' or "2" each writes three lines at x = 242, 10 pixels apart, over the menu strip.
        If DisPlayNo(8) = "1" Then '找到提示1
            brovision = New SolidBrush(Color.DarkGreen)
            g.DrawString("Enter search text into message box.", f, brovision, 242, RowMax * Row + 0) '文字  
            brovision = New SolidBrush(Color.Red)
            g.DrawString("Search format:#words#", f, brovision, 242, RowMax * Row + 10) '文字  
            brovision = New SolidBrush(Color.DarkBlue)
            g.DrawString("Press find last(next) to match find.", f, brovision, 242, RowMax * Row + 20) '文字  
        End If
        If DisPlayNo(8) = "2" Then
            brovision = New SolidBrush(Color.DarkGreen)
            g.DrawString("Search format:#words# in textbox.", f, brovision, 242, RowMax * Row + 0) '文字  
            brovision = New SolidBrush(Color.Red)
            g.DrawString("Open other year Notes data.", f, brovision, 242, RowMax * Row + 10) '文字  
            brovision = New SolidBrush(Color.DarkBlue)
            g.DrawString("Enter *year* in text first line.", f, brovision, 242, RowMax * Row + 20) '文字  
        End If
        ' Recorded last, after the whole page has rendered without an exception.
        number = thisnumber
        ' Releases the 9-point font, the Selectedbmp image, the menu strip and the Graphics; Bmp2
        ' itself stays available for draw.
        f.Dispose()
        bmppick.Dispose()
        bmpColor.Dispose()
        g.Dispose()
    End Sub


    ''' <summary>
    ''' Pastes Bmp2 unscaled at coords. The image shown is whatever was last rendered into Bmp2,
    ''' which is not necessarily this instance's page.
    ''' </summary>
    Public Sub draw(ByVal g As Graphics)
        g.DrawImage(Bmp2, coords.X, coords.Y)
    End Sub
End Class
