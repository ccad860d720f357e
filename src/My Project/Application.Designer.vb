Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = CreateStartForm(Me.CommandLineArgs)
        End Sub

        ''' <summary>
        ''' Sets the data folders from the program's folder, creating any that are missing, then
        ''' makes the window that the first command-line word picks: none gives smartesaleinventory,
        ''' "product" smartesaleproduct and "calendar" Smartesalecalander.
        ''' </summary>
        Friend Shared Function CreateStartForm(ByVal args As IList(Of String)) As Form
            OpenDataDir = AppDomain.CurrentDomain.BaseDirectory
            If Not OpenDataDir.EndsWith(IO.Path.DirectorySeparatorChar) Then OpenDataDir &= IO.Path.DirectorySeparatorChar
            RunDataDir = IO.Path.Combine(OpenDataDir, "data")
            RunDataDirXML = IO.Path.Combine(RunDataDir, "xml")
            RunDataInventory = IO.Path.Combine(RunDataDir, "inventory")
            RunDataInventoryJPG = IO.Path.Combine(RunDataDir, "inventoryjpg")
            RunDataDirProductJpg = IO.Path.Combine(RunDataDir, "productjpg")
            RunDataDirJpg = IO.Path.Combine(RunDataDir, "jpg")
            RunDataDirTemp = IO.Path.Combine(RunDataDir, "temp")
            RunMailFolder = IO.Path.Combine(RunDataDir, "mail")
            For Each folder As String In New String() {RunDataDir, RunDataDirXML, RunDataInventory, RunDataInventoryJPG, RunDataDirProductJpg, RunDataDirJpg, RunDataDirTemp, RunMailFolder}
                IO.Directory.CreateDirectory(folder)
            Next
            ProductDataName = "product"
            CountTitleName = "盘点"
            Dim word As String = ""
            If args IsNot Nothing AndAlso args.Count > 0 Then word = args(0).ToLowerInvariant()
            Select Case word
                Case "product"
                    Return New smartesaleproduct
                Case "calendar"
                    Return New Smartesalecalander
                Case Else
                    Return New smartesaleinventory
            End Select
        End Function

    End Class

End Namespace
