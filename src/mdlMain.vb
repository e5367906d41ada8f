Module mdlMain
    <STAThread()>
    Public Sub Main()
    End Sub
End Module
