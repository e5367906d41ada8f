Imports System.Runtime.InteropServices

Public Class DataBaseTests

    ' First run: the program's own routines create LBY/LBW and LBD/LBM/LBS/LBH/LBC; a second start opens them again.
    <Fact>
    Public Sub FirstRunCreatesTheDatabasesAndASecondStartOpensThem()
        NewProgramFolder()
        Assert.Equal(15, CInt(gfFileCheck()))
        gsCloseDataBase()
        gsOpenDataBaseSY()
        gsReadDataPath()
        gsOpenDataBase()
        Dim rs As New ADODB.Recordset
        rs.Open("SELECT * FROM settei", gvConnectM)
        Assert.False(rs.EOF)
        Assert.Equal("（）【】・、。．：", CStr(rs.Fields("kigou").Value))
        rs.Close()
        rs.Open("SELECT * FROM labeldatad", gvConnectD)
        Assert.True(rs.EOF)
        rs.Close()
    End Sub

    <Fact>
    Public Sub IniValuesAreKeptInControlValue()
        NewProgramFolder()
        gsPutIniString("Insatsu", "ListPrinter", "LabelPrinter")
        Assert.Equal("LabelPrinter", gfGetIniString("Insatsu", "ListPrinter"))
    End Sub
End Class
