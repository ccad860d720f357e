Imports OpenNETCF.Windows.Forms
Imports System.Data.SqlClient
Imports System
Imports System.Data.Sql
Imports System.Data.SqlTypes
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports system.text.regularexpressions
Imports System.Windows.Forms.DataGrid
Imports System.Windows.Forms
Imports OpenNETCF.Drawing
Imports System.Drawing.Drawing2D
Imports System.globalization

Partial Class smartesaleinventory
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem48 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem49 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem50 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem51 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem55 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem56 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem57 As System.Windows.Forms.MenuItem
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents MenuItem58 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem59 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem60 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem61 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem62 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem63 As System.Windows.Forms.MenuItem
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents MenuItem64 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem65 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem66 As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu9 As System.Windows.Forms.MainMenu
    Friend WithEvents DataGrid3 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGrid2 As System.Windows.Forms.DataGrid
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents DataGrid4 As System.Windows.Forms.DataGrid
    Friend WithEvents MainMenu8 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem69 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem70 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem71 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem72 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem78 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem82 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem83 As System.Windows.Forms.MenuItem
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets a method in this class subscribe with a Handles clause; assigning another
    ''' object to one of these fields moves those handlers to it, and assigning Nothing detaches
    ''' them.
    ''' </summary>
    Friend WithEvents MenuItem81 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    ''' <summary>
    ''' A form displays only the MainMenu assigned to its Menu property, so declaring several menus
    ''' here does not show any of them by itself.
    ''' </summary>
    Friend WithEvents MainMenu12 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem119 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem120 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents MainMenu13 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem121 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem122 As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu17 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem205 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem206 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem207 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem209 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem208 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem204 As System.Windows.Forms.MenuItem
    Friend WithEvents Panelp4 As System.Windows.Forms.Panel
    Friend WithEvents TreeView2 As System.Windows.Forms.TreeView
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A ContextMenu appears only on controls whose ContextMenu property refers to it.
    ''' </summary>
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem193 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem194 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' The order of these field declarations does not set the toolbar layout; buttons appear in the
    ''' order of their toolbar's Buttons collection.
    ''' </summary>
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton


#End Region

        ''' <summary>
        ''' WithEvents hooks any Handles clause naming these fields when a control is assigned and
        ''' unhooks it when the field is reassigned or set to Nothing. Renaming a field breaks every
        ''' Handles clause that names it.
        ''' </summary>
        Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
        Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
        Friend WithEvents Button1 As System.Windows.Forms.Button
        Friend WithEvents Button2 As System.Windows.Forms.Button
        Friend WithEvents Panel2 As System.Windows.Forms.Panel
        Friend WithEvents ListView3 As System.Windows.Forms.ListView
        Friend WithEvents Label5 As System.Windows.Forms.Label
        Friend WithEvents Label7 As System.Windows.Forms.Label
        Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
        Friend WithEvents Label8 As System.Windows.Forms.Label
        ''' <summary>
        ''' A form shows at most one MainMenu at a time, through its Menu property. Items in
        ''' MainMenu3 stay hidden while MainMenu4 is the form's menu, and the reverse.
        ''' </summary>
        Friend WithEvents MainMenu3 As System.Windows.Forms.MainMenu
        Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem31 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem52 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem53 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem34 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem210 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem36 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem211 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
        Friend WithEvents Panel3 As System.Windows.Forms.Panel
        Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
        Friend WithEvents Label11 As System.Windows.Forms.Label
        Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
        Friend WithEvents PanelA4 As System.Windows.Forms.Panel
        Friend WithEvents PictureBox31 As System.Windows.Forms.PictureBox
        Friend WithEvents Label10 As System.Windows.Forms.Label
        Friend WithEvents Button3 As System.Windows.Forms.Button
        Friend WithEvents Button4 As System.Windows.Forms.Button
        Friend WithEvents MainMenu4 As System.Windows.Forms.MainMenu
        Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem33 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem45 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem46 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem47 As System.Windows.Forms.MenuItem
        Friend WithEvents Panel4 As System.Windows.Forms.Panel
        Friend WithEvents VScrollBar2 As System.Windows.Forms.VScrollBar
        Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
        Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem38 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem39 As System.Windows.Forms.MenuItem
        Friend WithEvents Label14 As System.Windows.Forms.Label
        Friend WithEvents Label15 As System.Windows.Forms.Label
        Friend WithEvents Label17 As System.Windows.Forms.Label
        Friend WithEvents MenuItem40 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem41 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem42 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem43 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem44 As System.Windows.Forms.MenuItem
        ''' <summary>
        ''' A ToolBarButton raises no Click event of its own. Presses arrive through the owning
        ''' ToolBar's ButtonClick event, and the handler tells buttons apart by e.Button. Renaming
        ''' these fields changes nothing there.
        ''' </summary>
        Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
        Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
End Class
