''' <summary>
''' Creates every Form in the program's assembly, allowing nonpublic constructors, apart from the
''' editor, the main window, license forms and three forms that need their caller's data. Each one
''' is shown, messages are pumped once and the form is closed. Failures are collected by type name,
''' so one run reports them all.
''' </summary>
Public Class FormsTests

    ' Every form loads its resources and opens (CSVError, CSVSettei3 and LabelInsatsuPrev only with their caller's data).
    <Fact>
    Public Sub EveryFormOpens()
        NewProgramFolder()
        Dim failed As New List(Of String)
        For Each t As Type In GetType(EditWindow).Assembly.GetTypes().Where(Function(x) x.IsSubclassOf(GetType(Form)) AndAlso Not x.Name.StartsWith("License") AndAlso x IsNot GetType(EditWindow) AndAlso x IsNot GetType(MainWindow) AndAlso x IsNot GetType(CSVError) AndAlso x IsNot GetType(CSVSettei3) AndAlso x IsNot GetType(LabelInsatsuPrev))
            Try
                Using f As Form = CType(Activator.CreateInstance(t, True), Form)
                    f.Show()
                    Application.DoEvents()
                    f.Close()
                End Using
            Catch ex As Exception
                failed.Add(t.Name & ": " & ex.ToString().Split(ChrW(10))(0) & ex.StackTrace)
            End Try
        Next
        Assert.Empty(failed)
    End Sub
End Class
