Imports System
Imports System.Data.Sql
Imports System.Data.SqlTypes
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports system.text.regularexpressions
Imports System.Windows.Forms.DataGrid
Imports System.Windows.Forms
Imports OpenNETCF.Drawing
Imports OpenNETCF.Windows.Forms
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.globalization


Partial Public Class smartesaleinventory
    Inherits System.Windows.Forms.Form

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
