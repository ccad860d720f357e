' Stand-in for the device's mail program tmail.exe: it keeps each message it is given (account,
' recipient, attachments), one line each, in tmail.txt beside it.
Module Program
    Sub Main(ByVal args As String())
        Dim here As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        System.IO.File.AppendAllText(System.IO.Path.Combine(here, "tmail.txt"), String.Join(" ", args) & Environment.NewLine)
    End Sub
End Module
