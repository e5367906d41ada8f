''' <summary>
''' One test covers a first run with no databases yet, where the data folder is picked in
''' DBaseDirectory; the other checks the VB6-compatible number and date editing the program uses.
''' The folder test sets up globals for a new temporary folder and confirms the check is still
''' incomplete. It then drives the dialog's lists and F1 button.
''' </summary>
Public Class FirstRunTests

    ' The first run's data-folder dialog: choose a folder in the lists, [F1] creates the databases there.
    <Fact>
    Public Sub DBaseDirectoryCreatesTheDatabasesInTheChosenFolder()
        Dim d As String = Path.Combine(Path.GetTempPath(), "labelcanvas-" & Guid.NewGuid().ToString("N"))
        Dim chosen As String = Path.Combine(d, "mydata")
        Directory.CreateDirectory(chosen)
        ' One .LB file and one .txt file tell the list's kinds apart: kind 0 lists only old.LB,
        ' kind 1 lists both.
        File.WriteAllText(Path.Combine(chosen, "old.LB"), "")
        File.WriteAllText(Path.Combine(chosen, "note.txt"), "")
        gsSetGlobals(d)
        gsOpenDataBaseSY()
        gsReadDataPath()
        gsMakeFileWork()
        Assert.NotEqual(15, CInt(gfFileCheck()))

        Dim shown As Integer = Messages.Count
        gvBiginActive = True
        Using f As New DBaseDirectory
            f.Show()
            f.DirList.Path = chosen
            Assert.Equal({"old.LB"}, f.FileList.Items.Cast(Of String).ToArray())
            f.FileKind.SelectedIndex = 1
            Assert.Equal({"note.txt", "old.LB"}, f.FileList.Items.Cast(Of String).OrderBy(Function(s) s).ToArray())
            f._FunctionKey_0.PerformClick()
        End Using

        Assert.False(gvApriEnd)
        Assert.Equal(shown + 3, Messages.Count)
        Assert.Equal(chosen & "\", gvDataPath)
        Assert.Equal(15, CInt(gfFileCheck()))
        ' Reading the path again from storage shows the choice was saved, not only set in memory.
        gsReadDataPath()
        Assert.Equal(chosen & "\", gvDataPath)
    End Sub

    ' Numbers and dates are edited with VB6's format rules (mm is the month, w the weekday from Sunday = 1).
    <Fact>
    Public Sub NumbersAndDatesFollowVb6FormatRules()
        ' Width 10 with 2 decimals gives 1,234.50 padded to ten characters.
        Assert.Equal("  1,234.50", gfCommaEdit(1234.5, 10, 2, 1, 0))
        Assert.Equal("07", gfCommaEdit(7, 2, 0, 2, 0))
        Dim t As New Date(2026, 12, 15, 21, 5, 9)
        Assert.Equal("20261215 210509", Microsoft.VisualBasic.Compatibility.VB6.Format(t, "yyyymmdd hhmmss"))
        Assert.Equal("3", Microsoft.VisualBasic.Compatibility.VB6.Format("2026/12/15", "w"))
    End Sub
End Class
