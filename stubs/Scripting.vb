' Stand-in for the Windows Scripting Runtime's FileSystemObject (COM, made by CreateObject("Scripting.FileSystemObject")),
' which this machine doesn't have. The members the backup calls, doing the work with System.IO.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Scripting

    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject

        ' source may end in a wildcard ("<folder>\*.*"); destination is a folder ending in "\".
        Public Sub CopyFile(ByVal source As String, ByVal destination As String)
            source = source.Replace("\", "/")
            destination = destination.Replace("\", "/")
            Dim folder As String = Path.GetDirectoryName(source)
            For Each f As String In Directory.GetFiles(folder, Path.GetFileName(source))
                File.Copy(f, Path.Combine(destination, Path.GetFileName(f)), True)
            Next
        End Sub

        Public Function FolderExists(ByVal folderSpec As String) As Boolean
            Return Directory.Exists(folderSpec.Replace("\", "/"))
        End Function

        Public Sub DeleteFolder(ByVal folderSpec As String, ByVal force As Boolean)
            Directory.Delete(folderSpec.Replace("\", "/"), True)
        End Sub
    End Class
End Namespace
