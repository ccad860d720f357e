''' <summary>
''' Renders a page of inventory rows from the module-wide DisPlayNo array into the shared Bmp2
''' bitmap during construction, and draw blits that bitmap. Each of ten records from
''' DisPlayNo(thisnumber) on is split on "~" into fields that choose row colours, a selection marker
''' and text columns. DisPlayNo(12) to (14) fill a footer under the rows, followed by a menu image.
''' Any exception while painting shows a message box and leaves number unset.
''' </summary>
Public Class DataDrawinventory
	Public Position As Integer = 0 'Fixed Location Position
	Public number As Integer 'this modela's ID number
	Private f As New Font("Impact", 14, FontStyle.Regular)

	Private coords As New Point
	Public Sub setLocation(ByVal loc As Integer)
		Dim m, n As Object

		' As in the other draw classes, n always comes out 0, so each step of loc only moves the
		' picture down by SubWideNO.
		m = Int(loc / 1)
		n = loc - m * 1
		m = m * SubWideNO
		n = n * WideNO

		coords = New Point(n, m)
		Position = loc
	End Sub

	Public Sub New(ByVal thisnumber As Integer)
		Try
			Dim DisplayDispNo(40) As String

			Dim g As Graphics = Graphics.FromImage(Bmp2)
			Dim bmp0 = New Bitmap(16, 16)
			bmp0 = New Bitmap(IO.Path.Combine(RunDataDir, "Selectedbmp.bmp"))
			Dim btemp = New Bitmap(16, 16)
			Dim bchanmodel = New Bitmap(240, 32)
			Dim f1 = New Font("Impact", 12, FontStyle.Regular)
			Dim f2 = New Font("Impact", 9, FontStyle.Regular)
			' The field font is replaced by a 9-point one used for all text and is disposed again
			' at the end, so f cannot be used after construction.
			f.Dispose()
			f = New Font("Impact", 9, FontStyle.Regular)
			Dim f4 = New Font("Impact", 12, FontStyle.Regular)

			Dim uprec = New Pen(Color.Black)
			Dim backbrush = New SolidBrush(Color.Blue)

			Dim uprec1 = New Pen(Color.Red)
			backbrush = New SolidBrush(Color.Black)

			g.FillRectangle(New SolidBrush(Color.White), 0, _
			  0, WideNO, SubWideNO)

			Dim i, j, k As Short

			i = 0
			j = 24
			Dim l, m, n, o As Integer
			Dim strTemp, ts2, ts3, ts4, ts5 As String
			Dim ScountX As SizeF
			' Ten rows 24 pixels apart; thisnumber + 9 must stay within DisPlayNo's upper bound of
			' 100.
			For k = thisnumber To thisnumber + 9
				g.DrawLine(uprec, 0, j * i, WideNO, j * i)

				' Empty entries still get their divider line but no content.
				If DisPlayNo(k) <> "" Then
					strTemp = DisPlayNo(k)
					m = 0
					n = 0
					' Each field ends at a tilde, so "B~Nut~" gives field 0 "B" and field 1 "Nut",
					' and any text after the last tilde is dropped.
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

					' Field 0 "B" shades the whole 480-pixel row sky blue.
					If DisplayDispNo(0) = "B" Then
						backbrush = New SolidBrush(Color.SkyBlue)
						g.FillRectangle(backbrush, 0, j * i + 1, 480, j - 1)
					End If

					backbrush = New SolidBrush(Color.LightGreen)
					' Field 9 "G" puts a pink ellipse behind the name, as wide as field 1's full
					' measured text.
					If DisplayDispNo(9) = "G" Then
						backbrush = New SolidBrush(Color.Pink)
						g.FillEllipse(backbrush, 0, j * i + 1, CInt(ScountX.Width), 10)
					End If

					' Field 10 "A" shows the selection image at both ends of the name area.
					If DisplayDispNo(10) = "A" Then
						g.DrawImage(bmp0, 10, j * i + 3)
						g.DrawImage(bmp0, 234, j * i + 3)
					End If

					ts5 = ""
					o = 0
					' Adds measured character widths one at a time, and the character that brings
					' the sum to 155 is replaced by "..". So 20 characters of 8 pixels keep 19 and
					' end in "..".
					For m = 0 To DisplayDispNo(1).Length - 1
						ScountX = g.MeasureString(DisplayDispNo(1).Substring(m, 1), f)
						o = o + ScountX.Width
						If o >= 155 Then
							ts5 = ts5 & ".."
							Exit For
						End If
						ts5 = ts5 & DisplayDispNo(1).Substring(m, 1)
					Next

					backbrush = New SolidBrush(Color.Red)
					g.DrawString(ts5, f, backbrush, 0, j * i + 0)

					backbrush = New SolidBrush(Color.DarkBlue)
					g.DrawString(DisplayDispNo(2), f, backbrush, 160, j * i + 0)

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
					g.DrawString(ts5, f, backbrush, 0, j * i + 12)

					backbrush = New SolidBrush(Color.Red)
					ScountX = g.MeasureString(DisplayDispNo(5), f)
					' Field 5 is right-aligned to x 190 with field 4 just after it, and the same
					' pair is drawn again at 275/276, reusing field 5's measured width.
					g.DrawString(DisplayDispNo(5), f, backbrush, 190 - ScountX.Width, j * i + 12)
					backbrush = New SolidBrush(Color.DarkGreen)
					g.DrawString(DisplayDispNo(4), f, backbrush, 193, j * i + 12)

					backbrush = New SolidBrush(Color.Red)
					g.DrawString(DisplayDispNo(5), f, backbrush, 275 - ScountX.Width, j * i + 6)
					backbrush = New SolidBrush(Color.Green)
					g.DrawString(DisplayDispNo(4), f, backbrush, 276, j * i + 6)

					backbrush = New SolidBrush(Color.Red)
					ScountX = g.MeasureString(DisplayDispNo(6), f)
					' Fields 6 and 7 are right-aligned to x 360 and 438.
					g.DrawString(DisplayDispNo(6), f, backbrush, 360 - ScountX.Width, j * i + 6)

					backbrush = New SolidBrush(Color.DarkRed)
					ScountX = g.MeasureString(DisplayDispNo(7), f)
					g.DrawString(DisplayDispNo(7), f, backbrush, 438 - ScountX.Width, j * i + 6)
				End If
				i = i + 1
			Next
			' After the loop i is 10, so the footer starts at y 240 with totals right-aligned
			' under the last columns.
			backbrush = New SolidBrush(Color.Red)
			ScountX = g.MeasureString(DisPlayNo(12), f)
			g.DrawString(DisPlayNo(12), f, backbrush, 320 - ScountX.Width, j * i + 13)
			ScountX = g.MeasureString(DisPlayNo(13), f)
			g.DrawString(DisPlayNo(13), f, backbrush, 360 - ScountX.Width, j * i + 1)

			backbrush = New SolidBrush(Color.DarkRed)
			ScountX = g.MeasureString(DisPlayNo(14), f)
			g.DrawString(DisPlayNo(14), f, backbrush, 438 - ScountX.Width, j * i + 13)

			g.DrawLine(uprec, 0, j * i, WideNO, j * i)
			bchanmodel = New Bitmap(IO.Path.Combine(RunDataDir, "pdacustmenu.bmp"))
			g.DrawImage(bchanmodel, 0, j * i + 1)

			number = thisnumber
			f.Dispose()
			bmp0.Dispose()
			bchanmodel.Dispose()
			g.Dispose()

		Catch ex As Exception
			MsgBox("图像文件无法打开.", , "提示")
			Return

		End Try
	End Sub

	Public Sub draw(ByVal g As Graphics)
		g.DrawImage(Bmp2, coords.X, coords.Y)
	End Sub


End Class
