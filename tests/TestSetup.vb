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
        gfCreateDataBase(1)
        Return d
    End Function

    ''' <summary>
    ''' Texts of the message boxes shown so far; each is answered with its first button (OK, Yes), as a user
    ''' pressing Enter would.
    ''' </summary>
    Friend ReadOnly Messages As New List(Of String)
    Private ReadOnly mvAnswer As New Threading.Timer(AddressOf AnswerMessageBoxes, Nothing, 300, 300)

    ''' <summary>
    ''' Exceptions thrown in the forms' event handlers while a test pumps messages (left behind by an earlier
    ''' test's windows, say), kept here instead of the run-time's modal error dialog, which would wait for a user.
    ''' </summary>
    Friend ReadOnly EventErrors As New List(Of String)

    Sub New()
        AddHandler Application.ThreadException, Sub(sender, e) EventErrors.Add(e.Exception.ToString())
    End Sub

    Private Sub AnswerMessageBoxes(ByVal state As Object)
        ' This timer's thread reads the forms while theirs opens and closes them: a tick that loses the race leaves it to
        ' the next (InvalidOperationException, ObjectDisposedException).
        Try
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                If f.GetType().Name.Contains("MessageBox") AndAlso f.IsHandleCreated Then
                    f.BeginInvoke(Sub()
                                      Messages.Add(String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                      f.Controls.OfType(Of Button).OrderBy(Function(b) b.Left).First().PerformClick()
                                  End Sub)
                End If
                ' EditWindow's first screen is closed without a choice: the editor stays as its Load set it.
                If TypeOf f Is wndSyokai AndAlso f.IsHandleCreated Then f.BeginInvoke(Sub() f.Close())
            Next
        Catch ex As InvalidOperationException
        End Try
    End Sub

    ''' <summary>
    ''' Calls a form's own Private handler or routine, as its controls' events would.
    ''' </summary>
    Friend Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(target, args)
    End Function
End Module
