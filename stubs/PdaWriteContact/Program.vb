' Stand-in for the device's calendar program PdaWriteContact.exe: it keeps each record it is given,
' one line each, in PdaWriteContact.txt beside it.
Module Program
    Sub Main(ByVal args As String())
        Dim here As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        System.IO.File.AppendAllText(System.IO.Path.Combine(here, "PdaWriteContact.txt"), String.Join(" ", args) & Environment.NewLine)
    End Sub
End Module
