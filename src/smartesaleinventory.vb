' Serves as the designer half of the inventory form: it declares the form's controls and menus and
' a serial-port object, and sets up the form's starting state. The port object is created by its
' field initializer, which runs before the constructor body. The constructor then zeroes the
' record counters and allocates the drawing arrays and screen buffer. After that,
' InitializeComponent builds the controls. Finally, Label14 is swapped for a custom date picker
' that takes over its position and size.
Imports OpenNETCF.Windows.Forms

Imports System.Text

Partial Public Class smartesaleinventory
    Inherits System.Windows.Forms.Form


#Region " Code généré par le Concepteur Windows Form "

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label

    ''' <summary>
    ''' The port is named "COM1" when the object is built; nothing in this file opens it or sets its
    ''' line settings.
    ''' </summary>
    Public WithEvents SerialPort As New OpenNETCF.IO.Serial.Port("COM1")
    Public Sub New()
        MyBase.New()

        ' These counters and indexes are set to zero before InitializeComponent runs, so any
        ' handler raised while the controls are built sees them at zero.
        Count = 0
        Countd1 = 0
        ButtomRecord = 0
        ButtomRecord6 = 0
        UpButtom = 0
        Tab71 = 0
        Tab7 = 0
        ' Visual Basic array bounds give the highest index, not the length, so this array has 16
        ' slots, MTotDraw(1) has 2 and DataDrawinventory1(6) has 7; each slot starts at the type's
        ' default value.
        DataDrawNo = New DataDrawinventory(15) {}
        MTotDrawNo = New MTotDraw(1) {}
        DataDrawNoA2 = New DataDrawinventory1(6) {}
        ' 128 is only the starting capacity; the builder grows when more text is appended.
        ScreenBuff = New System.Text.StringBuilder(128)

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        'Ajoutez votre code d'initialisation après l'appel à InitializeComponent()

        M_picker = New PdaTInventorySto.MyDateTimePickerControl.MyDateTimePicker
        ' This must run after InitializeComponent, because Label14 and its parent exist only from
        ' that call on; copying the label's location and size puts the picker exactly where the
        ' label was.
        M_picker.Location = Label14.Location
        M_picker.Size = Label14.Size
        ' The picker is added before the label is removed because removal detaches Label14 and
        ' clears its Parent, so reading Label14.Parent afterwards would yield Nothing.
        Label14.Parent.Controls.Add(M_picker)
        Label14.Parent.Controls.Remove(Label14)
        M_picker.Format = MyDateTimePickerControl.MyDateTimePickerFormat.Long

    End Sub

    'La méthode substituée Dispose du formulaire pour nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MnuBar8 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem107 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem108 As System.Windows.Forms.MenuItem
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
    Friend WithEvents MenuItem79 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem80 As System.Windows.Forms.MenuItem

#End Region


End Class
