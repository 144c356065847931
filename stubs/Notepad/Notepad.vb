' Stand-in for Windows Notepad and Windows Explorer, which the program starts to show its error log
' and the folder of an export. It is put into the program's working folder as notepad.exe and as
' explorer.exe: started as notepad it writes the text of the file it is given to standard output,
' started as explorer it lists the files of the folder it is given.
Module Notepad
    Sub Main(ByVal args As String())
        ' Mono hands the path on without its backslashes and split at its spaces, and a Windows path
        ' is a name in the working folder: the names are compared without their backslashes.
        Dim given As String = String.Join(" ", args)
        Dim names = Directory.GetFiles(".").Select(Function(f) Path.GetFileName(f)).ToList()
        If Path.GetFileNameWithoutExtension(Reflection.Assembly.GetEntryAssembly().Location).ToLower() = "explorer" Then
            ' The folder's files are the names that are the folder's name, a backslash and their own.
            For Each name In names.Where(Function(n) n.Contains("\") AndAlso n.Substring(0, n.LastIndexOf("\")).Replace("\", "") = given)
                Console.WriteLine(name)
            Next
        Else
            Console.Write(File.ReadAllText(If(names.FirstOrDefault(Function(n) n.Replace("\", "") = given), given)))
        End If
    End Sub
End Module
