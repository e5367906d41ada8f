''' <summary>
''' Tests begin behind the licence checks, as Sub Main would run after them: a new program folder in the temporary
''' folder, the globals Sub Main sets, and the databases the first run creates there.
''' </summary>
Friend Module TestSetup
    Friend Function NewProgramFolder() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "labelcanvas-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        gsSetGlobals(d)
        gsOpenDataBaseSY()
        gsReadDataPath()
        gsReadBackPath()
        gsMakeFileWork()
        Directory.CreateDirectory(gvDataPath.Replace("\", "/"))
        gfCreateDataBase(1)
        Return d
    End Function
End Module
