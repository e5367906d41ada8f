''' <summary>
''' Each test starts from a fresh program folder made by NewProgramFolder. A first run must create
''' the databases, and a close and reopen must find their rows again. INI values and form positions
''' must round-trip through the LBY connection gvConnectY, and FormPosition must be remade or
''' upgraded without losing what the comments promise.
''' </summary>
Public Class DataBaseTests

    ' First run: the program's own routines create LBY/LBW and LBD/LBM/LBS/LBH/LBC; a second start opens them again.
    <Fact>
    Public Sub FirstRunCreatesTheDatabasesAndASecondStartOpensThem()
        Dim d As String = NewProgramFolder()
        Assert.Equal(d & "\LB_DB\", gvDataPath)
        ' The check value is compared as an Integer; FirstRunTests expects the same 15 once a
        ' chosen folder holds the databases.
        Assert.Equal(15, CInt(gfFileCheck()))
        gsCloseDataBase()
        ' Reopened in this order: the system databases, then the stored data path, then the data
        ' databases, so every query below runs on reopened connections.
        gsOpenDataBaseSY()
        gsReadDataPath()
        gsOpenDataBase()
        Dim rs As New ADODB.Recordset
        rs.Open("SELECT * FROM settei", gvConnectM)
        Assert.Equal("（）【】・、。．：", CStr(rs.Fields("kigou").Value))
        rs.Close()
        rs.Open("SELECT * FROM 導入時処理", gvConnectS)
        Assert.False(rs.EOF)
        rs.Close()
        rs.Open("SELECT * FROM labeldatad", gvConnectD)
        Assert.True(rs.EOF)
        rs.Close()
    End Sub

    <Fact>
    Public Sub IniValuesAndFormPositionsAreKeptInLBY()
        NewProgramFolder()
        gsPutIniString("Insatsu", "ListPrinter", "LabelPrinter")
        Assert.Equal("LabelPrinter", gfGetIniString("Insatsu", "ListPrinter"))
        ' A key that was never written reads back as an empty string.
        Assert.Equal("", gfGetIniString("Insatsu", "None"))

        Using f As New Form With {.Name = "wndTest", .StartPosition = FormStartPosition.Manual, .Left = 120, .Top = 80}
            ' The position is stored under the form's Name, so moving the form to 0,0 and calling
            ' gsFormPosition must bring back 120,80.
            gsUpdatePosition(f)
            f.Left = 0
            f.Top = 0
            gsFormPosition(f)
            Assert.Equal(New Point(120, 80), f.Location)
        End Using
    End Sub

    ' Making a table that exists raises &H80040E3F; the maker deletes the old table and retries, with no message.
    <Fact>
    Public Sub ATableMadeAgainReplacesTheOldOne()
        NewProgramFolder()
        Dim shown As Integer = Messages.Count
        gsPutIniString("a", "b", "c")
        ' This row must be gone afterwards, which shows the old table was dropped rather than
        ' kept.
        gvConnectY.Execute("INSERT INTO FormPosition VALUES ('wndOld', 1, 2)")
        FormPosition_MakeTable(gvConnectY, "FormPosition")
        Dim rs As New ADODB.Recordset
        rs.Open("SELECT * FROM FormPosition", gvConnectY)
        Assert.True(rs.EOF)
        rs.Close()
        Assert.Equal(shown, Messages.Count)
    End Sub

    ' An old LBY (16-bit TopPosition, nulls) is upgraded at start: SELECT … INTO keeps the rows, ISNULL clears the nulls.
    <Fact>
    Public Sub AnOldFormPositionTableIsUpgradedAtStart()
        NewProgramFolder()
        gvConnectY.Execute("DROP TABLE FormPosition")
        gvConnectY.Execute("CREATE TABLE FormPosition (FormName VARCHAR(40) PRIMARY KEY, TopPosition SMALLINT, LeftPosition INTEGER)")
        gvConnectY.Execute("INSERT INTO FormPosition VALUES ('wndOld', 150, NULL)")
        gvConnectY.Close()
        gsOpenDataBaseSY()
        Dim rs As New ADODB.Recordset
        rs.Open("SELECT * FROM FormPosition WHERE FormName = 'wndOld'", gvConnectY)
        Assert.Equal(ADODB.DataTypeEnum.adInteger, rs.Fields("TopPosition").Type)
        ' The value 150 survives the widening to adInteger, and the NULL LeftPosition reads back
        ' as 0.
        Assert.Equal(150, CInt(rs.Fields("TopPosition").Value))
        Assert.Equal(0, CInt(rs.Fields("LeftPosition").Value))
        rs.Close()
    End Sub
End Class
