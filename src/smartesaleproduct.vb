' Declares the fields of a Windows Forms window class that inherits Form: several menus and menu
' items, a data grid, text boxes, labels, panels, check boxes, a tree view, picture boxes and a
' vertical scroll bar. Each field is Nothing until a control instance is assigned to it. Each is
' Friend, so other code in the same assembly can reach it, and WithEvents, so handlers can bind to
' it through Handles clauses. Option Strict Off allows late binding and implicit narrowing
' conversions in this file, while Option Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On
Imports System
Imports System.ComponentModel

Imports System.Data.SqlClient
Imports System.Drawing.Bitmap
Imports System.Math
Imports System.text

Partial Public Class smartesaleproduct
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Because the field is WithEvents, assigning a new object to it detaches Handles-bound
    ''' handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem52 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem53 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem62 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A form shows at most one MainMenu at a time through its Menu property, so this field and
    ''' MainMenu2, MainMenu5, MainMenu6 and MainMenu7 can only be displayed one after another, never
    ''' together.
    ''' </summary>
    Friend WithEvents MnuBar8 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem107 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem108 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' DataGrid is the older Windows Forms grid and binds through DataSource and DataMember, so
    ''' code written against the DataGridView API does not apply to it.
    ''' </summary>
    Friend WithEvents DataGrid2 As System.Windows.Forms.DataGrid
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents MainMenu2 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem37 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem54 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem84 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panelp1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents MainMenu5 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem67 As System.Windows.Forms.MenuItem
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panelp2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Dragging lets the user reach only Maximum minus LargeChange plus one; with the defaults of
    ''' 0, 100 and 10 the highest value is 91. The bar moves no other control by itself.
    ''' </summary>
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents MainMenu6 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem68 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem73 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem74 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem75 As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu7 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem76 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem77 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem78 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem79 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A MenuItem appears only after it is added to the MenuItems collection of a MainMenu or a
    ''' parent MenuItem.
    ''' </summary>
    Friend WithEvents MenuItem80 As System.Windows.Forms.MenuItem
#End Region

End Class
