Module Module1
	Public OpenDataDir As String
	Public OpenDataDirName As String
	Public RunAblumMsg As String
	Public RunMailFolder As String
	Public TimeSub As Double
	Public RunDataDir As String
	Public RunDataDirJpg As String
	Public RunDataDirXML As String
	Public RunDataDirXMLJpg As String
	Public RunDataDirCustJpg As String
	Public RunDataDirProductJpg As String
	Public RunDataDirTemp As String
	Public OpenTextDir As String
	Public OpenTextDir1 As String
	Public RunDataInventory As String 'Inventory Record path
	Public RunDataInventoryJPG As String 'Inventory Picture path


	Public ClipBoardStr As String
	Public ClipBoardStr1 As String
	Public EClo As Short
	Public EClo1 As Short
	Public EClo2 As Short
	Public EClo3 As Short
	Public EClo4 As Short
	Public EClo5 As Short
	Public EClo6 As Short
	Public ThisYear As String
	Public Smes1 As String
	Public CountFirstDataName As String
	Public CustomerDataName As String
	Public ProductDataName As String
	Public PhraseDataName As String
	Public NotesDataName As String
	Public Sbox1 As String
	Public LisenNo1 As Short
	Public RegistDate As Date
	Public NoReg As Short
	Public RegistOk As Short = 0
	Public OverSeqno As String = ""
	Public NoRegDate As Date = Now.Date
	Public LCan1 As Short
	Public Combox1Sel As Short
	Public PaperSet As String
	Public CountTitleName As String

	Public Bmp1 As Bitmap
	Public Bmp2 As Bitmap
	Public Bmp3 As Bitmap

	Public Const EM_SETINPUTMODE = &HDE
	Public Const EIM_SPELL = &H0
	Public Const EIM_AMBIG = &H1
	Public Const EIM_NUMBERS = &H2

	Public ColS1 As String
	Public RowS1 As String
	Public EColor1 As Short

	''' <summary>
	''' Slots 0 to 100 hold "~"-terminated records. The drawing classes read slots 12 to 14 as
	''' totals.
	''' </summary>
	Public DisPlayNo(100) As String

	Public StartSeqNo As Short = 0 'the first position to show
	Public OverSeqGameNo As Short = 24
	Public QuantityNO As Short = 25 '50 / 2 = 25
	Public WideNO As Short = 35
	''' <summary>
	''' setLocation uses this as the row height, so row 3 is at y 99.
	''' </summary>
	Public SubWideNO As Short = 33
	Public LineNo As Short = 5

	''' <summary>
	''' Adds one to a digit string with carry, from the right, keeping its length: "0129" gives
	''' "0130" and "999" wraps to "000". A character other than "9" simply moves to the next code,
	''' so "A" gives "B". Empty input returns "".
	''' </summary>
	Public Function FillerSeqNoAdd(ByVal SeqNoS As String) As String
		Dim Pos, Carry, Code As Object
		Carry = 1
		Dim i As Integer
		FillerSeqNoAdd = ""
		For i = 0 To Len(SeqNoS) - 1
			Pos = Len(SeqNoS) - 1 - i
			Code = Asc(SeqNoS.Substring(Pos, 1)) + Carry

			If Code = 58 Then
				Code = 48
				Carry = 1
			Else
				Carry = 0
			End If
			FillerSeqNoAdd = Chr(Code) & FillerSeqNoAdd
		Next
	End Function

	Public Sub ShowWaitCursor() '等待光标
		Cursor.Current = Cursors.WaitCursor
		Cursor.Show()
	End Sub 'ShowWaitCursor 

	''' <summary>
	''' Restores the default cursor and also hides it.
	''' </summary>
	Public Sub ShowDefaultCursor() '默认光标
		Cursor.Current = Cursors.Default
		Cursor.Hide()
	End Sub 'ShowDefaultCursor 

	''' <summary>
	''' The newest .jpg or .bmp image under RunDataDirJpg by last write time, or "" when there is none.
	''' </summary>
	Public Function NewestPhoto() As String
		NewestPhoto = ""
		Dim Newest As Date = Date.MinValue
		For Each Pic As String In System.IO.Directory.GetFiles(RunDataDirJpg, "*.*", System.IO.SearchOption.AllDirectories)
			Dim Ext As String = System.IO.Path.GetExtension(Pic).ToLower()
			If (Ext = ".jpg" Or Ext = ".bmp") AndAlso System.IO.File.GetLastWriteTime(Pic) > Newest Then
				Newest = System.IO.File.GetLastWriteTime(Pic)
				NewestPhoto = Pic
			End If
		Next
	End Function

	''' <summary>
	''' Stores an image as a record's photo, Folder\name.jpg with the name trimmed. False when there is no
	''' image to store, or no name to store it under.
	''' </summary>
	Public Function StorePhoto(ByVal Source As String, ByVal Folder As String, ByVal RecName As String) As Boolean
		If Trim(RecName) = "" OrElse Source = "" OrElse Not System.IO.File.Exists(Source) Then Return False
		System.IO.File.Copy(Source, Folder & "\" & Trim(RecName) & ".jpg", True)
		Return True
	End Function

	''' <summary>
	''' Reads an image into memory, so that its file is not held open.
	''' </summary>
	Public Function LoadPhoto(ByVal FileName As String) As Image
		Return New Bitmap(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(FileName)))
	End Function

	''' <summary>
	''' The edit menus of the windows act on Box (Nothing does nothing) through OpenNETCF's clipboard,
	''' as Smartesalecalander's Cuttext, Copytext, Pasttext and Salltext do.
	''' </summary>
	Public Sub Cuttext(ByVal Box As TextBox)
		If Box IsNot Nothing Then
			OpenNETCF.Windows.Forms.Clipboard.SetClipboardText(Box.SelectedText)
			Box.SelectedText = ""
		End If
	End Sub

	Public Sub Copytext(ByVal Box As TextBox)
		If Box IsNot Nothing Then
			OpenNETCF.Windows.Forms.Clipboard.SetClipboardText(Box.SelectedText)
		End If
	End Sub

	Public Sub Pasttext(ByVal Box As TextBox)
		If Box IsNot Nothing Then
			Box.SelectedText = OpenNETCF.Windows.Forms.Clipboard.GetClipboardText()
		End If
	End Sub

	Public Sub Salltext(ByVal Box As TextBox)
		If Box IsNot Nothing Then
			Box.SelectionStart = 0
			Box.SelectionLength = Box.Text.Length
		End If
	End Sub

	''' <summary>
	''' Lists the .jpg and .bmp files of Folder in List, each item holding its full path.
	''' </summary>
	Public Sub ListPhotos(ByVal List As ListView, ByVal Folder As String)
		List.Items.Clear()
		List.Columns.Clear()
		List.FullRowSelect = True
		List.Columns.Add("文件", 300, HorizontalAlignment.Left)
		Dim PicFiles() As String = System.IO.Directory.GetFiles(Folder)
		Array.Sort(PicFiles)
		For Each Pic As String In PicFiles
			Dim Ext As String = System.IO.Path.GetExtension(Pic).ToLower()
			If Ext = ".jpg" Or Ext = ".bmp" Then
				Dim Itm As New ListViewItem(System.IO.Path.GetFileName(Pic))
				Itm.Tag = Pic
				List.Items.Add(Itm)
			End If
		Next
	End Sub

End Module
