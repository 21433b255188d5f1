' Stand-in for the application that ships NetLiveUpdate and is updated by it.
' Its only work: when started, it appends its own version to DemoApp.log in the current folder,
' so that its restart after an update can be seen.
Module DemoApp

    Sub Main()
        System.IO.File.AppendAllText("DemoApp.log", Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString() & vbLf)
    End Sub

End Module
