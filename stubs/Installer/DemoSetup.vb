' Stand-in for the product's installer, which can't be had here: it installs nothing. It appends one line
' with its own path and the arguments it was started with to setup.log beside itself, and exits.
Module DemoSetup
    Sub Main()
        Dim Self As String = Reflection.Assembly.GetExecutingAssembly().Location
        File.AppendAllText(Path.Combine(Path.GetDirectoryName(Self), "setup.log"), Self & " " & Command() & vbLf)
    End Sub
End Module
