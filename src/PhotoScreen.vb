''' <summary>
''' The screen that a photo panel of either window was opened from: its panel, menu, title and
''' shown toolbar buttons, so that closing the photo panel brings it back.
''' </summary>
Public Class PhotoScreen
    Public Panel As Panel
    Public Menu As MainMenu
    Public Title As String
    Public Buttons As New List(Of ToolBarButton)

    ''' <summary>
    ''' Hides the screen From of Window and its toolbar, shows Target at 0,0 with its menu and
    ''' title, and returns what is needed to go back.
    ''' </summary>
    Public Shared Function Open(ByVal Window As Form, ByVal Bar As ToolBar, ByVal Target As Panel, ByVal TargetMenu As MainMenu, ByVal Title As String, ByVal From As Panel) As PhotoScreen
        Open = New PhotoScreen
        Open.Panel = From
        Open.Menu = Window.Menu
        Open.Title = Window.Text
        For Each Tbutton As ToolBarButton In Bar.Buttons
            If Tbutton.Visible Then Open.Buttons.Add(Tbutton)
            Tbutton.Visible = False
        Next
        From.Visible = False
        Target.Location = New Point(0, 0)
        Target.Visible = True
        Window.Menu = TargetMenu
        Window.Text = Title
    End Function

    ''' <summary>
    ''' Hides Target and brings back the screen it was opened from.
    ''' </summary>
    Public Sub Restore(ByVal Window As Form, ByVal Target As Panel)
        Target.Visible = False
        Panel.Visible = True
        Window.Menu = Menu
        Window.Text = Title
        For Each Tbutton As ToolBarButton In Buttons
            Tbutton.Visible = True
        Next
    End Sub
End Class
