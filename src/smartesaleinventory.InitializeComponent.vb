Imports OpenNETCF
Partial Public Class smartesaleinventory
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(smartesaleinventory))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label14 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem42 = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MenuItem44 = New System.Windows.Forms.MenuItem
        Me.MenuItem43 = New System.Windows.Forms.MenuItem
        Me.MenuItem40 = New System.Windows.Forms.MenuItem
        Me.MnuBar8 = New System.Windows.Forms.MainMenu
        Me.MenuItem107 = New System.Windows.Forms.MenuItem
        Me.MenuItem108 = New System.Windows.Forms.MenuItem
        Me.MenuItem64 = New System.Windows.Forms.MenuItem
        Me.MenuItem66 = New System.Windows.Forms.MenuItem
        Me.MenuItem65 = New System.Windows.Forms.MenuItem
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.DataGrid3 = New System.Windows.Forms.DataGrid
        Me.Button2 = New System.Windows.Forms.Button
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem193 = New System.Windows.Forms.MenuItem
        Me.MenuItem194 = New System.Windows.Forms.MenuItem
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.MainMenu2 = New System.Windows.Forms.MainMenu
        Me.MenuItem37 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem54 = New System.Windows.Forms.MenuItem
        Me.MenuItem27 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem70 = New System.Windows.Forms.MenuItem
        Me.MenuItem71 = New System.Windows.Forms.MenuItem
        Me.MenuItem84 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.TextBox18 = New System.Windows.Forms.TextBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Panelp1 = New System.Windows.Forms.Panel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.MainMenu5 = New System.Windows.Forms.MainMenu
        Me.MenuItem67 = New System.Windows.Forms.MenuItem
        Me.Panelp2 = New System.Windows.Forms.Panel
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.MainMenu6 = New System.Windows.Forms.MainMenu
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MenuItem68 = New System.Windows.Forms.MenuItem
        Me.MenuItem73 = New System.Windows.Forms.MenuItem
        Me.MenuItem74 = New System.Windows.Forms.MenuItem
        Me.MenuItem75 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.MainMenu7 = New System.Windows.Forms.MainMenu
        Me.MenuItem76 = New System.Windows.Forms.MenuItem
        Me.MenuItem77 = New System.Windows.Forms.MenuItem
        Me.MenuItem79 = New System.Windows.Forms.MenuItem
        Me.MenuItem204 = New System.Windows.Forms.MenuItem
        Me.MenuItem80 = New System.Windows.Forms.MenuItem
        Me.MenuItem81 = New System.Windows.Forms.MenuItem
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.MenuItem26 = New System.Windows.Forms.MenuItem
        Me.MenuItem28 = New System.Windows.Forms.MenuItem
        Me.MenuItem29 = New System.Windows.Forms.MenuItem
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.TextBox17 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.MainMenu12 = New System.Windows.Forms.MainMenu
        Me.MenuItem119 = New System.Windows.Forms.MenuItem
        Me.MenuItem120 = New System.Windows.Forms.MenuItem
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.MainMenu13 = New System.Windows.Forms.MainMenu
        Me.MenuItem121 = New System.Windows.Forms.MenuItem
        Me.MenuItem122 = New System.Windows.Forms.MenuItem
        Me.MainMenu17 = New System.Windows.Forms.MainMenu
        Me.MenuItem205 = New System.Windows.Forms.MenuItem
        Me.MenuItem206 = New System.Windows.Forms.MenuItem
        Me.MenuItem207 = New System.Windows.Forms.MenuItem
        Me.MenuItem209 = New System.Windows.Forms.MenuItem
        Me.MenuItem208 = New System.Windows.Forms.MenuItem
        Me.Panelp4 = New System.Windows.Forms.Panel
        Me.TreeView2 = New System.Windows.Forms.TreeView
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ListView3 = New System.Windows.Forms.ListView
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.MainMenu3 = New System.Windows.Forms.MainMenu
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItem52 = New System.Windows.Forms.MenuItem
        Me.MenuItem30 = New System.Windows.Forms.MenuItem
        Me.MenuItem53 = New System.Windows.Forms.MenuItem
        Me.MenuItem34 = New System.Windows.Forms.MenuItem
        Me.MenuItem210 = New System.Windows.Forms.MenuItem
        Me.MenuItem36 = New System.Windows.Forms.MenuItem
        Me.MenuItem211 = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.MenuItem31 = New System.Windows.Forms.MenuItem
        Me.MenuItem32 = New System.Windows.Forms.MenuItem
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label19 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.VScrollBar2 = New System.Windows.Forms.VScrollBar
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.PanelA4 = New System.Windows.Forms.Panel
        Me.PictureBox31 = New System.Windows.Forms.PictureBox
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Button7 = New System.Windows.Forms.Button
        Me.MainMenu4 = New System.Windows.Forms.MainMenu
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem25 = New System.Windows.Forms.MenuItem
        Me.MenuItem33 = New System.Windows.Forms.MenuItem
        Me.MenuItem45 = New System.Windows.Forms.MenuItem
        Me.MenuItem46 = New System.Windows.Forms.MenuItem
        Me.MenuItem39 = New System.Windows.Forms.MenuItem
        Me.MenuItem41 = New System.Windows.Forms.MenuItem
        Me.MenuItem38 = New System.Windows.Forms.MenuItem
        Me.MenuItem47 = New System.Windows.Forms.MenuItem
        Me.MenuItem35 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem48 = New System.Windows.Forms.MenuItem
        Me.MenuItem49 = New System.Windows.Forms.MenuItem
        Me.MenuItem50 = New System.Windows.Forms.MenuItem
        Me.MenuItem60 = New System.Windows.Forms.MenuItem
        Me.MenuItem51 = New System.Windows.Forms.MenuItem
        Me.MenuItem55 = New System.Windows.Forms.MenuItem
        Me.MenuItem56 = New System.Windows.Forms.MenuItem
        Me.MenuItem61 = New System.Windows.Forms.MenuItem
        Me.MenuItem57 = New System.Windows.Forms.MenuItem
        Me.MenuItem58 = New System.Windows.Forms.MenuItem
        Me.MenuItem59 = New System.Windows.Forms.MenuItem
        Me.MenuItem63 = New System.Windows.Forms.MenuItem
        Me.MenuItem62 = New System.Windows.Forms.MenuItem
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.Button10 = New System.Windows.Forms.Button
        Me.ComboBox6 = New System.Windows.Forms.ComboBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.MainMenu9 = New System.Windows.Forms.MainMenu
        Me.DataGrid2 = New System.Windows.Forms.DataGrid
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.DataGrid4 = New System.Windows.Forms.DataGrid
        Me.MainMenu8 = New System.Windows.Forms.MainMenu
        Me.MenuItem69 = New System.Windows.Forms.MenuItem
        Me.MenuItem72 = New System.Windows.Forms.MenuItem
        Me.MenuItem82 = New System.Windows.Forms.MenuItem
        Me.MenuItem83 = New System.Windows.Forms.MenuItem
        Me.MenuItem78 = New System.Windows.Forms.MenuItem
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.TextBox3)
        Me.Panel1.Controls.Add(Me.TextBox6)
        Me.Panel1.Controls.Add(Me.TextBox7)
        Me.Panel1.Controls.Add(Me.TextBox8)
        Me.Panel1.Controls.Add(Me.TextBox9)
        Me.Panel1.Controls.Add(Me.TextBox5)
        Me.Panel1.Controls.Add(Me.TextBox2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.PictureBox5)
        Me.Panel1.Size = New System.Drawing.Size(240, 272)
        Me.Panel1.Visible = False
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label14.Location = New System.Drawing.Point(72, 48)
        Me.Label14.Size = New System.Drawing.Size(104, 20)
        Me.Label14.Text = "Label14"
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.TextBox3.Location = New System.Drawing.Point(72, 0)
        Me.TextBox3.Multiline = True
        Me.TextBox3.Size = New System.Drawing.Size(168, 20)
        Me.TextBox3.Text = ""
        '
        'TextBox6
        '
        Me.TextBox6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.TextBox6.Location = New System.Drawing.Point(72, 24)
        Me.TextBox6.Multiline = True
        Me.TextBox6.Size = New System.Drawing.Size(104, 20)
        Me.TextBox6.Text = ""
        '
        'TextBox7
        '
        Me.TextBox7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.TextBox7.Location = New System.Drawing.Point(72, 96)
        Me.TextBox7.Multiline = True
        Me.TextBox7.Size = New System.Drawing.Size(104, 20)
        Me.TextBox7.Text = ""
        Me.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox8
        '
        Me.TextBox8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.TextBox8.Location = New System.Drawing.Point(72, 120)
        Me.TextBox8.Multiline = True
        Me.TextBox8.Size = New System.Drawing.Size(104, 20)
        Me.TextBox8.Text = ""
        Me.TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox9
        '
        Me.TextBox9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.TextBox9.Location = New System.Drawing.Point(72, 72)
        Me.TextBox9.Multiline = True
        Me.TextBox9.Size = New System.Drawing.Size(168, 20)
        Me.TextBox9.Text = ""
        '
        'TextBox5
        '
        Me.TextBox5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.TextBox5.Location = New System.Drawing.Point(72, 144)
        Me.TextBox5.Multiline = True
        Me.TextBox5.Size = New System.Drawing.Size(104, 20)
        Me.TextBox5.Text = ""
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox2.Location = New System.Drawing.Point(56, 240)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Size = New System.Drawing.Size(160, 16)
        Me.TextBox2.Text = ""
        Me.TextBox2.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(0, 24)
        Me.Label1.Size = New System.Drawing.Size(64, 24)
        Me.Label1.Text = "单位"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(0, 144)
        Me.Label4.Size = New System.Drawing.Size(80, 24)
        Me.Label4.Text = "盘点金额"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Size = New System.Drawing.Size(168, 24)
        Me.Label9.Text = "名称"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(0, 72)
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.Text = "条码"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(0, 48)
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.Text = "盘点日期"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(0, 96)
        Me.Label2.Size = New System.Drawing.Size(88, 24)
        Me.Label2.Text = "盘点数量"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(0, 120)
        Me.Label15.Size = New System.Drawing.Size(80, 24)
        Me.Label15.Text = "盘点单价"
        '
        'PictureBox5
        '
        Me.PictureBox5.Size = New System.Drawing.Size(72, 264)
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MenuItem1)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem2)
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = "关闭"
        '
        'MenuItem2
        '
        Me.MenuItem2.MenuItems.Add(Me.MenuItem10)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem42)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem12)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem44)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem43)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem40)
        Me.MenuItem2.Text = "菜单"
        '
        'MenuItem10
        '
        Me.MenuItem10.Text = "查看数据模式"
        '
        'MenuItem42
        '
        Me.MenuItem42.Text = "-"
        '
        'MenuItem12
        '
        Me.MenuItem12.Text = "输入盘点模式(By 产品名称)"
        '
        'MenuItem44
        '
        Me.MenuItem44.Text = "输入盘点模式(By 条码编号)"
        '
        'MenuItem43
        '
        Me.MenuItem43.Text = "-"
        '
        'MenuItem40
        '
        Me.MenuItem40.Text = "删除文件"
        '
        'MnuBar8
        '
        Me.MnuBar8.MenuItems.Add(Me.MenuItem107)
        Me.MnuBar8.MenuItems.Add(Me.MenuItem108)
        '
        'MenuItem107
        '
        Me.MenuItem107.Text = "关闭"
        '
        'MenuItem108
        '
        Me.MenuItem108.MenuItems.Add(Me.MenuItem64)
        Me.MenuItem108.MenuItems.Add(Me.MenuItem66)
        Me.MenuItem108.MenuItems.Add(Me.MenuItem65)
        Me.MenuItem108.Text = "菜单"
        '
        'MenuItem64
        '
        Me.MenuItem64.Text = "写文件"
        '
        'MenuItem66
        '
        Me.MenuItem66.Text = "-"
        '
        'MenuItem65
        '
        Me.MenuItem65.Text = "E-Mail(写文件之后)"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.DataGrid3)
        Me.Panel7.Controls.Add(Me.Button2)
        Me.Panel7.Controls.Add(Me.TextBox13)
        Me.Panel7.Controls.Add(Me.Label12)
        Me.Panel7.Controls.Add(Me.Label24)
        Me.Panel7.Controls.Add(Me.Label21)
        Me.Panel7.Location = New System.Drawing.Point(576, 16)
        Me.Panel7.Size = New System.Drawing.Size(240, 272)
        Me.Panel7.Visible = False
        '
        'DataGrid3
        '
        Me.DataGrid3.Location = New System.Drawing.Point(0, 32)
        Me.DataGrid3.Size = New System.Drawing.Size(240, 192)
        Me.DataGrid3.Text = "DataGrid1"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(224, 0)
        Me.Button2.Size = New System.Drawing.Size(16, 26)
        '
        'TextBox13
        '
        Me.TextBox13.ContextMenu = Me.ContextMenu1
        Me.TextBox13.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox13.Location = New System.Drawing.Point(48, 0)
        Me.TextBox13.Size = New System.Drawing.Size(192, 26)
        Me.TextBox13.Text = ""
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.Add(Me.MenuItem193)
        Me.ContextMenu1.MenuItems.Add(Me.MenuItem194)
        '
        'MenuItem193
        '
        Me.MenuItem193.Text = "复制"
        '
        'MenuItem194
        '
        Me.MenuItem194.Text = "粘贴"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular)
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.Size = New System.Drawing.Size(80, 24)
        Me.Label12.Text = "搜索"
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label24.ForeColor = System.Drawing.Color.Red
        Me.Label24.Location = New System.Drawing.Point(0, 240)
        Me.Label24.Size = New System.Drawing.Size(240, 32)
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(0, 224)
        Me.Label21.Size = New System.Drawing.Size(242, 16)
        '
        'MainMenu2
        '
        Me.MainMenu2.MenuItems.Add(Me.MenuItem37)
        Me.MainMenu2.MenuItems.Add(Me.MenuItem7)
        '
        'MenuItem37
        '
        Me.MenuItem37.Text = "关闭"
        '
        'MenuItem7
        '
        Me.MenuItem7.MenuItems.Add(Me.MenuItem54)
        Me.MenuItem7.MenuItems.Add(Me.MenuItem27)
        Me.MenuItem7.MenuItems.Add(Me.MenuItem4)
        Me.MenuItem7.MenuItems.Add(Me.MenuItem6)
        Me.MenuItem7.MenuItems.Add(Me.MenuItem8)
        Me.MenuItem7.MenuItems.Add(Me.MenuItem70)
        Me.MenuItem7.MenuItems.Add(Me.MenuItem71)
        Me.MenuItem7.MenuItems.Add(Me.MenuItem84)
        Me.MenuItem7.MenuItems.Add(Me.MenuItem14)
        Me.MenuItem7.Text = "菜单"
        '
        'MenuItem54
        '
        Me.MenuItem54.Text = "排序(光标位置) "
        '
        'MenuItem27
        '
        Me.MenuItem27.Text = "查询新条件(光标位置)相似"
        '
        'MenuItem4
        '
        Me.MenuItem4.Text = "查询加条件(光标位置)相似"
        '
        'MenuItem6
        '
        Me.MenuItem6.Text = "查询(光标位置)全字段"
        '
        'MenuItem8
        '
        Me.MenuItem8.Text = "-"
        '
        'MenuItem70
        '
        Me.MenuItem70.Text = "相重名称合计"
        '
        'MenuItem71
        '
        Me.MenuItem71.Text = "-"
        '
        'MenuItem84
        '
        Me.MenuItem84.Text = "导出(写文件E-Mail)"
        '
        'MenuItem14
        '
        Me.MenuItem14.Text = "取回数据"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.TreeView1)
        Me.Panel5.Controls.Add(Me.TextBox18)
        Me.Panel5.Controls.Add(Me.CheckBox6)
        Me.Panel5.Controls.Add(Me.CheckBox7)
        Me.Panel5.Controls.Add(Me.CheckBox8)
        Me.Panel5.Controls.Add(Me.CheckBox1)
        Me.Panel5.Controls.Add(Me.Label25)
        Me.Panel5.Controls.Add(Me.Label27)
        Me.Panel5.Controls.Add(Me.Label26)
        Me.Panel5.Location = New System.Drawing.Point(192, 450)
        Me.Panel5.Size = New System.Drawing.Size(240, 272)
        Me.Panel5.Visible = False
        '
        'TreeView1
        '
        Me.TreeView1.ImageIndex = -1
        Me.TreeView1.Location = New System.Drawing.Point(0, 24)
        Me.TreeView1.SelectedImageIndex = -1
        Me.TreeView1.Size = New System.Drawing.Size(240, 88)
        '
        'TextBox18
        '
        Me.TextBox18.ContextMenu = Me.ContextMenu1
        Me.TextBox18.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox18.Location = New System.Drawing.Point(72, 120)
        Me.TextBox18.Size = New System.Drawing.Size(168, 26)
        Me.TextBox18.Text = ""
        '
        'CheckBox6
        '
        Me.CheckBox6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular)
        Me.CheckBox6.Location = New System.Drawing.Point(48, 160)
        Me.CheckBox6.Size = New System.Drawing.Size(152, 18)
        Me.CheckBox6.Text = "*.txt (Tab)"
        '
        'CheckBox7
        '
        Me.CheckBox7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular)
        Me.CheckBox7.Location = New System.Drawing.Point(48, 184)
        Me.CheckBox7.Size = New System.Drawing.Size(152, 16)
        Me.CheckBox7.Text = "*.csv"
        '
        'CheckBox8
        '
        Me.CheckBox8.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular)
        Me.CheckBox8.Location = New System.Drawing.Point(48, 208)
        Me.CheckBox8.Size = New System.Drawing.Size(152, 18)
        Me.CheckBox8.Text = "XML"
        '
        'CheckBox1
        '
        Me.CheckBox1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular)
        Me.CheckBox1.Location = New System.Drawing.Point(48, 232)
        Me.CheckBox1.Size = New System.Drawing.Size(152, 18)
        Me.CheckBox1.Text = "csv,txt 字段名称"
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular)
        Me.Label25.ForeColor = System.Drawing.Color.Blue
        Me.Label25.Location = New System.Drawing.Point(0, 120)
        Me.Label25.Size = New System.Drawing.Size(152, 24)
        Me.Label25.Text = "文件名称"
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label27.ForeColor = System.Drawing.Color.Red
        Me.Label27.Location = New System.Drawing.Point(0, 72)
        Me.Label27.Size = New System.Drawing.Size(168, 24)
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular)
        Me.Label26.ForeColor = System.Drawing.Color.Blue
        Me.Label26.Size = New System.Drawing.Size(176, 16)
        Me.Label26.Text = "目录"
        '
        'Panelp1
        '
        Me.Panelp1.Controls.Add(Me.PictureBox2)
        Me.Panelp1.Controls.Add(Me.Label18)
        Me.Panelp1.Location = New System.Drawing.Point(256, 450)
        Me.Panelp1.Size = New System.Drawing.Size(240, 272)
        Me.Panelp1.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Size = New System.Drawing.Size(240, 264)
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 152)
        Me.Label18.Size = New System.Drawing.Size(152, 22)
        '
        'MainMenu5
        '
        Me.MainMenu5.MenuItems.Add(Me.MenuItem67)
        '
        'MenuItem67
        '
        Me.MenuItem67.Text = "关闭"
        '
        'Panelp2
        '
        Me.Panelp2.Controls.Add(Me.VScrollBar1)
        Me.Panelp2.Controls.Add(Me.PictureBox3)
        Me.Panelp2.Controls.Add(Me.Label22)
        Me.Panelp2.Location = New System.Drawing.Point(176, 0)
        Me.Panelp2.Size = New System.Drawing.Size(240, 272)
        Me.Panelp2.Visible = False
        '
        'VScrollBar1
        '
        Me.VScrollBar1.LargeChange = 1
        Me.VScrollBar1.Location = New System.Drawing.Point(224, 0)
        Me.VScrollBar1.Maximum = 91
        Me.VScrollBar1.Size = New System.Drawing.Size(16, 240)
        '
        'PictureBox3
        '
        Me.PictureBox3.Size = New System.Drawing.Size(480, 272)
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 120)
        Me.Label22.Size = New System.Drawing.Size(176, 16)
        '
        'MainMenu6
        '
        Me.MainMenu6.MenuItems.Add(Me.MenuItem16)
        Me.MainMenu6.MenuItems.Add(Me.MenuItem68)
        Me.MainMenu6.MenuItems.Add(Me.MenuItem11)
        '
        'MenuItem16
        '
        Me.MenuItem16.Text = "存入"
        '
        'MenuItem68
        '
        Me.MenuItem68.MenuItems.Add(Me.MenuItem73)
        Me.MenuItem68.MenuItems.Add(Me.MenuItem74)
        Me.MenuItem68.MenuItems.Add(Me.MenuItem75)
        Me.MenuItem68.Text = "菜单"
        '
        'MenuItem73
        '
        Me.MenuItem73.Text = "存入(同存相片图文件)"
        '
        'MenuItem74
        '
        Me.MenuItem74.Text = "-"
        '
        'MenuItem75
        '
        Me.MenuItem75.Text = "关闭"
        '
        'MenuItem11
        '
        Me.MenuItem11.MenuItems.Add(Me.MenuItem18)
        Me.MenuItem11.MenuItems.Add(Me.MenuItem19)
        Me.MenuItem11.MenuItems.Add(Me.MenuItem20)
        Me.MenuItem11.MenuItems.Add(Me.MenuItem21)
        Me.MenuItem11.Text = "编辑"
        '
        'MenuItem18
        '
        Me.MenuItem18.Text = "剪切"
        '
        'MenuItem19
        '
        Me.MenuItem19.Text = "复制"
        '
        'MenuItem20
        '
        Me.MenuItem20.Text = "粘贴"
        '
        'MenuItem21
        '
        Me.MenuItem21.Text = "全部选定"
        '
        'MainMenu7
        '
        Me.MainMenu7.MenuItems.Add(Me.MenuItem76)
        Me.MainMenu7.MenuItems.Add(Me.MenuItem77)
        Me.MainMenu7.MenuItems.Add(Me.MenuItem22)
        '
        'MenuItem76
        '
        Me.MenuItem76.Text = "修改存入"
        '
        'MenuItem77
        '
        Me.MenuItem77.MenuItems.Add(Me.MenuItem79)
        Me.MenuItem77.MenuItems.Add(Me.MenuItem204)
        Me.MenuItem77.MenuItems.Add(Me.MenuItem80)
        Me.MenuItem77.MenuItems.Add(Me.MenuItem81)
        Me.MenuItem77.Text = "菜单"
        '
        'MenuItem79
        '
        Me.MenuItem79.Text = "仅存相片图文件(本程序内定目录)"
        '
        'MenuItem204
        '
        Me.MenuItem204.Text = "自行选择图文件存入"
        '
        'MenuItem80
        '
        Me.MenuItem80.Text = "-"
        '
        'MenuItem81
        '
        Me.MenuItem81.Text = "取消"
        '
        'MenuItem22
        '
        Me.MenuItem22.MenuItems.Add(Me.MenuItem24)
        Me.MenuItem22.MenuItems.Add(Me.MenuItem26)
        Me.MenuItem22.MenuItems.Add(Me.MenuItem28)
        Me.MenuItem22.MenuItems.Add(Me.MenuItem29)
        Me.MenuItem22.Text = "编辑"
        '
        'MenuItem24
        '
        Me.MenuItem24.Text = "剪切"
        '
        'MenuItem26
        '
        Me.MenuItem26.Text = "复制"
        '
        'MenuItem28
        '
        Me.MenuItem28.Text = "粘贴"
        '
        'MenuItem29
        '
        Me.MenuItem29.Text = "全部选定"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Button1)
        Me.Panel6.Controls.Add(Me.TextBox17)
        Me.Panel6.Controls.Add(Me.Label20)
        Me.Panel6.Controls.Add(Me.Label23)
        Me.Panel6.Location = New System.Drawing.Point(328, 72)
        Me.Panel6.Size = New System.Drawing.Size(240, 272)
        Me.Panel6.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(224, 64)
        Me.Button1.Size = New System.Drawing.Size(16, 26)
        '
        'TextBox17
        '
        Me.TextBox17.ContextMenu = Me.ContextMenu1
        Me.TextBox17.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox17.Location = New System.Drawing.Point(8, 64)
        Me.TextBox17.Size = New System.Drawing.Size(218, 26)
        Me.TextBox17.Text = ""
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular)
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.Location = New System.Drawing.Point(8, 40)
        Me.Label20.Size = New System.Drawing.Size(208, 22)
        Me.Label20.Text = "搜索条件"
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular)
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.Label23.Location = New System.Drawing.Point(8, 8)
        Me.Label23.Size = New System.Drawing.Size(152, 22)
        Me.Label23.Text = "搜索数据"
        '
        'MainMenu12
        '
        Me.MainMenu12.MenuItems.Add(Me.MenuItem119)
        Me.MainMenu12.MenuItems.Add(Me.MenuItem120)
        '
        'MenuItem119
        '
        Me.MenuItem119.Text = "关闭"
        '
        'MenuItem120
        '
        Me.MenuItem120.Text = "查找"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.ListView2)
        Me.Panel8.Location = New System.Drawing.Point(200, 450)
        Me.Panel8.Size = New System.Drawing.Size(240, 272)
        Me.Panel8.Visible = False
        '
        'ListView2
        '
        Me.ListView2.Size = New System.Drawing.Size(240, 264)
        Me.ListView2.View = System.Windows.Forms.View.Details
        Me.ListView2.Visible = False
        '
        'MainMenu13
        '
        Me.MainMenu13.MenuItems.Add(Me.MenuItem121)
        Me.MainMenu13.MenuItems.Add(Me.MenuItem122)
        '
        'MenuItem121
        '
        Me.MenuItem121.Text = "关闭"
        '
        'MenuItem122
        '
        Me.MenuItem122.Text = "取回"
        '
        'MainMenu17
        '
        Me.MainMenu17.MenuItems.Add(Me.MenuItem205)
        Me.MainMenu17.MenuItems.Add(Me.MenuItem206)
        '
        'MenuItem205
        '
        Me.MenuItem205.Text = "关闭"
        '
        'MenuItem206
        '
        Me.MenuItem206.MenuItems.Add(Me.MenuItem207)
        Me.MenuItem206.MenuItems.Add(Me.MenuItem209)
        Me.MenuItem206.MenuItems.Add(Me.MenuItem208)
        Me.MenuItem206.Text = "菜单"
        '
        'MenuItem207
        '
        Me.MenuItem207.Text = "预览此一图文件"
        '
        'MenuItem209
        '
        Me.MenuItem209.Text = "-"
        '
        'MenuItem208
        '
        Me.MenuItem208.Text = "存入此一图文件"
        '
        'Panelp4
        '
        Me.Panelp4.Controls.Add(Me.TreeView2)
        Me.Panelp4.Controls.Add(Me.ListView1)
        Me.Panelp4.Controls.Add(Me.Label13)
        Me.Panelp4.Controls.Add(Me.Label16)
        Me.Panelp4.Location = New System.Drawing.Point(272, 32)
        Me.Panelp4.Size = New System.Drawing.Size(240, 272)
        Me.Panelp4.Visible = False
        '
        'TreeView2
        '
        Me.TreeView2.ImageIndex = -1
        Me.TreeView2.Location = New System.Drawing.Point(0, 24)
        Me.TreeView2.SelectedImageIndex = -1
        Me.TreeView2.Size = New System.Drawing.Size(240, 88)
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(0, 136)
        Me.ListView1.Size = New System.Drawing.Size(240, 136)
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular)
        Me.Label13.Size = New System.Drawing.Size(216, 22)
        Me.Label13.Text = "目录"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular)
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(0, 112)
        Me.Label16.Size = New System.Drawing.Size(240, 22)
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.Add(Me.ToolBarButton7)
        Me.ToolBar1.Buttons.Add(Me.ToolBarButton1)
        Me.ToolBar1.Buttons.Add(Me.ToolBarButton2)
        Me.ToolBar1.Buttons.Add(Me.ToolBarButton3)
        Me.ToolBar1.Buttons.Add(Me.ToolBarButton4)
        Me.ToolBar1.Buttons.Add(Me.ToolBarButton5)
        Me.ToolBar1.Buttons.Add(Me.ToolBarButton6)
        Me.ToolBar1.Buttons.Add(Me.ToolBarButton8)
        Me.ToolBar1.Buttons.Add(Me.ToolBarButton9)
        Me.ToolBar1.Buttons.Add(Me.ToolBarButton10)
        Me.ToolBar1.ImageList = Me.ImageList1
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.ImageIndex = 7
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 2
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 3
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 4
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.ImageIndex = 5
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.ImageIndex = 9
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.ImageIndex = 10
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.ImageIndex = 11
        '
        'ImageList1
        '
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource1"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource2"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource3"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource4"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource5"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource6"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource7"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource8"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource9"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource10"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource11"), System.Drawing.Image))
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.TextBox1)
        Me.Panel2.Controls.Add(Me.ListView3)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Location = New System.Drawing.Point(320, 16)
        Me.Panel2.Size = New System.Drawing.Size(240, 272)
        Me.Panel2.Visible = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(0, 32)
        Me.Label8.Size = New System.Drawing.Size(240, 24)
        Me.Label8.Text = "要创建新数据,请输入新的文件名即可."
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.TextBox1.Location = New System.Drawing.Point(64, 0)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Size = New System.Drawing.Size(176, 24)
        Me.TextBox1.Text = ""
        '
        'ListView3
        '
        Me.ListView3.Location = New System.Drawing.Point(0, 56)
        Me.ListView3.Size = New System.Drawing.Size(240, 184)
        Me.ListView3.View = System.Windows.Forms.View.Details
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label5.Size = New System.Drawing.Size(216, 24)
        Me.Label5.Text = "打开文件"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular)
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(0, 248)
        Me.Label7.Size = New System.Drawing.Size(240, 22)
        '
        'MainMenu3
        '
        Me.MainMenu3.MenuItems.Add(Me.MenuItem5)
        Me.MainMenu3.MenuItems.Add(Me.MenuItem9)
        '
        'MenuItem5
        '
        Me.MenuItem5.Text = "关闭"
        '
        'MenuItem9
        '
        Me.MenuItem9.MenuItems.Add(Me.MenuItem13)
        Me.MenuItem9.MenuItems.Add(Me.MenuItem15)
        Me.MenuItem9.MenuItems.Add(Me.MenuItem23)
        Me.MenuItem9.MenuItems.Add(Me.MenuItem31)
        Me.MenuItem9.MenuItems.Add(Me.MenuItem32)
        Me.MenuItem9.Text = "菜单"
        '
        'MenuItem13
        '
        Me.MenuItem13.Text = "修改数据"
        '
        'MenuItem15
        '
        Me.MenuItem15.MenuItems.Add(Me.MenuItem52)
        Me.MenuItem15.MenuItems.Add(Me.MenuItem30)
        Me.MenuItem15.MenuItems.Add(Me.MenuItem53)
        Me.MenuItem15.MenuItems.Add(Me.MenuItem34)
        Me.MenuItem15.MenuItems.Add(Me.MenuItem210)
        Me.MenuItem15.MenuItems.Add(Me.MenuItem36)
        Me.MenuItem15.MenuItems.Add(Me.MenuItem211)
        Me.MenuItem15.Text = "相片图文件"
        '
        'MenuItem52
        '
        Me.MenuItem52.Text = "显示相片图文件"
        '
        'MenuItem30
        '
        Me.MenuItem30.Text = "-"
        '
        'MenuItem53
        '
        Me.MenuItem53.Text = "删除相片图文件"
        '
        'MenuItem34
        '
        Me.MenuItem34.Text = "-"
        '
        'MenuItem210
        '
        Me.MenuItem210.Text = "存入相片图文件(本程序内定目录)"
        '
        'MenuItem36
        '
        Me.MenuItem36.Text = "-"
        '
        'MenuItem211
        '
        Me.MenuItem211.Text = "自行选择图文件存入"
        '
        'MenuItem23
        '
        Me.MenuItem23.Text = "显示(导出写文件E-Mail))"
        '
        'MenuItem31
        '
        Me.MenuItem31.Text = "搜索数据"
        '
        'MenuItem32
        '
        Me.MenuItem32.Text = "删除"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.Button4)
        Me.Panel3.Controls.Add(Me.Button3)
        Me.Panel3.Controls.Add(Me.PanelA4)
        Me.Panel3.Controls.Add(Me.TextBox10)
        Me.Panel3.Controls.Add(Me.TextBox4)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Controls.Add(Me.Label30)
        Me.Panel3.Controls.Add(Me.Button7)
        Me.Panel3.Location = New System.Drawing.Point(0, 24)
        Me.Panel3.Size = New System.Drawing.Size(240, 272)
        Me.Panel3.Visible = False
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label19.ForeColor = System.Drawing.Color.Red
        Me.Label19.Location = New System.Drawing.Point(24, 224)
        Me.Label19.Size = New System.Drawing.Size(192, 16)
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.VScrollBar2)
        Me.Panel4.Controls.Add(Me.PictureBox1)
        Me.Panel4.Location = New System.Drawing.Point(32, 64)
        Me.Panel4.Size = New System.Drawing.Size(176, 152)
        Me.Panel4.Visible = False
        '
        'VScrollBar2
        '
        Me.VScrollBar2.LargeChange = 1
        Me.VScrollBar2.Location = New System.Drawing.Point(160, 0)
        Me.VScrollBar2.Maximum = 91
        Me.VScrollBar2.Size = New System.Drawing.Size(16, 152)
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(0, 24)
        Me.PictureBox1.Size = New System.Drawing.Size(160, 152)
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(8, 168)
        Me.Button4.Size = New System.Drawing.Size(48, 48)
        Me.Button4.Text = "关闭"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(8, 64)
        Me.Button3.Size = New System.Drawing.Size(48, 80)
        Me.Button3.Text = "保存"
        '
        'PanelA4
        '
        Me.PanelA4.Controls.Add(Me.PictureBox31)
        Me.PanelA4.Location = New System.Drawing.Point(64, 64)
        Me.PanelA4.Size = New System.Drawing.Size(176, 152)
        Me.PanelA4.Visible = False
        '
        'PictureBox31
        '
        Me.PictureBox31.Size = New System.Drawing.Size(160, 152)
        '
        'TextBox10
        '
        Me.TextBox10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.TextBox10.Location = New System.Drawing.Point(64, 40)
        Me.TextBox10.Multiline = True
        Me.TextBox10.Size = New System.Drawing.Size(80, 20)
        Me.TextBox10.Text = ""
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.TextBox4.Location = New System.Drawing.Point(8, 18)
        Me.TextBox4.Multiline = True
        Me.TextBox4.Size = New System.Drawing.Size(232, 20)
        Me.TextBox4.Text = ""
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label11.Location = New System.Drawing.Point(8, 0)
        Me.Label11.Size = New System.Drawing.Size(152, 22)
        Me.Label11.Text = "输入名称(或条码)"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(0, 40)
        Me.Label10.Size = New System.Drawing.Size(88, 24)
        Me.Label10.Text = "盘点数量"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular)
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(144, 42)
        Me.Label17.Size = New System.Drawing.Size(96, 16)
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label30.Location = New System.Drawing.Point(0, 248)
        Me.Label30.Size = New System.Drawing.Size(240, 16)
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button7.Location = New System.Drawing.Point(204, 0)
        Me.Button7.Size = New System.Drawing.Size(36, 20)
        Me.Button7.Text = "Cls"
        '
        'MainMenu4
        '
        Me.MainMenu4.MenuItems.Add(Me.MenuItem17)
        Me.MainMenu4.MenuItems.Add(Me.MenuItem25)
        Me.MainMenu4.MenuItems.Add(Me.MenuItem48)
        '
        'MenuItem17
        '
        Me.MenuItem17.Text = "关闭"
        '
        'MenuItem25
        '
        Me.MenuItem25.MenuItems.Add(Me.MenuItem33)
        Me.MenuItem25.MenuItems.Add(Me.MenuItem45)
        Me.MenuItem25.MenuItems.Add(Me.MenuItem46)
        Me.MenuItem25.MenuItems.Add(Me.MenuItem39)
        Me.MenuItem25.MenuItems.Add(Me.MenuItem41)
        Me.MenuItem25.MenuItems.Add(Me.MenuItem38)
        Me.MenuItem25.MenuItems.Add(Me.MenuItem47)
        Me.MenuItem25.MenuItems.Add(Me.MenuItem35)
        Me.MenuItem25.MenuItems.Add(Me.MenuItem3)
        Me.MenuItem25.Text = "设置"
        '
        'MenuItem33
        '
        Me.MenuItem33.Text = "保存同时存最新相片文件(勾选)"
        '
        'MenuItem45
        '
        Me.MenuItem45.Text = "检查输入名称(条码)是否重复(勾选)"
        '
        'MenuItem46
        '
        Me.MenuItem46.Text = "检查输入名称(条码)产品内有(勾选)"
        '
        'MenuItem39
        '
        Me.MenuItem39.Text = "保存之后光标移到下一条位置(勾选)"
        '
        'MenuItem41
        '
        Me.MenuItem41.Text = "保存之前提出警告消息(勾选)"
        '
        'MenuItem38
        '
        Me.MenuItem38.Text = "-"
        '
        'MenuItem47
        '
        Me.MenuItem47.Text = "保存时单价带入基本文件购入价(勾选)"
        '
        'MenuItem35
        '
        Me.MenuItem35.Text = "保存时单价带入基本文件销售价(勾选)"
        '
        'MenuItem3
        '
        Me.MenuItem3.Text = "保存时单价為0(勾选)"
        '
        'MenuItem48
        '
        Me.MenuItem48.MenuItems.Add(Me.MenuItem49)
        Me.MenuItem48.MenuItems.Add(Me.MenuItem50)
        Me.MenuItem48.MenuItems.Add(Me.MenuItem60)
        Me.MenuItem48.MenuItems.Add(Me.MenuItem51)
        Me.MenuItem48.MenuItems.Add(Me.MenuItem55)
        Me.MenuItem48.MenuItems.Add(Me.MenuItem56)
        Me.MenuItem48.MenuItems.Add(Me.MenuItem61)
        Me.MenuItem48.MenuItems.Add(Me.MenuItem57)
        Me.MenuItem48.MenuItems.Add(Me.MenuItem58)
        Me.MenuItem48.MenuItems.Add(Me.MenuItem59)
        Me.MenuItem48.MenuItems.Add(Me.MenuItem63)
        Me.MenuItem48.MenuItems.Add(Me.MenuItem62)
        Me.MenuItem48.Text = "RS232通讯"
        '
        'MenuItem49
        '
        Me.MenuItem49.Text = "打开"
        '
        'MenuItem50
        '
        Me.MenuItem50.Text = "关闭"
        '
        'MenuItem60
        '
        Me.MenuItem60.Text = "-"
        '
        'MenuItem51
        '
        Me.MenuItem51.Text = "COM1"
        '
        'MenuItem55
        '
        Me.MenuItem55.Text = "COM2"
        '
        'MenuItem56
        '
        Me.MenuItem56.Text = "COM3"
        '
        'MenuItem61
        '
        Me.MenuItem61.Text = "-"
        '
        'MenuItem57
        '
        Me.MenuItem57.Text = "4800 bps"
        '
        'MenuItem58
        '
        Me.MenuItem58.Text = "9600 bps"
        '
        'MenuItem59
        '
        Me.MenuItem59.Text = "115200 bps"
        '
        'MenuItem63
        '
        Me.MenuItem63.Text = "-"
        '
        'MenuItem62
        '
        Me.MenuItem62.Text = "读条码之后自动保存文件(勾选)"
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.ListBox1)
        Me.Panel9.Controls.Add(Me.Button5)
        Me.Panel9.Controls.Add(Me.Button6)
        Me.Panel9.Controls.Add(Me.TextBox11)
        Me.Panel9.Controls.Add(Me.Button10)
        Me.Panel9.Controls.Add(Me.ComboBox6)
        Me.Panel9.Controls.Add(Me.Label28)
        Me.Panel9.Controls.Add(Me.Label29)
        Me.Panel9.Location = New System.Drawing.Point(293, 27)
        Me.Panel9.Size = New System.Drawing.Size(240, 272)
        Me.Panel9.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.ListBox1.Location = New System.Drawing.Point(8, 56)
        Me.ListBox1.Size = New System.Drawing.Size(232, 146)
        Me.ListBox1.Visible = False
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(224, 32)
        Me.Button5.Size = New System.Drawing.Size(16, 22)
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(160, 120)
        Me.Button6.Size = New System.Drawing.Size(64, 24)
        Me.Button6.Text = "送信"
        '
        'TextBox11
        '
        Me.TextBox11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular)
        Me.TextBox11.Location = New System.Drawing.Point(8, 32)
        Me.TextBox11.Size = New System.Drawing.Size(218, 22)
        Me.TextBox11.Text = ""
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(24, 120)
        Me.Button10.Size = New System.Drawing.Size(64, 24)
        Me.Button10.Text = "关闭"
        '
        'ComboBox6
        '
        Me.ComboBox6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular)
        Me.ComboBox6.Location = New System.Drawing.Point(8, 80)
        Me.ComboBox6.Size = New System.Drawing.Size(232, 26)
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular)
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.Location = New System.Drawing.Point(8, 56)
        Me.Label28.Size = New System.Drawing.Size(232, 22)
        Me.Label28.Text = "Mail 帐号"
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular)
        Me.Label29.ForeColor = System.Drawing.Color.Blue
        Me.Label29.Location = New System.Drawing.Point(8, 8)
        Me.Label29.Size = New System.Drawing.Size(232, 22)
        Me.Label29.Text = "收件者信箱"
        '
        'DataGrid2
        '
        Me.DataGrid2.Location = New System.Drawing.Point(528, 8)
        Me.DataGrid2.Size = New System.Drawing.Size(240, 200)
        Me.DataGrid2.Text = "DataGrid1"
        Me.DataGrid2.Visible = False
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.DataGrid4)
        Me.Panel10.Location = New System.Drawing.Point(480, 40)
        Me.Panel10.Size = New System.Drawing.Size(240, 272)
        Me.Panel10.Visible = False
        '
        'DataGrid4
        '
        Me.DataGrid4.Size = New System.Drawing.Size(240, 264)
        Me.DataGrid4.Text = "DataGrid4"
        '
        'MainMenu8
        '
        Me.MainMenu8.MenuItems.Add(Me.MenuItem69)
        Me.MainMenu8.MenuItems.Add(Me.MenuItem72)
        '
        'MenuItem69
        '
        Me.MenuItem69.Text = "关闭"
        '
        'MenuItem72
        '
        Me.MenuItem72.MenuItems.Add(Me.MenuItem82)
        Me.MenuItem72.MenuItems.Add(Me.MenuItem83)
        Me.MenuItem72.MenuItems.Add(Me.MenuItem78)
        Me.MenuItem72.Text = "菜单"
        '
        'MenuItem82
        '
        Me.MenuItem82.Text = "排序(光标位置)"
        '
        'MenuItem83
        '
        Me.MenuItem83.Text = "-"
        '
        'MenuItem78
        '
        Me.MenuItem78.Text = "导出(写文件E-Mail)"
        '
        'smartesaleinventory
        '
        Me.ClientSize = New System.Drawing.Size(826, 304)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panelp4)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panelp1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panelp2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DataGrid2)
        Me.Controls.Add(Me.ToolBar1)
        Me.Menu = Me.MainMenu1
        Me.Text = "盘点"

    End Sub

#End Region

End Class
