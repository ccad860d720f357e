Imports PdaTInventorySto

''' <summary>The photo menus and the picture chooser (Panelp4) of both windows.</summary>
Public Class PhotoTests

    ''' <summary>
    ''' Leaves the inventory window on the shop count list with its two records, Apple then Pear,
    ''' and the cursor on Pear; that is why the tests below look for the photo mark in DisPlayNo(1)
    ''' and expect the caption to end in 2/2.
    ''' </summary>
    Private Shared Function Shop() As Form
        Dim inventory As Form = Open("", "inventory/shop.dtb", CountRecord("Apple", "kg", "2026/12/01", "1", 100, 150, 150) & CountRecord("Pear", "kg", "2026/12/01", "2", 200, 120, 240) & vbCrLf)
        Field(inventory, "TextBox1").Text = "shop"
        Field(inventory, "MenuItem10").PerformClick()
        Return inventory
    End Function

    ''' <summary>An image width pixels wide under data/, written at the given time.</summary>
    Private Shared Sub Picture(ByVal relative As String, ByVal width As Integer, ByVal written As Date)
        Directory.CreateDirectory(Path.GetDirectoryName(DataPath(relative)))
        Using image As New Drawing.Bitmap(width, 8)
            image.Save(DataPath(relative))
        End Using
        ' The write time is set after saving because the save itself stamps the file with the
        ' current time; only this way can a test decide which of two images is the newest.
        File.SetLastWriteTime(DataPath(relative), written)
    End Sub

    ''' <summary>
    ''' The images in each test differ only in width (8 against 9), so the width of a stored copy
    ''' tells which source file was copied; the Using block disposes the loaded image once its width
    ''' is read.
    ''' </summary>
    Private Shared Function Width(ByVal relative As String) As Integer
        Using image As Drawing.Image = LoadPhoto(DataPath(relative))
            Return image.Width
        End Using
    End Function

    <Fact>
    Sub StoringTheNewestImageGivesTheRecordItsPhotoAndMark()
        Dim inventory As Form = Shop()
        Field(inventory, "MenuItem210").PerformClick()
        ' With no image under jpg/ yet, the click leaves one message and creates no photo for
        ' Pear.
        Assert.Equal({"本程序内定目录没有相片图文件."}, Messages)
        Assert.False(File.Exists(DataPath("inventoryjpg/Pear.jpg")))

        ' old.jpg is older and lies in jpg/ itself, while new.bmp is a day newer and one folder
        ' down; storing width 9 shows that the newest file is chosen by write time across
        ' subfolders, whatever its extension, and saved under the record's name as a .jpg.
        Picture("jpg/old.jpg", 8, New Date(2026, 1, 1))
        Picture("jpg/day/new.bmp", 9, New Date(2026, 1, 2))
        Field(inventory, "MenuItem210").PerformClick()
        Assert.Equal(9, Width("inventoryjpg/Pear.jpg"))
        ' Only the cursor record gains the mark: slot 1 (Pear) has it, slot 0 (Apple) does not,
        ' and the caption stays at 2/2.
        Assert.Contains("~G~", DisPlayNo(1))
        Assert.DoesNotContain("~G~", DisPlayNo(0))
        Assert.Equal("盘点2/2", inventory.Text)

        ' The edit screen's item stores it for the name in TextBox3.
        Field(inventory, "TextBox3").Text = " Apple "
        ' The spaces around " Apple " are dropped, so the copy is named Apple.jpg and the mark
        ' lands on Apple's row in slot 0.
        Field(inventory, "MenuItem79").PerformClick()
        Assert.Equal(9, Width("inventoryjpg/Apple.jpg"))
        Assert.Contains("~G~", DisPlayNo(0))
        inventory.Close()
    End Sub

    <Fact>
    Sub ChoosingAFileInPanelp4AndStoringItCopiesThatFile()
        Dim inventory As Form = Shop()
        ' The ages are the reverse of the first test: the older file, old.bmp in jpg/day, is 9
        ' wide, so a stored width of 9 can only come from the chosen file and not from the newest
        ' one.
        Picture("jpg/new.jpg", 8, New Date(2026, 1, 2))
        Picture("jpg/day/old.bmp", 9, New Date(2026, 1, 1))
        Field(inventory, "MenuItem211").PerformClick()
        Assert.True(Field(inventory, "Panelp4").Visible)
        Assert.False(Field(inventory, "Panelp2").Visible)
        Assert.Same(Field(inventory, "MainMenu17"), inventory.Menu)
        Dim folders As TreeView = Field(inventory, "TreeView2")
        Dim files As ListView = Field(inventory, "ListView1")
        ' ListView1 lists only the files of the selected folder: at the root it shows new.jpg but
        ' not old.bmp from the subfolder day.
        Assert.Equal("day", folders.Nodes(0).Nodes(0).Text)
        Assert.Equal({"new.jpg"}, files.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))

        folders.SelectedNode = folders.Nodes(0).Nodes(0)
        Assert.Equal({"old.bmp"}, files.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        files.Items(0).Selected = True
        ' Selecting a file puts its path in Label16; GetFullPath lets the comparison ignore how
        ' that path is written.
        Assert.Equal(DataPath("jpg/day/old.bmp"), Path.GetFullPath(Field(inventory, "Label16").Text))

        ' MenuItem207 previews the chosen file in Panelp1, and MenuItem67 then returns to the
        ' chooser with MainMenu17.
        Field(inventory, "MenuItem207").PerformClick()
        Assert.True(Field(inventory, "Panelp1").Visible)
        Assert.Equal(9, Field(inventory, "PictureBox2").Image.Width)
        Field(inventory, "MenuItem67").PerformClick()
        Assert.True(Field(inventory, "Panelp4").Visible)
        Assert.Same(Field(inventory, "MainMenu17"), inventory.Menu)

        Field(inventory, "MenuItem208").PerformClick()
        Assert.Equal(9, Width("inventoryjpg/Pear.jpg"))
        Assert.Contains("~G~", DisPlayNo(1))
        ' Leaving the chooser restores the list panel, its menu, the unchanged caption and toolbar
        ' button 1, and no message was raised along the way.
        Field(inventory, "MenuItem205").PerformClick()
        Assert.True(Field(inventory, "Panelp2").Visible)
        Assert.False(Field(inventory, "Panelp4").Visible)
        Assert.Same(Field(inventory, "MainMenu3"), inventory.Menu)
        Assert.Equal("盘点2/2", inventory.Text)
        Assert.True(Field(inventory, "ToolBar1").Buttons(1).Visible)
        Assert.Empty(Messages)
        inventory.Close()
    End Sub

    <Fact>
    Sub ShowingARecordSaysWhenItHasNoPhoto()
        Dim inventory As Form = Shop()
        Field(inventory, "MenuItem52").PerformClick()
        Assert.True(Field(inventory, "Panelp1").Visible)
        Assert.Same(Field(inventory, "MainMenu5"), inventory.Menu)
        Assert.Equal("没有相片图文件.", Field(inventory, "Label18").Text)
        Assert.Null(Field(inventory, "PictureBox2").Image)
        ' Here MenuItem67 returns to the list panel and MainMenu3, since the preview was opened
        ' from the list rather than from the chooser.
        Field(inventory, "MenuItem67").PerformClick()
        Assert.True(Field(inventory, "Panelp2").Visible)
        Assert.False(Field(inventory, "Panelp1").Visible)
        Assert.Same(Field(inventory, "MainMenu3"), inventory.Menu)

        ' The file is written straight into inventoryjpg without the store menu, and the preview
        ' still finds it by the record name and clears Label18.
        Picture("inventoryjpg/Pear.jpg", 9, Now)
        Field(inventory, "MenuItem52").PerformClick()
        Assert.Equal(9, Field(inventory, "PictureBox2").Image.Width)
        Assert.Equal("", Field(inventory, "Label18").Text)
        inventory.Close()
    End Sub

    <Fact>
    Sub DeletingThePhotoAnsweredYesRemovesItAndItsMarkAnsweredNoKeepsIt()
        Dim inventory As Form = Shop()
        Picture("jpg/new.jpg", 9, Now)
        Field(inventory, "MenuItem210").PerformClick()
        ' Answering No keeps both the file and the mark; only the second click, answered Yes,
        ' removes them.
        Reply(DialogResult.No)
        Field(inventory, "MenuItem53").PerformClick()
        Assert.True(File.Exists(DataPath("inventoryjpg/Pear.jpg")))
        Assert.Contains("~G~", DisPlayNo(1))
        Reply(DialogResult.Yes)
        Field(inventory, "MenuItem53").PerformClick()
        ' Storing from jpg/new.jpg raised no message, so the two entries come from the two
        ' MenuItem53 clicks.
        Assert.Equal(2, Messages.Count)
        Assert.False(File.Exists(DataPath("inventoryjpg/Pear.jpg")))
        Assert.DoesNotContain("~G~", DisPlayNo(1))
        inventory.Close()
    End Sub

    <Fact>
    Sub ProductPhotoMenusAreEnabledOnlyOnARecordWithAPhoto()
        ' The product window keeps its photos in productjpg rather than inventoryjpg; with the
        ' cursor on Pear and no photo stored yet, MenuItem52 and MenuItem53 start disabled.
        Dim product As Form = Open("product", "xml/product.dtb", ProductRecord("Apple", "kg", 150, 200, "111", "") & ProductRecord("Pear", "kg", 120, 180, "222", "") & vbCrLf)
        Assert.False(Field(product, "MenuItem52").Enabled)
        Assert.False(Field(product, "MenuItem53").Enabled)
        Picture("jpg/new.jpg", 9, Now)
        Field(product, "MenuItem210").PerformClick()
        Assert.Equal(9, Width("productjpg/Pear.jpg"))
        Assert.Contains("~G~", DisPlayNo(1))
        ' Storing the photo enables both items, and deleting it below disables them again.
        Assert.True(Field(product, "MenuItem52").Enabled)
        Assert.True(Field(product, "MenuItem53").Enabled)
        Assert.Equal("盘点2/2", product.Text)

        Reply(DialogResult.Yes)
        Field(product, "MenuItem53").PerformClick()
        Assert.False(File.Exists(DataPath("productjpg/Pear.jpg")))
        Assert.False(Field(product, "MenuItem52").Enabled)
        Assert.False(Field(product, "MenuItem53").Enabled)
        product.Close()
    End Sub
End Class
