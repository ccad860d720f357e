''' <summary>
''' Paints a fixed layout for the current mode into the module-wide Bmp1 bitmap when constructed,
''' then copies that bitmap to a point chosen by setLocation. The constructor picks label images
''' from RunDataDir by EClo6, so Bmp1 must exist and EClo6 be set before an instance is made. DPress
''' and Denter draw small key glyphs onto whatever Graphics they are given. Because Bmp1 is shared,
''' every instance draws the same picture, and each new instance repaints it for all of them.
''' </summary>
Public Class DataDrawA1
	Public Position As Integer = 0 'Fixed Location Position
	Public number As Integer 'this modela's ID number
	Private f As New Font("Impact", 12, FontStyle.Regular)

	Private coords As New Point
	''' <summary>
	''' Places the picture in a single column: dividing by 1 leaves all of loc in m and 0 in n, so
	''' loc 3 with the default SubWideNO of 33 gives coords (0, 99).
	''' </summary>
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
		Dim uprec, DownRec As Pen
		Dim backbrush, Focusbrush As SolidBrush
		Dim g As Graphics = Graphics.FromImage(Bmp1)
		Dim bmp0 = New Bitmap(24, 24)
		Dim btemp = New Bitmap(16, 16)
		Dim bchanmodel = New Bitmap(240, 276)
		backbrush = New SolidBrush(Color.Red)
		Focusbrush = New SolidBrush(Color.Red)
		uprec = New Pen(Color.Red)
		DownRec = New Pen(Color.Red)
		' Clears the 240 by 276 area first, so modes 4 and 5, which add nothing, leave a plain
		' white picture.
		g.FillRectangle(New SolidBrush(Color.White), 0, 0, 240, 276)
		Select Case EClo6
			Case 1 'reminder model
				' Each image is loaded from RunDataDir, and a missing file makes the Bitmap
				' constructor throw out of this constructor.
				btemp = New Bitmap(IO.Path.Combine(RunDataDir, "reminder.bmp"))
				g.DrawImage(btemp, 0, 24)
				btemp = New Bitmap(IO.Path.Combine(RunDataDir, "remindertime.bmp"))
				g.DrawImage(btemp, 0, 0)
				uprec = New Pen(Color.LawnGreen)
				backbrush = New SolidBrush(Color.LawnGreen)
			Case 2 'smartclass model

				uprec = New Pen(Color.LawnGreen)
				backbrush = New SolidBrush(Color.LawnGreen)
				uprec = New Pen(Color.Red)
				backbrush = New SolidBrush(Color.Red)
				DownRec = New Pen(Color.Blue)
				Focusbrush = New SolidBrush(Color.Blue)
				btemp = New Bitmap(IO.Path.Combine(RunDataDir, "smartname.bmp"))
				g.DrawImage(btemp, 0, 2)
				btemp = New Bitmap(IO.Path.Combine(RunDataDir, "smartdate.bmp"))
				g.DrawImage(btemp, 0, 26)
				btemp = New Bitmap(IO.Path.Combine(RunDataDir, "smarttime.bmp"))
				g.DrawImage(btemp, 0, 50)
				btemp = New Bitmap(IO.Path.Combine(RunDataDir, "smartsubject.bmp"))
				g.DrawImage(btemp, 0, 74)
				btemp = New Bitmap(IO.Path.Combine(RunDataDir, "smartstatus.jpg"))
				g.DrawImage(btemp, 0, 186)
			Case 3 'smartcustomer model
				btemp = New Bitmap(IO.Path.Combine(RunDataDir, "smartmobile.bmp"))
				g.DrawImage(btemp, 0, 78)
				btemp = New Bitmap(IO.Path.Combine(RunDataDir, "smarttel.bmp"))
				g.DrawImage(btemp, 0, 98)
				btemp = New Bitmap(IO.Path.Combine(RunDataDir, "smartfax.bmp"))
				g.DrawImage(btemp, 0, 118)
				btemp = New Bitmap(IO.Path.Combine(RunDataDir, "smartemail.bmp"))
				g.DrawImage(btemp, 0, 138)
				btemp = New Bitmap(IO.Path.Combine(RunDataDir, "smarttext.bmp"))
				g.DrawImage(btemp, 0, 158)
			Case 4 'Payment total 
			Case 5 'Purchase total
		End Select
		g.Dispose()
	End Sub

	Public Function tee()

	End Function

	''' <summary>
	''' Draws two I3-sized boxes side by side with an arrow between them: the 5x5 block at the first
	''' box's right edge is the shaft, and the lines fanning from x I1+I3+5, over y I2+4 to I2+13,
	''' meet at (I1+I3+10, I2+8) to form the head. The first box shows "#", the second "." when
	''' EClo6 is 4 and "/" otherwise.
	''' </summary>
	Public Function DPress(ByVal Eg As Graphics, ByVal EBrush As SolidBrush, _
		ByVal EBrush1 As SolidBrush, ByVal EPen As Pen, ByVal EPen1 As Pen, _
		ByVal I1 As Integer, ByVal I2 As Integer, ByVal I3 As Integer)
		Eg.DrawRectangle(EPen, I1, I2, I3, I3)
		Eg.DrawRectangle(EPen, I1 + I3 + 10, I2, I3, I3)
		Eg.FillRectangle(EBrush1, I1 + I3, I2 + 6, 5, 5)
		Dim i As Integer
		For i = I2 + 4 To I2 + 7 + 4 + 2
			Eg.DrawLine(EPen1, I1 + I3 + 5, i, I1 + I3 + 10, I2 + 8)
		Next
		Eg.DrawString("#", f, EBrush, I1 + 4, I2)
		If EClo6 = 4 Then
			Eg.DrawString(".", f, EBrush, I1 + I3 + 16, I2)
		Else
			Eg.DrawString("/", f, EBrush, I1 + I3 + 16, I2)
		End If
	End Function
	''' <summary>
	''' Draws a left-pointing arrow with its tip at (I1, I2+7): two filled blocks form the stem and
	''' lines fan from the tip to x I1+5 over y I2+3 to I2+12. For example, with I1 = 0 and I2 = 0
	''' the blocks sit at (5,5) and (10,1).
	''' </summary>
	Public Function Denter(ByVal Eg As Graphics, ByVal EBrush As SolidBrush, _
	ByVal EPen As Pen, ByVal I1 As Integer, ByVal I2 As Integer)
		Dim i As Integer
		Eg.FillRectangle(EBrush, I1 + 5, I2 + 5, 5, 5)
		Eg.FillRectangle(EBrush, I1 + 10, I2 + 1, 5, 9)
		For i = I2 + 3 To I2 + 7 + 4 + 1
			Eg.DrawLine(EPen, I1, I2 + 7, I1 + 5, i)
		Next 
	End Function

	''' <summary>
	''' Copies whatever Bmp1 currently holds, not an image kept by this instance.
	''' </summary>
	Public Sub draw(ByVal g As Graphics)
		g.DrawImage(Bmp1, coords.X, coords.Y)
	End Sub

End Class
