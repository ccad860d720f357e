''' <summary>
''' Paints a narrow six-row version of the inventory list from DisPlayNo into the shared Bmp2 during
''' construction, and draw blits it. Each record is split on "~": field 0 "B" shades the row, field
''' 4 "A" adds the selection image, and fields 1 and 3 give two text lines cut to 155 pixels. There
''' is no error handler, so a missing Selectedbmp.bmp throws out of the constructor.
''' </summary>
Public Class DataDrawinventory1
	Public Position As Integer = 0 'Fixed Location Position
	Public number As Integer 'this modela's ID number
	Private f As New Font("Impact", 14, FontStyle.Regular)

	Private coords As New Point
	Public Sub setLocation(ByVal loc As Integer)
		Dim m, n As Object

		m = Int(loc / 1)
		n = loc - m * 1
		m = m * SubWideNO
		n = n * WideNO

		coords = New Point(n, m)
		Position = loc
	End Sub

	Public Sub New(ByVal thisnumber As Integer)
		Dim DisplayDispNo(40) As String

		Dim g As Graphics = Graphics.FromImage(Bmp2)
		Dim bmp0 = New Bitmap(16, 16)
		bmp0 = New Bitmap(IO.Path.Combine(RunDataDir, "Selectedbmp.bmp"))
		Dim f1 = New Font("Impact", 12, FontStyle.Regular)
		Dim f2 = New Font("Impact", 9, FontStyle.Regular)
		f.Dispose()
		f = New Font("Impact", 9, FontStyle.Regular)
		Dim f3 = New Font("Impact", 8, FontStyle.Regular)
		Dim uprec = New Pen(Color.Black)
		Dim backbrush = New SolidBrush(Color.Blue)

		Dim uprec1 = New Pen(Color.Red)
		backbrush = New SolidBrush(Color.Black)

		g.FillRectangle(New SolidBrush(Color.White), 0, _
		  0, WideNO, SubWideNO)

		Dim i, j, k As Short

		i = 0
		j = 25
		Dim l, m, n, o As Integer
		Dim strTemp, ts2, ts3, ts4, ts5 As String
		Dim ScountX As SizeF
		' Rows are 25 pixels high, for records thisnumber to thisnumber + 5.
		For k = thisnumber To thisnumber + 5
			g.DrawLine(uprec, 0, j * i, WideNO, j * i)

			If DisPlayNo(k) <> "" Then
				strTemp = DisPlayNo(k)
				m = 0
				n = 0
				Do
					l = strTemp.IndexOf("~", m)
					If l >= 0 Then
						If l = m Then
							DisplayDispNo(n) = ""
						Else
							DisplayDispNo(n) = strTemp.Substring(m, l - m)
						End If
						n = n + 1
						m = l + 1
					End If
				Loop While l >= 0

				ScountX = g.MeasureString(DisplayDispNo(1), f)

				If DisplayDispNo(0) = "B" Then
					backbrush = New SolidBrush(Color.SkyBlue)
					' Only the left 160 pixels are shaded, the width this layout draws in.
					g.FillRectangle(backbrush, 0, j * i + 1, 160, j - 1)
				End If

				If DisplayDispNo(4) = "A" Then
					g.DrawImage(bmp0, 142, j * i + 3)
				End If

				backbrush = New SolidBrush(Color.Red)
				ts5 = ""
				o = 0
				' Characters are kept until their summed width reaches 155, and then ".." ends the
				' text.
				For m = 0 To DisplayDispNo(1).Length - 1
					ScountX = g.MeasureString(DisplayDispNo(1).Substring(m, 1), f)
					o = o + ScountX.Width
					If o >= 155 Then
						ts5 = ts5 & ".."
						Exit For
					End If
					ts5 = ts5 & DisplayDispNo(1).Substring(m, 1)
				Next
				g.DrawString(ts5, f, backbrush, 1, j * i + 0)

				ts5 = ""
				o = 0
				For m = 0 To DisplayDispNo(3).Length - 1
					ScountX = g.MeasureString(DisplayDispNo(3).Substring(m, 1), f)
					o = o + ScountX.Width
					If o >= 155 Then
						ts5 = ts5 & ".."
						Exit For
					End If
					ts5 = ts5 & DisplayDispNo(3).Substring(m, 1)
				Next
				backbrush = New SolidBrush(Color.DarkGreen)
				g.DrawString(ts5, f, backbrush, 1, j * i + 12)
			End If
			i = i + 1
		Next
		' With six rows i is 6 here, so the closing line sits at y 150 and a left border joins it
		' to the top.
		g.DrawLine(uprec, 0, j * i, WideNO, j * i)
		g.DrawLine(uprec, 0, 0, 0, j * i)
		number = thisnumber
		f.Dispose()
		bmp0.Dispose()
		g.Dispose()
	End Sub

	Public Sub draw(ByVal g As Graphics)
		g.DrawImage(Bmp2, coords.X, coords.Y)
	End Sub

End Class
