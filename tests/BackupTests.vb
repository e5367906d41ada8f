Public Class BackupTests

    Private Shared Function BackupFolders(ByVal folder As String) As String()
        Return Directory.GetDirectories(folder).Select(Function(s) Path.GetFileName(s)).OrderBy(Function(s) s).ToArray()
    End Function

    ' Settings: a backup folder and a daily schedule through BBaseDirectory2; at exit the data folder is copied
    ' into a dated folder with a history row, and a second exit the same day makes none.
    <Fact>
    Public Sub ADailyBackupIsMadeOnceADayAtExit()
        Dim d As String = NewProgramFolder()
        Dim target As String = Path.Combine(d, "bk")
        Directory.CreateDirectory(target)
        Using f As New BBaseDirectory2
            f.Show()
            f.DirList.Path = target
            f.optType(1).Checked = True
            f._FunctionKey_0.PerformClick()
        End Using
        Assert.Equal(target & "\", gvBackupPath)

        gsBackupRtn()
        Dim today As String = gfDateToStr()
        Dim copies As String() = BackupFolders(Path.Combine(target, "バックアップ"))
        Assert.Equal({today & "AUTO_BAK"}, copies)
        Assert.True(File.Exists(Path.Combine(target, "バックアップ", copies(0), "LBD.LB")))
        Dim rs As New ADODB.Recordset
        rs.Open("SELECT * FROM バックアップ履歴A", gvConnectM)
        Assert.Equal(today, CStr(rs.Fields("Hizuke").Value))
        rs.Close()

        gsBackupRtn()
        Assert.Single(BackupFolders(Path.Combine(target, "バックアップ")))
    End Sub

    ' A weekly schedule is due only on its checked weekdays; a backup keeps the newest BackupSu (3) copies.
    <Fact>
    Public Sub AWeeklyBackupIsDueOnItsDaysAndOldCopiesArePruned()
        Dim d As String = NewProgramFolder()
        Dim folder As String = Path.Combine(d, "バックアップ")
        gvBackupPath = d & "\"
        Dim monday As Integer = (Weekday(Today) + 5) Mod 7
        gvConnectM.Execute("DELETE FROM バックアップ設定")
        gvConnectM.Execute("INSERT INTO バックアップ設定 (KubunB, Youbi0, Youbi1, Youbi2, Youbi3, Youbi4, Youbi5, Youbi6, HizukeA, HizukeI) VALUES (2, 1, 1, 1, 1, 1, 1, 1, 0, 0)")
        gvConnectM.Execute("UPDATE バックアップ設定 SET Youbi" & monday & " = 0")
        gsBackupRtn()
        Assert.False(Directory.Exists(folder))

        For Each old As String In {"20240101AUTO_BAK", "20240102AUTO_BAK", "20240103AUTO_BAK"}
            Directory.CreateDirectory(Path.Combine(folder, old))
        Next
        gvConnectM.Execute("UPDATE バックアップ設定 SET Youbi" & monday & " = 1")
        gsBackupRtn()
        Assert.Equal({"20240102AUTO_BAK", "20240103AUTO_BAK", gfDateToStr() & "AUTO_BAK"}, BackupFolders(folder))
    End Sub
End Class
