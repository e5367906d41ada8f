' Stand-in for SQL-DMO's SQLServer object (COM, made by CreateObject("SQLDMO.SQLServer")). There is no SQL Server
' here: Start does nothing, and the connection that follows is refused by the ADODB replacement.
Imports System.Runtime.InteropServices

Namespace SQLDMO

    <ProgId("SQLDMO.SQLServer")>
    Public Class SQLServer
        Public Sub Start(ByVal startMode As Boolean, ByVal server As String, ByVal login As String, ByVal password As String)
        End Sub
    End Class
End Namespace
